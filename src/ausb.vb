Option Explicit On
''' <summary>
''' Wraps the native ausb.dll downloader library; every function returns the library code listed
''' above, where 0 means normal end.
''' </summary>
Module ausb

    'ReturnCode'
    '0=Normal end
    '1=Library is not initialized
    '2=End of operation by timeout
    '3=Specified number of bits is different from correct number of bits

    '**************************
    'Functions in the Library 
    '**************************
    'ausb_start   : Initializes the USB data downloader 
    '------------------------------------------------------------
    'int ausb_start(long lngTmout); // for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_start Lib "ausb.dll" (ByVal lngTmout As Integer) As Integer

    'ausb_open    : Initializes the USB data downloader 
    '------------------------------------------------------------
    'int ausb_open(long lnghDev,long lngMyid); // for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_open Lib "ausb.dll" (ByRef lnghDev As Integer, ByVal lngMyid As Integer) As Integer

    'ausb_close    : Ends the USB data
    '------------------------------------------------------------
    'int ausb_close(long lnghDev);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_close Lib "ausb.dll" (ByVal lnghDev As Integer) As Integer

    'ausb_end     : Ends USB
    '------------------------------------------------------------
    'int ausb_end(void);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_end Lib "ausb.dll" () As Integer

    'ausb_write     : writes the specified data volume in the data with a command format.
    '------------------------------------------------------------
    'int ausb_write(long lnghDev,unsigned char *pWrtBuffer,long lngCnt);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_write32 Lib "ausb.dll" Alias "ausb_write" (ByVal lnghDev As Integer, ByVal lngpWrtBuffer As Integer, ByVal lngCnt As Integer) As Integer

    'ausb_read     : Read the specified data volume with command format, do that it is judged whether data is accumulated in the input data buffer of the GP-IB board first and accumulates until the specified data volume becomes empty as for the specified data volume for 1PASS or the input data buffer when the data is read.
    '------------------------------------------------------------
    '------------------------------------------------------------
    'int ausb_read(long lnghDev,unsigned char *lpRdBuffer,long lngCnt,long *lngRdCnt);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_read32 Lib "ausb.dll" Alias "ausb_read" (ByVal lnghDev As Integer, ByVal lngpRdBuffer As Integer, ByVal lngCnt As Integer, ByRef lngRdCnt As Integer) As Integer

    'ausb_clear     : Do a device clear to the specified system.
    '------------------------------------------------------------
    '------------------------------------------------------------
    'int ausb_clear(long lnghDev);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_clear Lib "ausb.dll" (ByVal lnghDev As Integer) As Integer

    'ausb_trigger     : Gives the trigger instruction to specified system.
    '------------------------------------------------------------
    '------------------------------------------------------------
    'int ausb_trigger(long lnghDev);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_trigger Lib "ausb.dll" (ByVal lnghDev As Integer) As Integer

    'ausb_readstb     : Status byte interpol is read from the specified system.
    '------------------------------------------------------------
    '------------------------------------------------------------
    'int ausb_readstb(long lnghDev,long *lngSTB);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_readstb Lib "ausb.dll" (ByVal lnghDev As Integer, ByRef lngSTB As Integer) As Integer
    'ausb_timeout   : Sets the Library timeout time.
    '------------------------------------------------------------
    'int ausb_timeout(long lngTmout);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_timeout Lib "ausb.dll" (ByVal lngTmout As Integer) As Integer

    'ausb_local    : Makes it a local Status.
    '------------------------------------------------------------
    'int ausb_local(long lnghDev);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_local Lib "ausb.dll" (ByVal lnghDev As Integer) As Integer
    'ausb_llo      : Locks a [TPC動作] witch.
    '------------------------------------------------------------
    'int ausb_llo(long lnghDev);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_llo Lib "ausb.dll" (ByVal lnghDev As Integer) As Integer
    'ausb_idscan     : Do an ID scan in presence of specified device ID.
    '------------------------------------------------------------
    'int ausb_idscan(long lngRdCnt,unsigned char *bytMyid,long *lngCnt);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_idscan32 Lib "ausb.dll" Alias "ausb_idscan" (ByVal lngRdCnt As Integer, ByVal lngpBuffer As Integer, ByRef lngCnt As Integer) As Integer
    'ausb_Cntwrt      :Writes the specified data volume in the data with a command format under the specified counter.
    'It stops when it is in excess of specified counter.
    '------------------------------------------------------------
    'int ausb_cntwrt(long lnghDev,unsigned char *bytDt,long lngCnt,unsigned char *bytRdDt);
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_cntwrt32 Lib "ausb.dll" Alias "ausb_cntwrt" (ByVal lnghDev As Integer, ByVal lngpBuffer As Integer, ByVal lngCnt As Integer, ByVal lngpRdBuffer As Integer) As Integer

    'ausb_dlstart   : Initializes the USB data downloader.(boot mode operation)
    '------------------------------------------------------------
    'int ausb_dlstart(long lngTmout); // for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_dlstart Lib "ausb.dll" (ByVal lngTmout As Integer) As Integer

    'ausb_dlopen    : Initializes the USB data downloader.(boot mode operation)
    '------------------------------------------------------------
    'int ausb_dlopen(long lnghDev,long lngMyNo); // for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_dlopen Lib "ausb.dll" (ByRef lnghDev As Integer, ByVal lngMyNo As Integer) As Integer

    'ausb_dlclose    : Ends the USB data.(boot mode operation)
    '------------------------------------------------------------
    'int ausb_dlclose(long lnghDev);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_dlclose Lib "ausb.dll" (ByVal lnghDev As Integer) As Integer

    'ausb_dlend     : Ends USB.(boot mode operation)
    '------------------------------------------------------------
    'int ausb_dlend(void);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_dlend Lib "ausb.dll" () As Integer

    'ausb_dlwrite     : writes the specified data volume in the data with a command format.(boot mode operation)
    '------------------------------------------------------------
    'int ausb_dlwrite(long lnghDev,unsigned char *pWrtBuffer,long lngCnt);	// for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_dlwrite32 Lib "ausb.dll" Alias "ausb_dlwrite" (ByVal lnghDev As Integer, ByVal lngpBuffer As Integer, ByVal lngCnt As Integer) As Integer

    ''' <summary>
    ''' MulDiv(x, 1, 1) returns x unchanged, and because the Byte is passed ByRef, x is that byte's
    ''' address, so this yields a buffer address as an Integer for the *32 entry points.
    ''' </summary>
    Declare Function VB_GetAddress Lib "kernel32" Alias "MulDiv" (ByRef bytNum As Byte, ByVal lngone As Integer, ByVal lngone_ As Integer) As Integer
    ''' <summary>
    ''' Blocks the calling thread without pumping messages, unlike mSecWait.
    ''' </summary>
    Declare Sub mSecSleep Lib "kernel32" Alias "Sleep" (ByVal lngmSec As Integer)

    'ausb_piperd    : Reads the specified data volume from the data pipe.
    '------------------------------------------------------------
    'int ausb_piperd(long lngRdCnt,unsigned char  bytPipeNum,long lngMyid); // for VC
    'declares at VB(When the return code is returned.(VB)
    Declare Function ausb_piperd Lib "ausb.dll" (ByVal lngRdCnt As Integer, ByVal bytPipeNum As Byte, ByVal lngMyid As Integer) As Integer

    Declare Function ausb_reset Lib "ausb.dll" (ByRef lnghDev As Integer) As Integer

    ''' <summary>
    ''' Sends strCmd as one byte per character; lnghDev is the handle filled in by ausb_open.
    ''' </summary>
    Function ausb_write(ByRef lnghDev As Integer, ByRef strCmd As String) As Integer
        Dim intWrtLen As Integer
        intWrtLen = Len(strCmd)
        Dim ByWrtdt() As Byte
        ' Upper bound intWrtLen+1 keeps element 0 present even for an empty string, so its address
        ' can still be taken; only intWrtLen bytes are sent.
        ReDim ByWrtdt(intWrtLen + 1)

        ' A Short index limits strCmd to 32767 characters.
        Dim i As Short
        For i = 0 To intWrtLen - 1
            ' Asc converts through the current ANSI code page, so only single-byte characters map
            ' one to one.
            ByWrtdt(i) = Asc(Mid(strCmd, i + 1, 1))
        Next

        Dim lngGetAddress As Integer
        lngGetAddress = VB_GetAddress(ByWrtdt(0), 1, 1)

        Return ausb_write32(lnghDev, lngGetAddress, intWrtLen)
    End Function

    ''' <summary>
    ''' lngCnt sets both the buffer size and the requested count; lngRdCnt receives the count the
    ''' library reports.
    ''' </summary>
    Function ausb_read(ByRef lnghDev As Integer, ByRef strReadDt As String, ByRef lngCnt As Integer, ByRef lngRdCnt As Integer) As Integer
        Dim lngReturn As Integer
        Dim i As Short
        Dim ByRdDt() As Byte
        ' Upper bound lngCnt+1 gives lngCnt+2 bytes, so the library has room for lngCnt bytes and
        ' index lngCnt+1 exists.
        ReDim ByRdDt(lngCnt + 1)
        Dim lngGetAddress As Integer

        lngGetAddress = VB_GetAddress(ByRdDt(0), 1, 1)
        lngReturn = ausb_read32(lnghDev, lngGetAddress, lngCnt, lngRdCnt)
        ' Cleared first, so on any nonzero return the caller gets an empty string.
        strReadDt = ""
        If (lngReturn = 0) Then
            ' Copies indexes 0 through lngRdCnt-1, the lngRdCnt characters received.
            For i = 0 To lngRdCnt - 1
                strReadDt = strReadDt & Chr(ByRdDt(i))
            Next i
        End If
        Return lngReturn
    End Function

    ''' <summary>
    ''' bytMyid must have at least one element for its address to be taken, and the library writes
    ''' into it, so the caller sizes it.
    ''' </summary>
    Function ausb_idscan(ByRef lngRdCnt As Integer, ByRef bytMyid() As Byte, ByRef lngCnt As Integer) As Integer
        Dim lngGetAddress As Integer

        lngGetAddress = VB_GetAddress(bytMyid(0), 1, 1)

        Return ausb_idscan32(lngRdCnt, lngGetAddress, lngCnt)

    End Function

    ''' <summary>
    ''' Both arrays must have at least one element; bytRdDt is passed to the library by address as
    ''' the read buffer.
    ''' </summary>
    Function ausb_cntwrt(ByRef lnghDev As Integer, ByRef bytDt() As Byte, ByRef lngCnt As Integer, ByRef bytRdDt() As Byte) As Integer
        Dim lngGetAddress1 As Integer
        Dim lngGetAddress2 As Integer

        lngGetAddress1 = VB_GetAddress(bytDt(0), 1, 1)
        lngGetAddress2 = VB_GetAddress(bytRdDt(0), 1, 1)

        Return ausb_cntwrt32(lnghDev, lngGetAddress1, lngCnt, lngGetAddress2)
    End Function

    ''' <summary>
    ''' Boot mode counterpart of ausb_write; lnghDev is the handle filled in by ausb_dlopen.
    ''' </summary>
    Function ausb_dlwrite(ByRef lnghDev As Integer, ByRef strCmd As String) As Integer
        Dim intWrtLen As Integer
        intWrtLen = Len(strCmd)
        Dim ByWrtdt() As Byte
        ' Upper bound intWrtLen keeps element 0 present even for an empty string; only intWrtLen
        ' bytes are sent.
        ReDim ByWrtdt(intWrtLen)

        Dim i As Short
        For i = 0 To intWrtLen - 1
            ByWrtdt(i) = Asc(Mid(strCmd, i + 1, 1))
        Next

        Dim lngGetAddress As Integer
        lngGetAddress = VB_GetAddress(ByWrtdt(0), 1, 1)

        Return ausb_dlwrite32(lnghDev, lngGetAddress, intWrtLen)
    End Function

    ''' <summary>
    ''' Unlike VB_GetAddress, this works on the byte's value, not its address; the Double quotient
    ''' is rounded to even on return, so 5 * 1 / 2 = 2.5 gives 2.
    ''' </summary>
    Function MulDiv(ByRef number As Byte, ByVal numerator As Integer, ByVal denominator As Integer) As Integer
        MulDiv = CLng(number) * numerator / denominator
    End Function

End Module
