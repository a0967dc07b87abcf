Imports Champollion
Imports Champollion.modMain

''' <summary>The dialogs that the other forms open, through the members their callers use.</summary>
Public Class DialogTests
    Private Shared ReadOnly openedList As String = Path.Combine(Path.GetTempPath(), "chp-w2-" & Guid.NewGuid.ToString("N"), "opened.txt")

    ''' <summary>An xdg-open of the test's own, first in PATH, that writes down what it was asked to open.</summary>
    Shared Sub New()
        Dim binFolder As String = Path.GetDirectoryName(openedList)
        Directory.CreateDirectory(binFolder)
        Dim script As String = Path.Combine(binFolder, "xdg-open")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & openedList & "'" & vbLf)
        Process.Start("chmod", "+x '" & script & "'").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", binFolder & ":" & Environment.GetEnvironmentVariable("PATH"))
        modLanguages.SetLanguages(modLanguages.languages.french)
    End Sub

    Private Shared Function WasOpened(fileName As String) As Boolean
        For i As Integer = 1 To 50
            If File.Exists(openedList) AndAlso File.ReadAllText(openedList).Contains(fileName) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub HelpButtonsFindTheirFileAndSetHelpOpensIt()
        HelpListBuild()
        Assert.Contains("fr-0011.pdf", helpList)
        Assert.Contains("en-0062.pdf", helpList)

        Using help As New frmOnlineHelp
            help.SetHelp("0011.pdf")
        End Using
        Assert.True(WasOpened(Path.Combine(GetHelpPath(), "fr-0011.pdf")))
    End Sub

    <Fact>
    Public Sub EulaModeRecordsTheAnswer()
        Dim eula As String = Path.Combine(Path.GetDirectoryName(openedList), "eula.pdf")
        Using help As New frmOnlineHelp
            AddHandler help.Shown, Sub() help.btnAgree.PerformClick()
            help.ShowEulaMode(eula)
            Assert.True(help.approved)
        End Using
    End Sub

    <Fact>
    Public Sub TextSearchReplacesTheWordsOfTheBoxAndKeepsTheirFormat()
        Using box As New RichTextBox, search As New frmTextSearch
            box.Text = "Le chat dort." & vbLf & "Un Chat, deux chats."
            box.Select(3, 4)
            box.SelectionFont = New Font(box.Font, FontStyle.Bold)
            search.SetLocalRtf(box)
            search.Show()
            Assert.Equal("chat", search.txtSearch.Text)
            search.txtReplace.Text = "chien"
            search.chkFullWord.Checked = True
            search.btnReplaceAll.PerformClick()

            Assert.Equal("Le chien dort." & vbLf & "Un chien, deux chats.", box.Text)
            box.Select(4, 1)
            Assert.True(box.SelectionFont.Bold)
            Assert.Equal("2" & apiMessages_1362, search.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TextSearchReplaceFindsThenReplacesOnlyInTheSelection()
        Using box As New RichTextBox, search As New frmTextSearch
            box.Text = "ab ab ab ab"
            search.SetLocalRtf(box)
            search.Show()
            box.Select(3, 5)
            search.chkInSelection.Checked = True
            search.txtSearch.Text = "ab"
            search.txtReplace.Text = "xyz"
            search.chkCaseSensitive.Checked = True
            search.btnReplace.PerformClick()
            Assert.Equal(3, box.SelectionStart)
            search.btnReplace.PerformClick()
            search.btnReplace.PerformClick()
            Assert.Equal("ab xyz xyz ab", box.Text)
            Assert.Equal(apiMessages_1357 & " ab", search.lblStatus.Text)
        End Using
    End Sub
End Class
