Imports System.Reflection
Imports USBdownload1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the windows that the program opens while a test clicks: a timer on the test's thread
''' ticks inside the program's modal loops and DoEvents calls.
''' </summary>
Friend Class Answers
    Implements IDisposable

    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
    Private WithEvents Ticker As New Timer With {.Interval = 10}
    Private ReadOnly guideButtons As Queue(Of String)
    ' The dialog answered last, passed over until it is hidden (Mono keeps its old DialogResult).
    Private answered As Form

    ' The guide dialogs shown and the message box texts, in order.
    Public ReadOnly Guides As New List(Of String)
    Public ReadOnly Messages As New List(Of String)
    ' Above 0: presses cancel on the progress window once it shows this many lines sent.
    Public CancelAtLine As Integer
    ' The file to choose in a file dialog; Nothing cancels it.
    Public FileToChoose As String

    ''' <summary>
    ''' guideButtons are the texts of the guide buttons to press, in order; then 次へ or 閉じる.
    ''' </summary>
    Public Sub New(ParamArray guideButtons() As String)
        Me.guideButtons = New Queue(Of String)(guideButtons)
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        If answered IsNot Nothing AndAlso Not answered.Visible Then answered = Nothing
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim progress As frmCansel = TryCast(f, frmCansel)
            If progress IsNot Nothing AndAlso CancelAtLine > 0 AndAlso progress.ProgressBar1.Value >= CancelAtLine Then
                CancelAtLine = 0
                progress.Cancel_Button.PerformClick()
            End If
            If Not f.Visible OrElse Not f.Modal OrElse f Is answered Then Continue For
            answered = f
            Dim name As String = f.GetType().Name
            If name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)))
                f.Close()
            ElseIf name.StartsWith("Guide") Then
                Guides.Add(name)
                Dim text As String = If(guideButtons.Count > 0, guideButtons.Dequeue(), If(name = "Guide4_Form", "閉じる", "次へ"))
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
            ElseIf name = "DialogForm" Then
                Dim dialog As Object = f.GetType().GetField("owner", Hidden).GetValue(f)
                Dim field = Function(n As String) GetType(FileDialog).GetField(n, Hidden).GetValue(dialog)
                If FileToChoose Is Nothing Then
                    DirectCast(field("cancelButton"), Button).PerformClick()
                Else
                    DirectCast(field("fileNameComboBox"), ComboBox).Text = FileToChoose
                    DirectCast(field("openSaveButton"), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub

End Class

''' <summary>
''' The program's folder and its settings file, and a main window opened as the program opens it.
''' </summary>
Friend Module Program

    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(DownLoad_Form).Assembly.Location)
    Public ReadOnly SettingsFile As String = Path.Combine(Folder, "Resources", "DLtool.ini")

    ''' <summary>
    ''' Writes the settings file from its lines (Nothing deletes it), then opens the main window.
    ''' </summary>
    Public Function Start(ParamArray settings() As String) As DownLoad_Form
        If settings Is Nothing Then
            File.Delete(SettingsFile)
        Else
            File.WriteAllLines(SettingsFile, settings)
        End If
        Dim window As New DownLoad_Form()
        window.Show()
        Return window
    End Function

    ''' <summary>
    ''' A new empty folder for a test's files.
    ''' </summary>
    Public Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "usbdl-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

End Module
