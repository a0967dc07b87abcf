Imports Champollion
Imports Champollion.modMain
Imports Champollion.modDatabase

' The marker windows (issue W1), made and driven as frmMain does.
Public Class MarkerFormsTests

    <Fact>
    Public Sub TheMarkersListShowsTheMarkersStoredInTheDatabase()
        ' A copy of the shipped main database, as the main connection (DatabaseUpgrade's) opens it.
        Dim shipped As String = Path.Combine(Path.GetDirectoryName(GetType(MarkerFormsTests).Assembly.Location), "Resources", "chp20162.mdb")
        Dim copy As String = Path.Combine(Path.GetTempPath(), "chp-w1b-" & Guid.NewGuid.ToString("N") & ".mdb")
        File.Copy(shipped, copy)
        Dim dbConnection As Object = Activator.CreateInstance(GetType(modDatabase).Assembly.GetType("System.Data.OleDb.OleDbConnection"))
        dbConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & copy & ";"
        SQL_ExecuteCommand("INSERT INTO medias (mediaID,mediaName,backMediaName,inkEstimatorSettings) VALUES (7,'C:\actes\page1.jpg','','')", dbConnection)
        SQL_ExecuteCommand("INSERT INTO markers (mrkFromThisMedia,mrkText,mrkX,mrkY,mrkLinkedTo,mrkLineNumber,mrkIsBackupMarker) VALUES (7,'Témoin',10,20,'',0,1)", dbConnection)
        SQL_ExecuteCommand("INSERT INTO markers (mrkFromThisMedia,mrkText,mrkX,mrkY,mrkLinkedTo,mrkLineNumber,mrkIsBackupMarker) VALUES (7,'Baptême',120,45,'acte.rtf',3,0)", dbConnection)
        Dim mainConnection As Object = dbCitiesConnection
        dbCitiesConnection = dbConnection

        Try
            Using markersWindow As New frmMarkersList
                markersWindow.DataBaseRead()
                Dim rows = markersWindow.lvMarkers.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(cell) cell.Text).ToArray).ToList

                Assert.Equal(2, rows.Count)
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

End Class
