''' <summary>
''' The user's own places that the main cities data already holds (same name and zip code):
''' each pair is listed with the distance between the two, and the user's copy can be erased.
''' </summary>
Partial Public Class frmPlaceDoublons
    Inherits System.Windows.Forms.Form

    Private mainDataBase As dataBaseChunk
    Private userDataBase As dataBaseChunk

    Friend Sub DataBaseSet(mainDb As dataBaseChunk, userDb As dataBaseChunk)
        mainDataBase = mainDb
        userDataBase = userDb
        SetLanguage()
        DoublonsFill()
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_1183
        lblInfo.Text = apiMessages_1183
        clnNewPlace.Text = apiMessages_1178
        clnExistingPlace.Text = apiMessages_1179
        clnDistance.Text = apiMessages_1182
        btnErase.Text = apiMessages_91
        btnClose.Text = apiMessages_527
    End Sub

    Private Shared Function IsEmpty(db As dataBaseChunk) As Boolean
        Return IsNothing(db) OrElse IsNothing(db.lines) OrElse db.lines.Count = 0
    End Function

    Private Sub DoublonsFill()
        lvDoublons.Items.Clear()
        If IsEmpty(mainDataBase) Or IsEmpty(userDataBase) Then Exit Sub
        For userIndex As Integer = 0 To userDataBase.lines.Count - 1
            Dim userRow As List(Of String) = userDataBase.lines(userIndex)
            If Len(userRow(5)) = 0 Then Continue For
            For Each mainIndex As Integer In FindMatchingCities(mainDataBase, userRow(5))
                Dim mainRow As List(Of String) = mainDataBase.lines(mainIndex)
                If CityNameNormalize(mainRow(5)) <> CityNameNormalize(userRow(5)) Or mainRow(6) <> userRow(6) Then Continue For
                Dim lvi As ListViewItem = lvDoublons.Items.Add(CityFormatString(userDataBase, userIndex))
                lvi.SubItems.Add(CityFormatString(mainDataBase, mainIndex))
                lvi.SubItems.Add(DistanceText(userRow, mainRow))
                lvi.Tag = userIndex
            Next
        Next
    End Sub

    ''' <summary>Distance of two places from their coordinates (columns 11 latitude, 12 longitude), "" when one has none.</summary>
    Private Shared Function DistanceText(first As List(Of String), second As List(Of String)) As String
        If Len(first(11)) = 0 Or Len(first(12)) = 0 Or Len(second(11)) = 0 Or Len(second(12)) = 0 Then Return ""
        Dim lat1 As Double = Val(first(11)) * Math.PI / 180, lat2 As Double = Val(second(11)) * Math.PI / 180
        Dim dLong As Double = (Val(second(12)) - Val(first(12))) * Math.PI / 180
        Dim h As Double = Math.Sin((lat2 - lat1) / 2) ^ 2 + Math.Cos(lat1) * Math.Cos(lat2) * Math.Sin(dLong / 2) ^ 2
        Dim meters As Double = 2 * 6371000 * Math.Asin(Math.Min(1, Math.Sqrt(h)))
        If meters = 0 Then Return apiMessages_1191
        If meters < 10 Then Return apiMessages_1192
        If meters < 1000 Then Return Format(meters, "0") & apiMessages_1190
        Return Format(meters / 1000, "0.0") & apiMessages_149
    End Function

    ''' <summary>Erases the user's copies of the selected pairs and saves the user's places.</summary>
    Private Sub btnErase_Click(sender As Object, e As EventArgs) Handles btnErase.Click
        Dim erased As List(Of Integer) = lvDoublons.SelectedItems.Cast(Of ListViewItem).Select(Function(lvi) CInt(lvi.Tag)).Distinct.OrderByDescending(Function(i) i).ToList
        If erased.Count = 0 Then Exit Sub
        For Each userIndex As Integer In erased
            userDataBase.lines.RemoveAt(userIndex)
        Next
        userDataBase.dirty = True
        ' CopyToDisk needs a row to write its header: with none left, the file goes.
        If userDataBase.lines.Count > 0 Then
            userDataBase.updateToDisk()
        ElseIf Len(userDataBase.fileName) > 0 AndAlso IO.File.Exists(userDataBase.fileName) Then
            IO.File.Delete(userDataBase.fileName)
        End If
        DoublonsFill()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub
End Class
