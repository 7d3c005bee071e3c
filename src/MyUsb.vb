''' <summary>
''' Boot mode access to the USB downloader through ausb; each function returns OK or NG.
''' </summary>
Module MyUsb

    Private Const TMOUT As Integer = 30

    ''' <summary>
    ''' Opens the downloader with the given ID (0 takes any device) and fills hDev with its handle.
    ''' </summary>
    Public Function USBopen(ByVal id As Integer, ByRef hDev As Integer) As Short
        If (ausb.ausb_dlstart(TMOUT) <> 0) Then Return NG
        If (ausb.ausb_dlopen(hDev, id) <> 0) Then Return NG
        Return OK
    End Function

    ''' <summary>
    ''' Sends the request number (1 asks for a download, 2 for the status) as one byte; status gets
    ''' the first byte of the answer.
    ''' </summary>
    Public Function sendRequest(ByVal req As Integer, ByRef status As Byte) As Short
        Dim bytDt() As Byte = {CByte(req)}
        Dim bytRdDt(8) As Byte

        If (ausb.ausb_cntwrt(MyGlobal.hUSB, bytDt, 1, bytRdDt) <> 0) Then Return NG
        status = bytRdDt(0)
        Return OK
    End Function

    Public Sub USBclose()
        Call ausb.ausb_dlclose(MyGlobal.hUSB)
        Call ausb.ausb_dlend()
    End Sub

End Module
