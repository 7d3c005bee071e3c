''' <summary>
''' State and helpers shared by DownLoad_Form and MyUsb.
''' </summary>
Module MyGlobal

    ' Downloader handle: MyUsb.USBopen fills it and every transfer uses it.
    Public hUSB As Integer

    ''' <summary>
    ''' Blocks for ms milliseconds without pumping messages; the callers run DoEvents afterwards.
    ''' </summary>
    Public Sub Sleep(ByVal ms As Integer)
        Call ausb.mSecSleep(ms)
    End Sub

End Module
