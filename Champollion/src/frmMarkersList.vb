Imports System.Data.OleDb

''' <summary>
''' Diagnostic : la liste des repères que la base principale (chp20162.mdb) a reçus des fichiers de
''' repères, image par image ("Rest." marque ceux du fichier de sauvegarde).
''' </summary>
Partial Public Class frmMarkersList
    Inherits System.Windows.Forms.Form

    ''' <summary>Fills the list from the markers table, through the main database connection.</summary>
    Public Sub DataBaseRead()
        Dim dbReader As OleDbDataReader

        lvMarkers.Items.Clear()
        ' DatabaseUpgrade sets up the main database and its connection.
        If IsNothing(dbCitiesConnection) Then DatabaseUpgrade()

        dbReader = SQL_ExecuteQuery("SELECT medias.mediaName,markers.mrkText,markers.mrkX,markers.mrkY,markers.mrkLinkedTo,markers.mrkLineNumber,markers.mrkIsBackupMarker " &
                                    "FROM markers LEFT JOIN medias ON markers.mrkFromThisMedia = medias.mediaID ORDER BY medias.mediaName,markers.mrkIsBackupMarker", dbCitiesConnection)
        If Not IsNothing(dbReader) Then
            lvMarkers.BeginUpdate()
            While dbReader.Read()
                Dim item As ListViewItem = lvMarkers.Items.Add(DBText(dbReader(0)))
                item.SubItems.Add(DBText(dbReader(1)))
                item.SubItems.Add(DBText(dbReader(2)) & ", " & DBText(dbReader(3)))
                item.SubItems.Add(DBText(dbReader(4)))
                ' A line marker carries its line number; the others are plain markers.
                If Val(DBText(dbReader(5))) > 0 Then
                    item.SubItems.Add(apiMessages_214 & " " & DBText(dbReader(5)))
                Else
                    item.SubItems.Add(apiMessages_95)
                End If
                item.SubItems.Add(If(Val(DBText(dbReader(6))) <> 0, "X", ""))
            End While
            lvMarkers.EndUpdate()
            dbReader.Close()
        End If
        lblCount.Text = Format(lvMarkers.Items.Count, "0") & " " & apiMessages_95
    End Sub

    Private Function DBText(value As Object) As String
        If IsNothing(value) OrElse IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    Private Sub frmMarkersList_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Texts are left as designed until the program has chosen its language.
        If Me.Visible And Not IsNothing(apiMessages_1063) Then
            colMedia.Text = apiMessages_1063
            colText.Text = apiMessages_1066
            colLinkedTo.Text = apiMessages_1065
            colType.Text = apiMessages_1067
            colBackup.Text = apiMessages_1064
            btnClose.Text = apiMessages_199
        End If
    End Sub

End Class
