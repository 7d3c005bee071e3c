Imports USBdownload1
Imports AppText = USBdownload1.My.Resources.Resources

Public Class MainWindowTests

    <Fact>
    Public Sub StartShowsTheSettingsFile()
        Dim dir As String = NewFolder()
        ' Lines under [FileName] become list entries until the next section header, and the line
        ' under [Version] fills spRevLabel.
        Using window As DownLoad_Form = Start("[Directory]", dir, "[FileName]", "a.s", "b.s", "[Version]", "Ver.2.10")
            Assert.Equal(dir, window.ObjDir_txt.Text)
            Assert.Equal({"a.s", "b.s"}, window.LoadFileNameList.Items.Cast(Of String)())
            Assert.Equal(0, window.LoadFileNameList.SelectedIndex)
            Assert.Equal("Ver.2.10", window.spRevLabel.Text)
            ' AdrList holds 128 entries, 指定しない at index 0 and then IDs 1 to 127, with index 0
            ' selected.
            Dim ids As IEnumerable(Of String) = Enumerable.Range(1, 127).Select(Function(i) CStr(i))
            Assert.Equal({"指定しない"}.Concat(ids), window.AdrList.Items.Cast(Of String)())
            Assert.Equal(0, window.AdrList.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithAnEmptyFileListShowsTheWindow()
        ' [FileName] is followed directly by [Version], so the list stays empty while the version
        ' is still read.
        Using window As DownLoad_Form = Start("[Directory]", NewFolder(), "[FileName]", "[Version]", "Ver.2.10")
            Assert.Empty(window.LoadFileNameList.Items)
            Assert.Equal("Ver.2.10", window.spRevLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutSettingsFileListsTheDefaultFile()
        ' Start(Nothing) deletes the settings file; the window then reports it missing and lists
        ' S_ROM.s alone.
        Using window As DownLoad_Form = Start(Nothing)
            Assert.Equal(AppText.MSG_INI_NOT_FOUND, window.StatusBar1.Items(0).Text)
            Assert.Equal({"S_ROM.s"}, window.LoadFileNameList.Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub SaveSettingsWritesFolderAndFilesOrSaysItCannot()
        Dim dir As String = NewFolder()
        Using window As DownLoad_Form = Start("[Directory]", dir, "[FileName]", "a.s", "b.s", "[Version]", "Ver.2.10")
            window.saveINIfile_Button.PerformClick()
            ' Saving writes back the same sections and lines that the window was started with.
            Assert.Equal({"[Directory]", dir, "[FileName]", "a.s", "b.s", "[Version]", "Ver.2.10"}, File.ReadAllLines(SettingsFile))
            Assert.Equal(AppText.MSG_INI_SAVED, window.StatusBar1.Items(0).Text)

            ' Another program holds the settings file open.
            Using New FileStream(SettingsFile, FileMode.Open, FileAccess.Read, FileShare.None)
                ' The settings file is open with FileShare.None, so this save fails and the status
                ' panel reports it.
                window.saveINIfile_Button.PerformClick()
            End Using
            Assert.Equal(AppText.MSG_INI_CANNOT_SAVED, window.StatusBar1.Items(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeFolderTakesTheFolderOfTheChosenFile()
        Dim dir As String = NewFolder()
        Dim other As String = NewFolder()
        File.WriteAllText(Path.Combine(other, "x.s"), "")
        Using window As DownLoad_Form = Start("[Directory]", dir, "[FileName]", "a.s")
            ' Cancelling the file dialog leaves the folder unchanged.
            Using New Answers() With {.FileToChoose = Nothing}
                window.ChgDir_Button.PerformClick()
            End Using
            Assert.Equal(dir, window.ObjDir_txt.Text)

            ' Choosing a file sets the folder to the folder that holds the file, not to the file.
            Using New Answers() With {.FileToChoose = Path.Combine(other, "x.s")}
                window.ChgDir_Button.PerformClick()
            End Using
            Assert.Equal(other, window.ObjDir_txt.Text)
            ' The load folder itself changed: settings saved now name it at the next start.
            window.saveINIfile_Button.PerformClick()
        End Using
        ' A window opened without Start reads the settings file saved just above.
        Using restarted As New DownLoad_Form()
            restarted.Show()
            Assert.Equal(other, restarted.ObjDir_txt.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        ' Only a [FileName] section is given; the window is not put in Using because the exit
        ' button disposes it.
        Dim window As DownLoad_Form = Start("[FileName]", "S_ROM.s")
        window.Cancel_Button.PerformClick()
        Assert.True(window.IsDisposed)
    End Sub

End Class
