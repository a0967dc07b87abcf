Imports Champollion
Imports Champollion.modMain
Imports Champollion.modDatabase

' The marker windows, made and driven as frmMain does.
Public Class MarkerFormsTests

    ''' <summary>
    ''' Each list row comes from a markers row joined to the medias row its mrkFromThisMedia points
    ''' at. The test therefore fills a copy of the shipped database with one media and two markers,
    ''' puts that connection in dbCitiesConnection, and reads the window's list.
    ''' </summary>
    <UIFact>
    Public Sub TheMarkersListShowsTheMarkersStoredInTheDatabase()
        ' A copy of the shipped main database, as the main connection (DatabaseUpgrade's) opens it.
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(GetType(MarkerFormsTests).Assembly.Location), "Resources", "chp20162.mdb")
        ' A new name for each run means the shipped file is only read, never written, and runs
        ' never share a copy.
        Dim copy As String = Path.Combine(Path.GetTempPath(), "chp-markerforms-" & Guid.NewGuid.ToString("N") & ".mdb")
        File.Copy(shipped, copy)
        ' The connection is held as Object, so ConnectionString, Close and what SQL_ExecuteCommand
        ' does with it are resolved late-bound at run time.
        Dim dbConnection As Object = Activator.CreateInstance(GetType(modDatabase).Assembly.GetType("System.Data.OleDb.OleDbConnection"))
        dbConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & copy & ";"
        ' mediaID 7 is the key both markers give in mrkFromThisMedia, so both rows show this path
        ' in their first column.
        SQL_ExecuteCommand("INSERT INTO medias (mediaID,mediaName,backMediaName,inkEstimatorSettings) VALUES (7,'C:\actes\page1.jpg','','')", dbConnection)
        ' mrkIsBackupMarker is 1 here and 0 on the next row. In the sixth column this marker shows
        ' "X" and the other shows nothing.
        SQL_ExecuteCommand("INSERT INTO markers (mrkFromThisMedia,mrkText,mrkX,mrkY,mrkLinkedTo,mrkLineNumber,mrkIsBackupMarker) VALUES (7,'Témoin',10,20,'',0,1)", dbConnection)
        SQL_ExecuteCommand("INSERT INTO markers (mrkFromThisMedia,mrkText,mrkX,mrkY,mrkLinkedTo,mrkLineNumber,mrkIsBackupMarker) VALUES (7,'Baptême',120,45,'acte.rtf',3,0)", dbConnection)
        ' The main connection is kept and put back in Finally, so the tests that follow do not
        ' read the deleted copy.
        Dim mainConnection As Object = dbCitiesConnection
        dbCitiesConnection = dbConnection

        Try
            Using markersWindow As New frmMarkersList
                markersWindow.DataBaseRead()
                ' Each row becomes the texts of its cells, read by index: 0 media, 1 text, 2 "x,
                ' y", 3 linked text, 4 holding the line number, 5 the backup mark.
                Dim rows = markersWindow.lvMarkers.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(cell) cell.Text).ToArray).ToList

                Assert.Equal(2, rows.Count)
                ' The list comes out in the reverse of insertion order: Baptême, inserted last, is
                ' row 0.
                Assert.Equal({"C:\actes\page1.jpg", "Baptême", "120, 45", "acte.rtf"}, rows(0).Take(4))
                Assert.Contains("3", rows(0)(4))
                Assert.Equal({"", "X"}, {rows(0)(5), rows(1)(5)})
                Assert.Equal("Témoin", rows(1)(1))
            End Using
        Finally
            dbCitiesConnection = mainConnection
            dbConnection.Close()
            File.Delete(copy)
        End Try
    End Sub

    <UIFact>
    Public Sub TheRestoreWindowGivesTheChosenMarkerSetOrNone()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-markerforms-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim media As String = Path.Combine(folder, "page.png")
        Using page As New Bitmap(200, 100)
            page.Save(media, Imaging.ImageFormat.Png)
        End Using
        Dim lineMarker As New markerItem("1")
        lineMarker.isLineNumber = 1
        Dim backupMarkers As String = Path.Combine(folder, "backup.mrk")
        Dim currentMarkers As String = Path.Combine(folder, "current.mrk")
        MarkersWriteToFile({New markerItem("Acte")}, backupMarkers, media, True)
        MarkersWriteToFile({New markerItem("Acte"), lineMarker}, currentMarkers, media, True)

        Using chooser As New frmMarkersSetChoose
            ' As btnFileRestore_All_Click asks.
            chooser.pnlMediaView.SecuredSetImageFromFileName(media)
            chooser.pnlMediaView.SetZoomMode(ZoomModes.zoomModeOptimal)
            chooser.rdAutoZoom.Checked = True
            ' The entries are added between ListClear and ListSetup. The third column then reads
            ' "1" and "2", matching the one and two markers written to the two files.
            chooser.ListClear()
            chooser.AddEntry(backupMarkers)
            chooser.AddEntry(currentMarkers)
            chooser.ListSetup()
            chooser.Show()
            Assert.Equal({"1", "2"}, chooser.lvMarkersSets.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems(2).Text))
            chooser.lvMarkersSets.Items(1).Selected = True
            chooser.btnChoose.PerformClick()
            Assert.Equal(MsgBoxResult.Ok, chooser.answer)
            Assert.Equal(currentMarkers, chooser.chosenMarkers)

            ' The next restore starts unanswered; "no markers" leaves none chosen.
            chooser.ListSetup()
            Assert.Equal(MsgBoxResult.Cancel, chooser.answer)
            chooser.btnNoMarkers.PerformClick()
            Assert.Equal(MsgBoxResult.No, chooser.answer)
            Assert.Equal("", chooser.chosenMarkers)
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
