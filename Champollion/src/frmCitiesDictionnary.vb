''' <summary>
''' The places dictionary: finds a place in the shipped cities data and in the user's own places
''' (modDatabase's cities and userCities), or adds a new place to the user's ones. The choice is
''' handed back as serializedPlace (CityFromDBSerialize's layout), "" when nothing was chosen;
''' subdivisionChanged tells that the user gave the place a subdivision here.
''' </summary>
Partial Public Class frmCitiesDictionnary
    Inherits System.Windows.Forms.Form

    Public serializedPlace As String = ""
    Public subdivisionChanged As Boolean = False

    Private mainDataBase As dataBaseChunk
    Private userDataBase As dataBaseChunk
    ' The list shows at most this many places (apiMessages_134).
    Private Const MAXPLACES As Integer = 100

    ''' <summary>The two dictionaries to search, and the text searched first.</summary>
    Friend Sub DataBaseSet(mainDb As dataBaseChunk, userDb As dataBaseChunk, searchText As String)
        mainDataBase = mainDb
        userDataBase = userDb
        serializedPlace = ""
        subdivisionChanged = False
        SetLanguage()
        usrPlaceEdit.clear()
        txtSearch.Text = searchText
        PlacesFill()
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_368
        lblSearch.Text = apiMessages_87
        btnSearch.Text = apiMessages_100
        chkMainDictionary.Text = apiMessages_85
        chkUserDictionary.Text = apiMessages_86
        clnTown.Text = apiMessages_71
        clnZipCode.Text = apiMessages_72
        clnDepartement.Text = apiMessages_73
        clnRegion.Text = apiMessages_74
        clnCountry.Text = apiMessages_75
        clnDictionary.Text = apiMessages_126
        btnNewPlace.Text = apiMessages_99
        btnChoose.Text = apiMessages_96
        btnCancel.Text = apiMessages_80
    End Sub

    ''' <summary>Places of one dictionary whose name begins with the text (an empty dictionary has none).</summary>
    Private Function PlacesFind(db As dataBaseChunk) As List(Of Integer)
        If IsNothing(db) OrElse IsNothing(db.lines) OrElse db.lines.Count = 0 Then Return New List(Of Integer)
        Return FindMatchingCities(db, txtSearch.Text, MAXPLACES + 1)
    End Function

    Private Sub PlacesFill()
        Dim found As Integer = 0
        Dim lvi As ListViewItem

        lvPlaces.BeginUpdate()
        lvPlaces.Items.Clear()
        If Len(Trim(txtSearch.Text)) > 0 Then
            For Each source As dataBaseChunk In {If(chkMainDictionary.Checked, mainDataBase, Nothing), If(chkUserDictionary.Checked, userDataBase, Nothing)}
                For Each index As Integer In PlacesFind(source)
                    found += 1
                    If found > MAXPLACES Then Exit For
                    Dim row As List(Of String) = source.lines(index)
                    lvi = lvPlaces.Items.Add(row(5))
                    lvi.SubItems.AddRange({ZipCodeEllipsis(row(6)), row(8), row(9), row(10), If(source Is userDataBase, apiMessages_128, apiMessages_126)})
                    lvi.Tag = New KeyValuePair(Of dataBaseChunk, Integer)(source, index)
                Next
            Next
        End If
        lvPlaces.EndUpdate()
        Select Case found
            Case 0 : lblStatus.Text = apiMessages_135
            Case 1 : lblStatus.Text = apiMessages_136
            Case Is > MAXPLACES : lblStatus.Text = MAXPLACES & apiMessages_134
            Case Else : lblStatus.Text = found & apiMessages_137
        End Select
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click, chkMainDictionary.CheckedChanged, chkUserDictionary.CheckedChanged
        PlacesFill()
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then PlacesFill()
    End Sub

    ''' <summary>The selected place is shown below, keeping the subdivision the user typed.</summary>
    Private Sub lvPlaces_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvPlaces.SelectedIndexChanged
        If lvPlaces.SelectedItems.Count = 0 Then Exit Sub
        Dim place As KeyValuePair(Of dataBaseChunk, Integer) = lvPlaces.SelectedItems(0).Tag
        usrPlaceEdit.unserialize(CityFromDBSerialize(place.Key, usrPlaceEdit.txtNewSubdivision.Text, place.Value))
    End Sub

    Private Sub btnChoose_Click(sender As Object, e As EventArgs) Handles btnChoose.Click, lvPlaces.DoubleClick
        If lvPlaces.SelectedItems.Count = 0 Then Exit Sub
        Dim place As KeyValuePair(Of dataBaseChunk, Integer) = lvPlaces.SelectedItems(0).Tag
        serializedPlace = CityFromDBSerialize(place.Key, usrPlaceEdit.txtNewSubdivision.Text, place.Value)
        subdivisionChanged = Len(usrPlaceEdit.txtNewSubdivision.Text) > 0
        Hide()
    End Sub

    ''' <summary>
    ''' The place typed below (a town at least) joins the user's places, saved at once
    ''' (usrCities.chp), and is chosen.
    ''' </summary>
    Private Sub btnNewPlace_Click(sender As Object, e As EventArgs) Handles btnNewPlace.Click
        Dim fields() As String
        Dim index As Integer

        If Not usrPlaceEdit.dataIsValid Then Exit Sub
        With usrPlaceEdit
            ' The 16 fields of CityFromDBSerialize: town, subdivision, zip code, departement,
            ' region, country, then the codes and coordinates a new place does not have.
            fields = {.txtNewTown.Text, .txtNewSubdivision.Text, .txtNewZipCode.Text, .txtNewDepartement.Text, .txtNewRegion.Text, .txtNewCountry.Text,
                      "", "", "", "", "", "", "", "", "", ""}
        End With
        serializedPlace = String.Join(Chr(8), fields) & Chr(8)
        CitySerializedToDB(userDataBase, serializedPlace, -1)
        index = userDataBase.lines.Count - 1
        ' The search key of the place, which CitySerializedToDB leaves empty.
        userDataBase.SetCell(index, 14, CityNameNormalize(usrPlaceEdit.txtNewTown.Text))
        If Len(userDataBase.fileName) = 0 Then userDataBase.fileName = userCitiesDBFile
        userDataBase.updateToDisk()
        If IsNothing(modDatabase.userCities) Then modDatabase.userCities = userDataBase
        subdivisionChanged = Len(usrPlaceEdit.txtNewSubdivision.Text) > 0
        Hide()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        serializedPlace = ""
        subdivisionChanged = False
        Hide()
    End Sub
End Class
