''' <summary>
''' Second download step: put the target into download mode and power it on. The Guide1_Form layout
''' with a 戻る button, which answers Retry (one step back).
''' </summary>
Friend Class Guide2_Form
    Inherits Guide1_Form

    Friend WithEvents Back_Button As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Me.Back_Button = New System.Windows.Forms.Button
        Me.Back_Button.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.Back_Button.Location = New System.Drawing.Point(100, 96)
        Me.Back_Button.Size = New System.Drawing.Size(84, 26)
        Me.Back_Button.Text = "戻る"
        Me.Controls.Add(Me.Back_Button)
        Me.Label1.Text = "ターゲットボードをダウンロードモードに切り替えて、電源を入れてください。" & vbCrLf & "準備ができたら［次へ］を押してください。"
        Me.Text = "ダウンロード手順 2/3"
    End Sub

End Class
