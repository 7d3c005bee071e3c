Imports USBdownload1
Imports AppText = USBdownload1.My.Resources.Resources

''' <summary>
''' The download job through the ausb and kernel32 stand-ins in stubs/.
''' </summary>
Public Class DownloadTests
    Implements IDisposable

    ''' <summary>
    ''' Record lines for the source files; the target file is compared with them character for
    ''' character, so no line may be changed in transfer.
    ''' </summary>
    Private Const Header As String = "S00600004844521B"
    Private Const Data1 As String = "S1131000000102030405060708090A0B0C0D0E0F64"
    Private Const Data2 As String = "S1131010101112131415161718191A1B1C1D1E1F54"
    Private Const Ending As String = "S9031000EC"

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own temporary folder for its
    ''' sources and target.
    ''' </summary>
    Private ReadOnly dir As String = NewFolder()
    Private ReadOnly target As String = Path.Combine(dir, "target.s")

    ''' <summary>
    ''' AUSB_OUT names the file that receives the lines sent to the target, as the assertions on
    ''' target show; the folder is new, so that file exists only once a transfer writes it.
    ''' </summary>
    Public Sub New()
        Environment.SetEnvironmentVariable("AUSB_OUT", target)
    End Sub

    ''' <summary>
    ''' Both variables belong to the whole process, so they are cleared after each test; the
    ''' assembly-level CollectionBehavior setting keeps tests from running at the same time and
    ''' seeing each other's values.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("AUSB_OUT", Nothing)
        Environment.SetEnvironmentVariable("AUSB_MODE", Nothing)
    End Sub

    ''' <summary>
    ''' Every line, the last one included, ends with CRLF; the fourteen-file test relies on this
    ''' when it expects Data1 &amp; vbCrLf once per file.
    ''' </summary>
    Private Function WriteFile(name As String, ParamArray lines() As String) As String
        Dim file As String = Path.Combine(dir, name)
        IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf)
        Return file
    End Function

    ' Clicks the download button with every guide answered 次へ (and 閉じる at the end).
    Private Shared Function Download(window As DownLoad_Form, Optional cancelAtLine As Integer = 0) As Answers
        ' The Answers timer must be running before the click, because PerformClick returns only
        ' after every modal guide has been answered; Dispose stops only the timer, so the returned
        ' lists stay readable.
        Using answers As New Answers() With {.CancelAtLine = cancelAtLine}
            window.ExecDownLoad_Button.PerformClick()
            Return answers
        End Using
    End Function

    ''' <summary>
    ''' A failed download shows NG in the first status panel and, in the second, the file name, one
    ''' space and the transfer error text.
    ''' </summary>
    Private Shared Sub AssertFailed(window As DownLoad_Form, fileName As String)
        Assert.Equal(AppText.ST_RESULT_NG, window.StatusBar1.Items(0).Text)
        Assert.Equal(fileName & " " & AppText.ST_ERR_IN_TRANSFER_FILE, window.StatusBar1.Items(1).Text)
    End Sub

    <Fact>
    Public Sub DownloadSendsEveryListedFileToTheTarget()
        ' The records are split over two sources, so the target must hold a.s and then b.s, which
        ' checks both list order and unchanged lines.
        Dim a As String = WriteFile("a.s", Header, Data1)
        Dim b As String = WriteFile("b.s", Data2, Ending)
        Using window As DownLoad_Form = Start("[Directory]", dir, "[FileName]", "a.s", "b.s")
            Dim answers As Answers = Download(window)

            Assert.Equal(File.ReadAllText(a) & File.ReadAllText(b), File.ReadAllText(target))
            Assert.Equal(AppText.ST_RESULT_OK, window.StatusBar1.Items(0).Text)
            Assert.NotEqual("", window.StartTime_Label.Text)
            Assert.NotEqual("", window.StopTime_Label.Text)
            Assert.Empty(answers.Messages)
            ' Answering 次へ to every guide leads through all three steps to Guide4_Form.
            Assert.Equal({"Guide1_Form", "Guide2_Form", "Guide3_Form", "Guide4_Form"}, answers.Guides)
            Assert.True(window.ExecDownLoad_Button.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadSendsMoreThanThirteenFiles()
        ' Fourteen files, named 1.s to 14.s, each hold the same single data line.
        Dim names As String() = Enumerable.Range(1, 14).Select(Function(n) n & ".s").ToArray()
        For Each name As String In names
            WriteFile(name, Data1)
        Next
        Using window As DownLoad_Form = Start({"[Directory]", dir, "[FileName]"}.Concat(names).ToArray())
            Download(window)

            Assert.Equal(String.Concat(Enumerable.Repeat(Data1 & vbCrLf, 14)), File.ReadAllText(target))
            Assert.Equal(AppText.ST_RESULT_OK, window.StatusBar1.Items(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub MissingFileSendsNothing()
        Using window As DownLoad_Form = Start("[Directory]", dir, "[FileName]", "gone.s")
            Dim answers As Answers = Download(window)

            ' The not-found message ends with the folder and the file name joined by a backslash.
            Assert.Equal({AppText.MSG_ERR_FILE_NOTFOUND & vbCrLf & dir & "\gone.s"}, answers.Messages)
            Assert.False(File.Exists(target))
            AssertFailed(window, "gone.s")
            ' The closing guide is shown even though nothing was sent.
            Assert.Contains("Guide4_Form", answers.Guides)
        End Using
    End Sub

    ' An ID that no device has, the target not in download mode (three tries), a bad checksum, a file
    ' that another program holds open.
    <Theory>
    <InlineData(5, Nothing, Data1, "MSG_CANT_CONNECT")>
    <InlineData(0, "normal", Data1, "MSG_CONFIRM_MODE")>
    <InlineData(0, Nothing, "S1131000000102030405060708090A0B0C0D0E0F65", "MSG_ERR_FROM_TARGET")>
    <InlineData(0, Nothing, Data1, "MSG_ERR_IN_TRANSFER_FILE", True)>
    Public Sub FailedDownloadIsReportedAndTheTargetKeepsNothing(id As Integer, mode As String, record As String, message As String, Optional heldOpen As Boolean = False)
        ' The record under test sits between header and ending; setting AUSB_MODE to Nothing
        ' removes the variable.
        Dim source As String = WriteFile("a.s", Header, record, Ending)
        Environment.SetEnvironmentVariable("AUSB_MODE", mode)
        Using window As DownLoad_Form = Start("[Directory]", dir, "[FileName]", "a.s"),
              holder As FileStream = If(heldOpen, New FileStream(source, FileMode.Open, FileAccess.Read, FileShare.None), Nothing)
            ' AdrList index i selects ID i, and index 0 means no particular ID, so the first case
            ' asks for ID 5.
            window.AdrList.SelectedIndex = id
            Dim answers As Answers = Download(window)

            ' The message is looked up by its resource name, so each case expects exactly one box
            ' with that text.
            Assert.Equal({AppText.ResourceManager.GetString(message)}, answers.Messages)
            Assert.False(File.Exists(target))
            AssertFailed(window, "a.s")
        End Using
    End Sub

    <Fact>
    Public Sub CancelEndsTheTransferOfALongFileAsFailed()
        ' More lines than a Short holds.
        WriteFile("a.s", {Header}.Concat(Enumerable.Repeat(Data1, 33000)).Concat({Ending}).ToArray())
        ' The file is listed twice, yet the status names a.s and the target stays absent, so the
        ' job ends during the first file.
        Using window As DownLoad_Form = Start("[Directory]", dir, "[FileName]", "a.s", "a.s")
            ' Answers presses cancel once the progress bar reaches 1 and then sets CancelAtLine
            ' back to 0; the first assertion checks that reset to prove cancel was pressed.
            Dim answers As Answers = Download(window, cancelAtLine:=1)

            Assert.Equal(0, answers.CancelAtLine)
            Assert.Empty(answers.Messages)
            Assert.False(File.Exists(target))
            AssertFailed(window, "a.s")
            Assert.Contains("Guide4_Form", answers.Guides)
        End Using
    End Sub

End Class
