''' <summary>
''' First download step: connect the USB downloader. Guide2_Form and Guide3_Form build on this layout.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Guide1_Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Next_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Next_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(356, 72)
        Me.Label1.Text = "USBダウンローダをパソコンとターゲットボードに接続してください。" & vbCrLf & "接続したら［次へ］を押してください。"
        '
        'Next_Button
        '
        Me.Next_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Next_Button.Location = New System.Drawing.Point(192, 96)
        Me.Next_Button.Size = New System.Drawing.Size(84, 26)
        Me.Next_Button.Text = "次へ"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(284, 96)
        Me.Cancel_Button.Size = New System.Drawing.Size(84, 26)
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Guide1_Form
        '
        Me.AcceptButton = Me.Next_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(380, 134)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Next_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ダウンロード手順 1/3"
        Me.ResumeLayout(False)
    End Sub
End Class
