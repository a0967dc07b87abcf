Imports Champollion
Imports Champollion.modMain

' The forms that frmMain opens, through the members the program calls. Message boxes are answered No.
Public Class FormTests
    Implements IDisposable

    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "chp-m1b-" & Guid.NewGuid.ToString("N"))
    WithEvents answerTimer As New Timer With {.Interval = 100}

    Public Sub New()
        Directory.CreateDirectory(folder)
        SetLanguages(languages.english)
        answerTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerTimer.Dispose()
        Directory.Delete(folder, True)
    End Sub

    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If openForm.GetType.Name.Contains("MessageBox") Then openForm.DialogResult = DialogResult.No
        Next
    End Sub

    ' The metadata of a transcription: the author count, 22 fields per author, the act's type and date, in hex.
    Private Shared Function MetaData(author As authorInformations, documentType As String, documentDate As String) As String
        Dim fields As New List(Of String) From {"1"}
        fields.AddRange(author.fields)
        fields.Add(documentType)
        fields.Add(documentDate)
        Return String.Concat(String.Join(Chr(8), fields).Select(Function(c) Hex(AscW(c)).PadLeft(2, "0"c)))
    End Function

    <Fact>
    Public Sub PrintHeaderShowsTheTitleTypeAndAuthorsOfTheTranscription()
        Dim author As New authorInformations
        author.fields(0) = "Champ"
        author.fields(1) = "Jeanne"

        Using info As New frmDocumentInfo
            info.SetDocInformation(New docInfoItem(Path.Combine(folder, "Acte Dupont.rtf"), MetaData(author, "Mariage civil", "12/03/1788")))
            info.HeaderPreview()
            Assert.Equal({"Acte Dupont", "Mariage civil", "12/03/1788", "Jeanne Champ"}, info.rtfPreview.Lines.Take(4))

            ' Captions before the fields; an unticked category leaves the header
            info.chkDisplayFields.Checked = True
            info.chkCategories.SetItemChecked(0, False)
            info.HeaderPreview()
            Assert.Equal(apiMessages_377 & " Mariage civil", info.rtfPreview.Lines(0))
        End Using
    End Sub

    <Fact>
    Public Sub RenameMovesTheFilesAndTheirMarkerFiles()
        Dim media As String = Path.Combine(folder, "page.png")
        File.WriteAllText(media, "image")
        WriteMarkersForMediaFile(media, {New markerItem("Acte")}, False)

        Using manager As New frmFileManager
            manager.fileList = New List(Of String) From {media}
            manager.Show()
            manager.rdFileRename.Checked = True
            manager.txtPrefix.Text = "new_"
            manager.btnRenamePreview.PerformClick()
            While manager.bgwListBuild.IsBusy
                Application.DoEvents()
            End While
            manager.btnDoProcess.PerformClick()

            Dim renamed As String = Path.Combine(folder, "new_1.png")   ' numbered from 1 after the prefix
            Dim slot As String = ""
            Assert.True(File.Exists(renamed) And Not File.Exists(media))
            Assert.True(manager.GetModifiedDirectory())
            Assert.Contains("picture=" & renamed, File.ReadAllLines(RetrieveMarkerFile(renamed, slot)))
            RegistrySlotRewrite(renamed, True)
        End Using
    End Sub

End Class

Partial Public Class LicenceTests

    <Fact>
    Public Sub LicenceTabShowsTheTrialOfARequest()
        SetLanguages(languages.english)
        Using licenceServer As New StandIn("licence_server.py")
            Global.Champollion.My.MySettings.Default.LicenceServerUrl = "http://127.0.0.1:" & licenceServer.Port & "/licence"
            Request(Date.Now)
            mainLicence_V2015 = LicenceCheck_V2015()

            Using report As New frmIncidentReport
                report.SetTab(frmIncidentReport.tabList.tabLicence)
                report.LicenceInitialize(mainLicence_V2015)
                Assert.Equal(3, report.tabMain.SelectedIndex)
                Assert.Equal(apiMessages_1396, report.lblLicenceStatus.Text)
                Assert.Equal(Color.Orange, report.lblLicenceStatus.ForeColor)
                Assert.Equal("Jeanne", report.txtName.Text)
            End Using
        End Using
        mainLicence_V2015 = Nothing
    End Sub

End Class
