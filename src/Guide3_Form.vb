''' <summary>
''' Third download step: 次へ starts writing. Same buttons as Guide2_Form.
''' </summary>
Friend Class Guide3_Form
    Inherits Guide2_Form

    Public Sub New()
        MyBase.New()
        Me.Label1.Text = "［次へ］を押すと書き込みを開始します。" & vbCrLf & "書き込み中はケーブルを外したり、電源を切ったりしないでください。"
        Me.Text = "ダウンロード手順 3/3"
    End Sub

End Class
