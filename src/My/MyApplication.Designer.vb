Namespace My

    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.USBdownload1.DownLoad_Form
        End Sub
    End Class
End Namespace
