Imports System.Data.OleDb

''' <summary>
''' List of dictionary entries (rows of dbLanguages, as frmLanguagesDictionnary reads them).
''' Mode 1: pick one (the parent family of an entry); chosenIndex is its ID. Mode 2: the
''' history, former and deleted versions, which the user restores or deletes for good.
''' </summary>
Partial Public Class frmLanguagePick
    Inherits System.Windows.Forms.Form

    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    ''' <summary>ID of the chosen entry (column 0).</summary>
    Public chosenIndex As String = ""

    Private mode As Integer = 1
    Private dbConnection As OleDbConnection
    Private entries As New List(Of List(Of String))
    ' Names of the language codes, in the same order (for the family column).
    Private languagesNames As List(Of String)
    Private codesIndex As List(Of String)

    ''' <summary>1: choose an entry. 2: history of the connection's entries, restore or delete.</summary>
    Public Sub SetMode(newMode As Integer, connection As OleDbConnection)
        mode = newMode
        dbConnection = connection
        lvEntries.CheckBoxes = (mode = 2)
        lvEntries.MultiSelect = (mode = 2)
        btnChoose.Visible = (mode = 1)
        btnRestore.Visible = (mode = 2)
        btnDelete.Visible = (mode = 2)
        SetLanguage()
    End Sub

    ''' <summary>The rows to list (14 fields each), and the names of the language codes.</summary>
    Public Sub SetData(rows As List(Of List(Of String)), names As List(Of String), codes As List(Of String))
        entries = rows
        languagesNames = names
        codesIndex = codes
        ListFill()
    End Sub

    Private Sub SetLanguage()
        Me.Text = If(mode = 2, apiMessages_1992, apiMessages_1994)
        lblSearch.Text = apiMessages_443
        clnName.Text = apiMessages_154
        clnCode.Text = apiMessages_1947
        clnFamily.Text = apiMessages_1950
        clnVersion.Text = apiMessages_195
        clnDate.Text = apiMessages_1055
        btnRestore.Text = apiMessages_2027
        btnDelete.Text = apiMessages_2028
        btnChoose.Text = apiMessages_1490
        btnCancel.Text = If(mode = 2, apiMessages_527, apiMessages_80)
    End Sub

    ''' <summary>Lists the entries whose name or code holds the searched text.</summary>
    Private Sub ListFill()
        Dim lvi As ListViewItem
        Dim familyIndex As Integer

        lvEntries.BeginUpdate()
        lvEntries.Items.Clear()
        For Each row As List(Of String) In entries
            If InStr(1, row(1), txtSearch.Text, CompareMethod.Text) = 0 And InStr(1, row(5), txtSearch.Text, CompareMethod.Text) = 0 Then Continue For
            lvi = lvEntries.Items.Add(CapitalizeFirstLetter(DBFieldFormat(row(1), ", "), True))
            lvi.Tag = row
            lvi.SubItems.Add(row(5))
            familyIndex = If(IsNothing(codesIndex), -1, codesIndex.IndexOf(row(7)))
            lvi.SubItems.Add(If(familyIndex > -1, CapitalizeFirstLetter(DBFieldFormat(languagesNames(familyIndex), ", "), True), row(7)))
            lvi.SubItems.Add(If(row(11) = "-1", apiMessages_2022, row(11)))
            lvi.SubItems.Add(If(Len(row(8)) > 0, DateTimeUnserialize(row(8)).ToString("g"), ""))
        Next
        lvEntries.EndUpdate()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        ListFill()
    End Sub

    Private Sub btnChoose_Click(sender As Object, e As EventArgs) Handles btnChoose.Click
        If lvEntries.SelectedItems.Count = 0 Then
            MsgBox(apiMessages_2023, MsgBoxStyle.Information, apiMessages_1994)
            Exit Sub
        End If
        chosenIndex = CType(lvEntries.SelectedItems(0).Tag, List(Of String)).Item(0)
        answer = MsgBoxResult.Ok
        Hide()
    End Sub

    Private Sub lvEntries_DoubleClick(sender As Object, e As EventArgs) Handles lvEntries.DoubleClick
        If mode = 1 Then btnChoose_Click(sender, e)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Hide()
    End Sub

    ''' <summary>History entries ticked (or, without any, selected).</summary>
    Private Function MarkedItems() As List(Of ListViewItem)
        Dim marked As List(Of ListViewItem) = lvEntries.CheckedItems.Cast(Of ListViewItem).ToList
        If marked.Count = 0 Then marked = lvEntries.SelectedItems.Cast(Of ListViewItem).ToList
        If marked.Count = 0 Then MsgBox(apiMessages_2024, MsgBoxStyle.Information, apiMessages_2020)
        Return marked
    End Function

    ''' <summary>Runs the statement once for each marked entry, its ID as parameter, then drops it from the list.</summary>
    Private Sub MarkedEntriesUpdate(marked As List(Of ListViewItem), statement As String)
        If dbConnection.State <> ConnectionState.Open Then dbConnection.Open()
        For Each lvi As ListViewItem In marked
            Dim row As List(Of String) = lvi.Tag
            Dim dbCommand As New OleDbCommand()
            dbCommand.Connection = dbConnection
            dbCommand.CommandType = CommandType.Text
            dbCommand.CommandText = statement
            dbCommand.Parameters.AddWithValue("@ID", CInt(row(0)))
            dbCommand.ExecuteNonQuery()
            entries.Remove(row)
        Next
        answer = MsgBoxResult.Ok
        ListFill()
    End Sub

    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        Dim marked As List(Of ListViewItem) = MarkedItems()
        If marked.Count = 0 Then Exit Sub
        If MsgBox(apiMessages_2000, MsgBoxStyle.Question + MsgBoxStyle.YesNo, apiMessages_2001) <> MsgBoxResult.Yes Then Exit Sub
        MarkedEntriesUpdate(marked, "UPDATE dbLanguages SET languageEntryVersion=0 WHERE ID=?")
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim marked As List(Of ListViewItem) = MarkedItems()
        If marked.Count = 0 Then Exit Sub
        If MsgBox(apiMessages_2002, MsgBoxStyle.Critical + MsgBoxStyle.YesNo, apiMessages_2003) <> MsgBoxResult.Yes Then Exit Sub
        MarkedEntriesUpdate(marked, "DELETE FROM dbLanguages WHERE ID=?")
    End Sub
End Class
