Imports USBdownload1

Public Class GuideTests

    <Fact>
    Public Sub NextGoesForwardBackGoesBackAndCancelStartsNoTransfer()
        ' The listed file is missing, so a started download would report it.
        Using window As DownLoad_Form = Start("[Directory]", NewFolder(), "[FileName]", "missing.s"),
              answers As New Answers("次へ", "戻る", "次へ", "次へ", "キャンセル")
            ' The queued answers move from Guide1 forward, from Guide2 back to Guide1, forward
            ' twice to Guide3, then cancel; an empty status and start time show that no transfer
            ' began.
            window.ExecDownLoad_Button.PerformClick()

            Assert.Equal({"Guide1_Form", "Guide2_Form", "Guide1_Form", "Guide2_Form", "Guide3_Form"}, answers.Guides)
            Assert.Empty(answers.Messages)
            Assert.Equal("", window.StatusBar1.Items(0).Text)
            Assert.Equal("", window.StartTime_Label.Text)
        End Using
    End Sub

End Class
