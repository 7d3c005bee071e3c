''' <summary>
''' Shown after every download, whatever its result: put the target back into its normal mode.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Guide4_Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Close_Button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Close_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(356, 72)
        Me.Label1.Text = "ダウンロードが終了しました。" & vbCrLf & "ターゲットボードの電源を切り、通常モードに戻してください。"
        '
        'Close_Button
        '
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close_Button.Location = New System.Drawing.Point(284, 96)
        Me.Close_Button.Size = New System.Drawing.Size(84, 26)
        Me.Close_Button.Text = "閉じる"
        '
        'Guide4_Form
        '
        Me.AcceptButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(380, 134)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Close_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ダウンロード終了"
        Me.ResumeLayout(False)
    End Sub
End Class
