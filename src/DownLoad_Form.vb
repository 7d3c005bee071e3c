''' <summary>
''' Downloads a list of text files, one line at a time, to a USB-connected target and checks the
''' target's status after each file. On load, ReadMyIni fills the load folder, the file-name list
''' box and the parallel LoadFileName array from the settings file, and makeDefaultINIfile takes
''' over when that read fails. The download button walks three guide dialogs, then StartDownload
''' runs CheckAllFile and SendAllList. SendAllList drives the per-file handshake and calls SendFile
''' and SendEndMsg. The cancel form's event sets CanselSend, which these steps poll; the many
''' DoEvents calls let that event and the progress form run while the main form is disabled.
''' </summary>
Friend Class DownLoad_Form
    Inherits System.Windows.Forms.Form

#Region " Private Const OK/Private Const NG "
    ''' <summary>
    ''' Return codes shared by every Short-returning function here; callers compare against these
    ''' values, never against True/False.
    ''' </summary>
    Private Const OK As Short = 0
    Private Const NG As Short = 1
#End Region

#Region " Private Const TMOUT "
    Private Const TMOUT As UInteger = 30
#End Region

#Region " Private Const MyIni "
    ''' <summary>
    ''' Bare settings file name; MyIniPath joins it to the Resources folder and getSaveFileName
    ''' offers it as the default save name.
    ''' </summary>
    Private Const MyIni As String = "DLtool.ini"

    ''' <summary>
    ''' The settings file in the Resources subfolder: read at start, written by
    ''' saveINIfile_Button_Click.
    ''' </summary>
    Private ReadOnly Property MyIniPath() As String
        Get
            Return My.Application.Info.DirectoryPath & "\Resources\" & MyIni
        End Get
    End Property
#End Region

#Region " Private LoadFilePath As String/Private LoadFileName(12) As String "
    ''' <summary>
    ''' LoadFilePath is the folder holding the download files. LoadFileName holds their names,
    ''' starting with 13 slots (indexes 0 to 12), in the same order as LoadFileNameList.
    ''' </summary>
    Private LoadFilePath As String
    Private LoadFileName(12) As String
#End Region

#Region " Private CanselSend As Boolean "
    ''' <summary>
    ''' Set by the cancel form's event and polled between transfer steps; StartDownload clears it
    ''' before each run so an earlier cancel does not stop the next one.
    ''' </summary>
    Private CanselSend As Boolean
#End Region

#Region " Private mCancelReceive As frmCansel "
    ''' <summary>
    ''' Exists only while SendAllList runs. SendFile advances its progress bar, so SendFile must not
    ''' be called outside SendAllList.
    ''' </summary>
    Private WithEvents mCancelReceive As frmCansel

    ''' <summary>
    ''' Raised by the cancel form. It only records the request, and the transfer loops act on it at
    ''' their next check.
    ''' </summary>
    Private Sub mCancelReceive_CancelRequest() Handles mCancelReceive.CancelRequest
        CanselSend = True
    End Sub
#End Region

#Region " Private Function SendAllList(ByRef lastID As Short) As Short "
    ''' <summary>
    ''' Opens the USB link, then for each listed file runs a fixed sequence: wait for request 1 to
    ''' report ready, read the block counter with request 2, send the file, send the end message,
    ''' and poll request 2 until the target reports done. Returns OK only if every file completes.
    ''' lastID holds the index of the file being handled, so the caller can name it in a failure
    ''' message.
    ''' </summary>
    Private Function SendAllList(ByRef lastID As Short) As Short

        Dim ret As Short
        Dim i As Short

        Dim cnt1 As Short
        Dim block_num As Byte
        Dim accessStatus As Byte

        Dim All As Integer

        Dim filePath As String
        Dim target_state As Byte
        Dim set_block_num As Byte


        lastID = 0
        SendAllList = OK

        ' AdrList entry 0 is the unspecified entry and entries 1 to 127 are those numbers, so the
        ' selected index is passed as the address itself.
        ret = MyUsb.USBopen(AdrList.SelectedIndex, MyGlobal.hUSB)
        If (ret = NG) Then
            MsgBox((My.Resources.MSG_CANT_CONNECT), (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
            Return (NG)
        End If

        Call MyGlobal.Sleep(200)

        ' The progress range is the total line count of all files, and SendFile adds one per line
        ' sent, so the bar tracks lines rather than files.
        mCancelReceive = New frmCansel
        mCancelReceive.Show()
        All = CInt(countAllDLfiles())
        mCancelReceive.SetMaxMin(0, All)

        For i = 0 To LoadFileNameList.Items.Count - 1
            lastID = i
            DispStatusMsg(My.Resources.ST_REQUEST_DOWNLOAD)
            Application.DoEvents()
            cnt1 = 0
            ' Up to three ready checks, 500 ms apart (cnt1 = 0, 1, 2; the loop ends when cnt1
            ' reaches 3). A transport failure leaves at once with NG, and three replies other than
            ' 1 also end as NG.
            Do
                ret = MyUsb.sendRequest(1, accessStatus)
                If (ret = NG) Then
                    Exit Do
                End If
                If (accessStatus = 1) Then Exit Do
                ret = NG
                Call MyGlobal.Sleep(500)
                Application.DoEvents()
                cnt1 = cnt1 + 1
            Loop Until cnt1 > 2
            Application.DoEvents()
            If (ret = NG) Then
                MsgBox((My.Resources.MSG_CONFIRM_MODE), (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
                Exit For
            End If
            ' CanselSend is checked only between steps, so a cancel takes effect after the current
            ' request or file, and the download ends as NG.
            If (CanselSend) Then
                Application.DoEvents()
                ret = NG
                Exit For
            End If
            Application.DoEvents()
            ret = MyUsb.sendRequest(2, accessStatus)
            If (ret = NG) Then Exit For
            ' Saves the target's block counter from the high nibble before sending. The division
            ' is floating point and CByte rounds the result, so 0x25 gives 2 and 0x2A (42 / 16 =
            ' 2.625) gives 3.
            set_block_num = CByte(accessStatus / &H10)
            filePath = LoadFilePath & "\" & LoadFileName(i)

            DispStatusMsg(My.Resources.ST_FILE_IN_TRANSFER & " / " & LoadFileName(i))
            Application.DoEvents()

            If (SendFile(filePath) = NG) Then
                MsgBox((My.Resources.MSG_ERR_IN_TRANSFER_FILE), (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
                ret = NG
                Exit For
            End If
            Application.DoEvents()
            If (CanselSend) Then
                Application.DoEvents()
                ret = NG
                Exit For
            End If

            Application.DoEvents()
            DispStatusMsg(My.Resources.ST_TERMINATE_TRANSFER_MESSAGE)
            ' The end message goes out only after the whole file is sent; the status poll below
            ' depends on the target having received it.
            ret = SendEndMsg()

            If (ret = NG) Then
                MsgBox((My.Resources.MSG_ERR_AT_TRANSFER_END), (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
                ret = NG
                Exit For
            End If

            DispStatusMsg(My.Resources.ST_CHECK_DOWNLOAD_RESULT)

            Application.DoEvents()
            cnt1 = 0
            ' Up to five status polls, 500 ms apart. State 2 is a target error, and state 3 or a
            ' block counter above the saved one ends the wait. ret is reset by every poll, so only
            ' the last poll decides the result: five polls in state 1 end as OK, while a final
            ' poll in state 0 ends as NG.
            Do
                ret = MyUsb.sendRequest(2, accessStatus)
                ' The low nibble carries the target state and the high nibble the block counter,
                ' computed the same way as set_block_num.
                target_state = CByte(accessStatus And &HF)
                block_num = CByte(accessStatus / &H10)
                If (ret = OK) Then
                    If (target_state = &H2) Then
                        MsgBox((My.Resources.MSG_ERR_FROM_TARGET), (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
                        ret = NG
                        ' Jumps past the generic result message below, so the user sees only the
                        ' target-error message.
                        GoTo FunctionEND
                    ElseIf (target_state = &H3) Then
                        Exit Do
                    ElseIf (set_block_num < block_num) Then
                        Exit Do
                    End If
                    If (target_state = 0) Then
                        ret = NG
                    End If
                    Call MyGlobal.Sleep(500)
                    Application.DoEvents()
                Else
                    Exit Do
                End If
                cnt1 = cnt1 + 1
            Loop Until cnt1 > 4

            If (ret = NG) Then
                MsgBox((My.Resources.MSG_ERR_CHECK_RESULT), (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
                Exit For
            End If
            Application.DoEvents()
        Next i

FunctionEND:

        SendAllList = ret
        ' Every exit from the loop reaches this point, so the USB link and the cancel form are
        ' released on each path except the early return when the link fails to open.
        Call MyUsb.USBclose()
        Call mCancelReceive.Close()
        Call mCancelReceive.Dispose()

    End Function
#End Region

#Region " Private Function countAllDLfiles() As Long "
    ''' <summary>
    ''' Sums the line counts of every listed file to give the progress range; a file that cannot be
    ''' opened adds the lines read before the failure, possibly none.
    ''' </summary>
    Private Function countAllDLfiles() As Long
        ' 全ファイルの行数を求める

        Dim filePath As String
        Dim i As Integer
        Dim retcnt As Long

        retcnt = 0
        ' Entry i of LoadFileNameList and LoadFileName(i) must name the same file. ReadMyIni
        ' grows LoadFileName past index 12 when the INI lists more files.
        For i = 0 To LoadFileNameList.Items.Count - 1
            filePath = LoadFilePath & "\" & LoadFileName(i)
            retcnt = retcnt + countFileLine(filePath)
        Next

        countAllDLfiles = retcnt

    End Function
#End Region

#Region " Private countFileLine(ByRef fname As String) As Integer "
    ''' <summary>
    ''' Counts lines by reading them with LineInput. Any error jumps to the handler, which returns
    ''' the count reached so far instead of raising.
    ''' </summary>
    Private Function countFileLine(ByRef fname As String) As Integer
        ' ファイル内の行数を求める

        Dim filehandle As Short
        Dim cnt As Integer
        On Error GoTo ErrorHandler

        filehandle = CShort(FreeFile())
        FileOpen(filehandle, fname, OpenMode.Input)

        Do While Not EOF(filehandle)
            LineInput(filehandle)
            Application.DoEvents()
            cnt = cnt + 1
        Loop

' Normal completion falls through into this label too, so the file is closed on both paths.
ErrorHandler:
        FileClose((filehandle))
        countFileLine = cnt
    End Function
#End Region

#Region " Private Function SendFile(ByRef fname As String) As Short "
    ''' <summary>
    ''' Reads the file byte-wise in Binary mode and cuts it into chunks that end with a line feed,
    ''' which is kept. Each chunk is passed to ausb_dlwrite, and a final chunk with no line feed is
    ''' sent as it is. Returns NG on a write or file error. On cancel it stops and still returns OK,
    ''' so the caller's CanselSend check is what marks the run as failed.
    ''' </summary>
    Private Function SendFile(ByRef fname As String) As Short

        Dim filehandle As Short
        Dim rec As Integer
        Dim strbuf As String
        Dim c As String
        Dim retcode As Short

        On Error GoTo ErrorHandler
        SendFile = OK
        retcode = OK
        filehandle = CShort(FreeFile())
        FileOpen(filehandle, fname, OpenMode.Binary, OpenAccess.Read)

        While True
            If (rec >= LOF(filehandle)) Then Exit While
            strbuf = ""
            ' rec tracks the read position through Loc. The LF exit leaves before rec is updated,
            ' so the outer loop refreshes it at its end.
            Do While rec < LOF(filehandle)
                c = InputString(filehandle, 1)
                strbuf = strbuf & c
                If c = vbLf Then Exit Do
                Application.DoEvents()
                rec = Loc(filehandle)
            Loop
            
            If (strbuf <> "") Then
                Application.DoEvents()
                ' Echoing each line to the second status panel is optional because it adds a UI
                ' update for every line.
                If (Me.DispSnedData_Check.CheckState = System.Windows.Forms.CheckState.Checked) Then
                    DispStatusMsg2(strbuf)
                End If
                If (ausb.ausb_dlwrite(MyGlobal.hUSB, strbuf) <> OK) Then
                    MsgBox((My.Resources.MSG_ERR_STOP_TRANSFER), _
                (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
                    retcode = NG
                    Exit While
                End If
            End If
            Application.DoEvents()
            ' One step per chunk, matching the per-line total that countAllDLfiles set as the
            ' maximum.
            mCancelReceive.ProgressInc(1)

            If (CanselSend) Then
                Application.DoEvents()
                Exit While
            End If

            rec = Loc(filehandle)
        End While

' Also runs on normal exit: it clears the second status panel and closes the file. After an
' error the result is NG.
ErrorHandler:
        If (Err.Number <> 0) Then retcode = NG
        DispStatusMsg2("")
        FileClose((filehandle))
        SendFile = retcode
    End Function
#End Region

#Region " Public Function SendEndMsg() As Short "
    ''' <summary>
    ''' Sends an empty string over the download channel; SendAllList sends it between a file's data
    ''' and the result poll.
    ''' </summary>
    Public Function SendEndMsg() As Short
        SendEndMsg = OK
        If (ausb.ausb_dlwrite(MyGlobal.hUSB, "") <> OK) Then
            MsgBox((My.Resources.MSG_ERR_STOP_TRANSFER), (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
            SendEndMsg = NG
        End If
    End Function
#End Region

#Region " Public Function CheckAllFile() As Short "
    ''' <summary>
    ''' Confirms that every listed file exists before the USB link is opened. It stops at the first
    ''' missing file, whose full path appears in the message, because Dir returns an empty string
    ''' when nothing matches.
    ''' </summary>
    Public Function CheckAllFile() As Short
        ' ダウンロードファイルが存在するかチェックする

        Dim i As Short
        Dim filePath As String

        CheckAllFile = OK

        For i = 0 To CShort(LoadFileNameList.Items.Count - 1)
            filePath = LoadFilePath & "\" & LoadFileName(i)
            If Dir(filePath) = "" Then
                MsgBox((My.Resources.MSG_ERR_FILE_NOTFOUND & vbCrLf & filePath), _
                (MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation), (My.Resources.MYNAME))
                CheckAllFile = NG
                Exit For
            End If
        Next

    End Function
#End Region

#Region " Private Sub DownLoad_Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) "
    Private Sub DownLoad_Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim retcode As Short

        ' Default label text, kept when the settings file has no [Version] line.
        Dim strVer As String = "Other Version"

        ClearAllStatusMsg()
        retcode = ReadMyIni(MyIniPath, LoadFilePath, Me.LoadFileNameList, Me.LoadFileName, strVer)

        ' The default name replaces any names the INI read loaded before it failed.
        If (retcode = NG) Then
            Call makeDefaultINIfile()
        End If

        ' An INI without a [Directory] line leaves the path empty, so the Resources folder is
        ' used. makeDefaultINIfile sets its own folder, so this fallback does not apply after it.
        If (LoadFilePath = "") Then LoadFilePath = My.Application.Info.DirectoryPath & "\Resources"

        refineDispParam(LoadFilePath, LoadFileName(0))
        ' An INI with an empty [FileName] section leaves the list empty, with nothing to select.
        If (Me.LoadFileNameList.Items.Count > 0) Then Me.LoadFileNameList.SelectedIndex = 0


        ' Builds the address choices: an unspecified entry at index 0, then 1 to 127, so index and
        ' address stay equal for SendAllList.
        Me.AdrList.Items.Add("指定しない")
        For I As Short = 1 To 127
            AdrList.Items.Add(CStr(I))
        Next I
        Me.AdrList.SelectedIndex = 0
        spRevLabel.Text = strVer

    End Sub
#End Region

#Region " Private Sub makeDefaultINIfile() "
    ''' <summary>
    ''' Fallback when the settings file cannot be read: the application folder and a single file
    ''' name, kept the same in both the list box and the array.
    ''' </summary>
    Private Sub makeDefaultINIfile()
        LoadFilePath = My.Application.Info.DirectoryPath
        LoadFileNameList.Items.Clear()
        LoadFileNameList.Items.Add("S_ROM.s")
        LoadFileName(0) = "S_ROM.s"
    End Sub
#End Region


#Region " Private Sub EnableControl() "
    ''' <summary>
    ''' Turns the form back on before its controls, the reverse of DisableControl. The form stays
    ''' disabled for the whole download while the separate cancel form stays usable.
    ''' </summary>
    Private Sub EnableControl()
        ' 画面制御を有効にする
        Me.Enabled = True
        Call ControlFormState(True)
    End Sub
#End Region

#Region " Private Sub DisableControl() "
    Private Sub DisableControl()
        ' 画面制御を無効にする
        Call ControlFormState(False)
        Me.Enabled = False
    End Sub
#End Region

#Region " Private Sub ControlFormState(ByRef state As Boolean) "
    Private Sub ControlFormState(ByRef state As Boolean)
        ChgDir_Button.Enabled = state
        saveINIfile_Button.Enabled = state
        ExecDownLoad_Button.Enabled = state
        Me.LoadFileNameList.Enabled = state
        Me.DispSnedData_Check.Enabled = state
    End Sub
#End Region

#Region " Private Sub DispStatusMsg(ByRef s As String) "
    ''' <summary>
    ''' Both status setters also stamp StopTime_Label, so during a run it shows the time of the
    ''' latest status change.
    ''' </summary>
    Private Sub DispStatusMsg(ByRef s As String)
        StatusBar1.Items(0).Text = s
        StopTime_Label.Text = CStr(Now)
    End Sub
#End Region

#Region " Private Sub DispStatusMsg2(ByRef s As String) "
    Private Sub DispStatusMsg2(ByRef s As String)
        StatusBar1.Items(1).Text = s
        StopTime_Label.Text = CStr(Now)
    End Sub
#End Region

#Region " Private Sub ClearAllStatusMsg() "
    Private Sub ClearAllStatusMsg()
        StatusBar1.Items(0).Text = ""
        StatusBar1.Items(1).Text = ""
    End Sub
#End Region

#Region " Private Sub ExecDownLoad_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) "
    Private Sub ExecDownLoad_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExecDownLoad_Button.Click

        Dim ans As DialogResult
        Dim i As Integer

        ' Guide wizard in which i is the current page: OK goes forward, Retry goes back one page,
        ' Cancel abandons the download, and any other result shows the same page again. For
        ' example, OK, Retry, OK, OK, OK shows guides 1, 2, 1, 2, 3 and then starts.
        Do
            Select Case i
                Case 0
                    ans = Guide1_Form.ShowDialog()
                    If (ans = Windows.Forms.DialogResult.Cancel) Then Exit Sub
                    If (ans = Windows.Forms.DialogResult.OK) Then
                        i = i + 1
                    End If
                Case 1
                    ans = Guide2_Form.ShowDialog()
                    If (ans = Windows.Forms.DialogResult.Cancel) Then Exit Sub
                    If (ans = Windows.Forms.DialogResult.Retry) Then i = i - 1
                    If (ans = Windows.Forms.DialogResult.OK) Then
                        i = i + 1
                    End If
                Case 2
                    ans = Guide3_Form.ShowDialog()
                    If (ans = Windows.Forms.DialogResult.Cancel) Then Exit Sub
                    If (ans = Windows.Forms.DialogResult.Retry) Then i = i - 1
                    If (ans = Windows.Forms.DialogResult.OK) Then
                        i = i + 1
                    End If
            End Select
        Loop While i < 3

        Call StartDownload()

        ' The closing guide is shown whatever the download result was.
        Guide4_Form.ShowDialog()

    End Sub
#End Region

#Region " Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) "
    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
        Call Me.Close()
    End Sub
#End Region

#Region " Private Sub StartDownload() "
    ''' <summary>
    ''' Runs one download with the form locked. It reports OK or NG in the first status panel and,
    ''' on failure, names the file at lastID in the second.
    ''' </summary>
    Private Sub StartDownload()
        Dim retcode As Short

        Dim lastID As Short

        Call DisableControl()

        StartTime_Label.Text = CStr(Now)

        ClearAllStatusMsg()

        CanselSend = False

        retcode = CheckAllFile()

        If (retcode = OK) Then
            retcode = SendAllList(lastID)
        End If

        If (retcode <> OK) Then
            DispStatusMsg(My.Resources.ST_RESULT_NG)
            DispStatusMsg2(LoadFileName(lastID) & " " & My.Resources.ST_ERR_IN_TRANSFER_FILE)
        Else
            DispStatusMsg(My.Resources.ST_RESULT_OK)
        End If

        StopTime_Label.Text = CStr(Now)

        Call EnableControl()

    End Sub
#End Region

#Region " Private Sub ChgDir_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) "
    ''' <summary>
    ''' Uses the Open dialog only to pick a folder. The chosen file's directory becomes
    ''' LoadFilePath, and the file-name list stays unchanged.
    ''' </summary>
    Private Sub ChgDir_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChgDir_Button.Click
        Dim iLenBuf As Short

        ClearAllStatusMsg()

        On Error GoTo ChgDir_Cancel
        Me.CommonDialog1Open.InitialDirectory = LoadFilePath
        Me.CommonDialog1Save.InitialDirectory = LoadFilePath
        Me.CommonDialog1Open.Title = "ロードファイル フォルダの指定"
        Me.CommonDialog1Save.Title = "ロードファイル フォルダの指定"
        Me.CommonDialog1Open.FileName = ""
        Me.CommonDialog1Save.FileName = ""
        Me.CommonDialog1Open.ShowReadOnly = False
        Me.CommonDialog1Open.Filter = "s ファイル (*.s)|*.s|テキスト ファイル (*.txt)|*.txt|すべての" & _
            "ファイル (*.*)|*.*"
        Me.CommonDialog1Save.Filter = "s ファイル (*.s)|*.s|テキスト ファイル (*.txt)|*.txt|すべての" & _
            "ファイル (*.*)|*.*"
        Me.CommonDialog1Open.FilterIndex = 1
        Me.CommonDialog1Save.FilterIndex = 1

        Me.CommonDialog1Open.ShowDialog()
        Me.CommonDialog1Save.FileName = Me.CommonDialog1Open.FileName
        iLenBuf = Len(Me.CommonDialog1Open.FileName)
        ' Cuts off the file name and the separator before it: for C:\data\a.s (11 characters) with
        ' a.s (3 characters), Left takes 11 - 3 - 1 = 7 characters, giving C:\data. If the dialog
        ' is cancelled, the length is -1, Left raises an error, and the handler exits with the
        ' folder unchanged.
        LoadFilePath = Strings.Left(Me.CommonDialog1Open.FileName, (iLenBuf - Len(System.IO.Path.GetFileName(Me.CommonDialog1Open.FileName))) - 1)
        refineDispParam(LoadFilePath, Me.CommonDialog1Open.FileName)

ChgDir_Cancel:
        Exit Sub

    End Sub
#End Region

#Region " Public Sub refineDispParam(ByRef pathname As String, ByRef filename As String) "
    ''' <summary>
    ''' Shows the load folder to the user.
    ''' </summary>
    Public Sub refineDispParam(ByRef pathname As String, ByRef filename As String)

        Me.ObjDir_txt.Text = pathname

    End Sub
#End Region

#Region " Private Function ReadMyIni(ByRef iniFname As String, ByRef dirname As String, ByRef DLlist As Object, ByRef fname() As String, ByRef strVer As String) As Short "
    ''' <summary>
    ''' Parses the settings file line by line. The exact headers [Directory], [FileName] and
    ''' [Version] switch the section, and blank lines, lines starting with ';' and lines before any
    ''' header are skipped. In the Directory and Version sections the last line wins, and each
    ''' FileName line is appended to both DLlist and fname. For example, [Directory] C:\dl then
    ''' [FileName] a.s and b.s sets dirname to C:\dl and fname(0) and fname(1) to a.s and b.s.
    ''' </summary>
    Private Function ReadMyIni(ByRef iniFname As String, _
              ByRef dirname As String, _
              ByRef DLlist As Object, _
              ByRef fname() As String, _
              ByRef strVer As String) As Short

        On Error GoTo NoIniFile

        Dim fnum As Short
        Dim strbuf As String
        Dim section As Short
        Dim cnt As Short

        fnum = CShort(FreeFile())
        section = 0
        cnt = 0

        FileOpen((fnum), iniFname, OpenMode.Input, OpenAccess.Read)
        While Not EOF((fnum))

            strbuf = LineInput(fnum)
            If strbuf = "" Then GoTo CONTINUE_EXIT

            If strbuf = "[Directory]" Then
                section = 1
                GoTo CONTINUE_EXIT
            End If
            If strbuf = "[FileName]" Then
                section = 2
                GoTo CONTINUE_EXIT
            End If
            If strbuf = "[Version]" Then
                section = 3
                GoTo CONTINUE_EXIT
            End If
            If Mid(strbuf, 1, 1) = ";" Then
                GoTo CONTINUE_EXIT
            End If
            If section = 2 Then

                DLlist.items.add(strbuf)
                ' fname grows with the list, so each name keeps its slot.
                If (cnt > UBound(fname)) Then ReDim Preserve fname(cnt)
                fname(cnt) = strbuf
                cnt = CShort(cnt + 1)
            ElseIf section = 1 Then
                dirname = strbuf
            ElseIf section = 3 Then
                strVer = strbuf
            End If

CONTINUE_EXIT:
        End While
        FileClose((fnum))
        ReadMyIni = OK
        Exit Function

' Any read error, including a missing file, lands here. The status panel reports it and NG tells
' the form to load defaults.
NoIniFile:
        FileClose((fnum))
        DispStatusMsg(My.Resources.MSG_INI_NOT_FOUND)
        ReadMyIni = NG

    End Function
#End Region

#Region " Private Sub saveINIfile_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) "
    Private Sub saveINIfile_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles saveINIfile_Button.Click
        ClearAllStatusMsg()
        If (SaveINIfile(MyIniPath) = OK) Then
            DispStatusMsg(My.Resources.MSG_INI_SAVED)
        End If
    End Sub
#End Region

#Region " Private Function SaveINIfile(ByRef s As String) "
    ''' <summary>
    ''' Writes the same section layout that ReadMyIni parses, overwriting the file in Output mode.
    ''' It returns OK or NG with no declared type, and callers compare the result to OK.
    ''' </summary>
    Private Function SaveINIfile(ByRef s As String)

        Dim fnum As Short
        On Error GoTo SaveError

        fnum = CShort(FreeFile())
        FileOpen((fnum), s, OpenMode.Output)
        ' The [Version] section keeps the version text shown, as the file is read again at start.
        PrintLine((fnum), "[Directory]")
        PrintLine((fnum), LoadFilePath)

        PrintLine((fnum), "[FileName]")

        Dim icnt As Short = 0
        While icnt < Me.LoadFileNameList.Items.Count
            PrintLine((fnum), LoadFileNameList.Items(icnt).ToString())
            icnt = CShort(icnt + 1)
            Application.DoEvents()
        End While
        PrintLine((fnum), "[Version]")
        PrintLine((fnum), spRevLabel.Text)
        FileClose((fnum))
        SaveINIfile = OK
        Exit Function

SaveError:
        FileClose((fnum))
        DispStatusMsg(My.Resources.MSG_INI_CANNOT_SAVED)
        SaveINIfile = NG
    End Function
#End Region

#Region " Private Sub getSaveFileName(ByRef s As String) "
    ''' <summary>
    ''' Shows a Save dialog in the application folder, with the settings file name preselected and
    ''' an overwrite prompt; on return, s holds the dialog's file name.
    ''' </summary>
    Private Sub getSaveFileName(ByRef s As String)

        On Error GoTo ChgDir_Cancel

        Me.CommonDialog1Open.InitialDirectory = My.Application.Info.DirectoryPath
        Me.CommonDialog1Save.InitialDirectory = My.Application.Info.DirectoryPath
        Me.CommonDialog1Save.Title = "設定ファイル 保存フォルダの指定"
        Me.CommonDialog1Save.FileName = MyIni
        Me.CommonDialog1Open.ShowReadOnly = False
        Me.CommonDialog1Save.OverwritePrompt = True

        Me.CommonDialog1Open.Filter = "ini ファイル (*.ini)|*.ini|テキスト ファイル (*.txt)|*.txt|すべてのファイル (*.*)|*.*|"
        Me.CommonDialog1Save.Filter = "ini ファイル (*.ini)|*.ini|テキスト ファイル (*.txt)|*.txt|すべてのファイル (*.*)|*.*|"
        Me.CommonDialog1Open.FilterIndex = 1
        Me.CommonDialog1Save.FilterIndex = 1
        Me.CommonDialog1Save.ShowDialog()
        Me.CommonDialog1Open.FileName = Me.CommonDialog1Save.FileName
        s = Me.CommonDialog1Open.FileName

ChgDir_Cancel:
        Exit Sub

    End Sub
#End Region


End Class
