''' <summary>
''' Merge of two dictionary entries: for each field the user keeps the value of one entry or of
''' the other. result is the first entry (its ID is the row the caller updates) with the values
''' chosen; the upper-case name follows the name, the private flag follows the notes.
''' </summary>
Partial Public Class frmLanguageCompare
    Inherits System.Windows.Forms.Form

    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    Public result As List(Of String)

    Private firstEntry As List(Of String)
    Private secondEntry As List(Of String)

    ''' <summary>The two rows (14 fields, as dbLanguages is read) and the names of the language codes.</summary>
    Public Sub SetEntries(first As List(Of String), second As List(Of String), codes As List(Of String), names As List(Of String))
        firstEntry = New List(Of String)(first)
        secondEntry = New List(Of String)(second)
        SetLanguage()
        rdName1.Text = CapitalizeFirstLetter(DBFieldFormat(first(1), ", "), True)
        rdName2.Text = CapitalizeFirstLetter(DBFieldFormat(second(1), ", "), True)
        rdCode1.Text = first(5)
        rdCode2.Text = second(5)
        rdFamily1.Text = FamilyName(first(7), codes, names)
        rdFamily2.Text = FamilyName(second(7), codes, names)
        rdLife1.Text = TagText(first(9))
        rdLife2.Text = TagText(second(9))
        rdExtent1.Text = TagText(first(10))
        rdExtent2.Text = TagText(second(10))
        NotesShow(rtbNotes1, first(3))
        NotesShow(rtbNotes2, second(3))
        lblFirst.Text = rdName1.Text
        lblSecond.Text = rdName2.Text
        For Each rd As RadioButton In {rdName1, rdCode1, rdFamily1, rdLife1, rdExtent1, rdNotes1}
            rd.Checked = True
        Next
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_2007
        lblName.Text = apiMessages_154
        lblCode.Text = apiMessages_1947
        lblFamily.Text = apiMessages_1950
        lblLife.Text = apiMessages_2029
        lblExtent.Text = apiMessages_2030
        lblNotes.Text = apiMessages_1156
        btnMerge.Text = apiMessages_2005
        btnCancel.Text = apiMessages_2004
    End Sub

    Private Shared Function FamilyName(code As String, codes As List(Of String), names As List(Of String)) As String
        Dim i As Integer = If(IsNothing(codes), -1, codes.IndexOf(code))
        If i < 0 Then Return code
        Return CapitalizeFirstLetter(DBFieldFormat(names(i), ", "), True)
    End Function

    ''' <summary>The texts of the life and extent tags, as the dictionary's lists show them.</summary>
    Private Shared Function TagText(tag As String) As String
        Select Case tag
            Case "lif" : Return apiMessages_1968
            Case "anc" : Return apiMessages_1969
            Case "his" : Return apiMessages_1970
            Case "ext" : Return apiMessages_1971
            Case "ind" : Return apiMessages_1964
            Case "mac" : Return apiMessages_1965
            Case "grp" : Return apiMessages_1966
            Case "art" : Return apiMessages_1967
            Case Else : Return "?"
        End Select
    End Function

    ''' <summary>Notes are RTF or plain text, as the dictionary stores them.</summary>
    Private Shared Sub NotesShow(box As RichTextBox, notes As String)
        If notes.StartsWith("{\rtf") Then box.Rtf = notes Else box.Text = notes
    End Sub

    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click
        result = New List(Of String)(firstEntry)
        If rdName2.Checked Then
            result(1) = secondEntry(1)
            result(6) = secondEntry(6)
        End If
        If rdCode2.Checked Then result(5) = secondEntry(5)
        If rdFamily2.Checked Then result(7) = secondEntry(7)
        If rdLife2.Checked Then result(9) = secondEntry(9)
        If rdExtent2.Checked Then result(10) = secondEntry(10)
        If rdNotes2.Checked Then
            result(3) = secondEntry(3)
            result(4) = secondEntry(4)
        End If
        answer = MsgBoxResult.Ok
        Hide()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        answer = MsgBoxResult.Cancel
        Hide()
    End Sub
End Class
