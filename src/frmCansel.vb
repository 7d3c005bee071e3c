''' <summary>
''' Progress and cancel window that SendAllList shows during a transfer.
''' </summary>
Friend Class frmCansel
    Inherits System.Windows.Forms.Form

    ' Raised by the cancel button; DownLoad_Form then stops after the current line or step.
    Public Event CancelRequest()

    Public Sub SetMaxMin(ByVal min As Integer, ByVal max As Integer)
        ProgressBar1.Minimum = min
        ProgressBar1.Maximum = max
    End Sub

    Public Sub ProgressInc(ByVal n As Integer)
        ProgressBar1.Increment(n)
    End Sub

    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
        RaiseEvent CancelRequest()
    End Sub

End Class
