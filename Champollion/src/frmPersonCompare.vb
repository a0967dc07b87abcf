''' <summary>
''' Two persons (authorInformations) side by side, field by field. A ticked field takes the
''' second person's value; "Merge both" gives result, the first person with those values.
''' </summary>
Partial Public Class frmPersonCompare
    Inherits System.Windows.Forms.Form

    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    Public result As modMain.authorInformations

    Private firstPerson As modMain.authorInformations
    Private secondPerson As modMain.authorInformations

    Public Sub SetPersons(first As modMain.authorInformations, second As modMain.authorInformations)
        ' The fields in the order of authorInformations: identity, personal then professional details.
        Dim labels() As String = {apiMessages_2259, apiMessages_2258, apiMessages_1155, apiMessages_1156,
            apiMessages_1157, apiMessages_1158, apiMessages_1159, apiMessages_1160, apiMessages_1161, apiMessages_1162, apiMessages_1163, apiMessages_1164,
            apiMessages_1165, apiMessages_2273,
            apiMessages_1167, apiMessages_1168, apiMessages_1169, apiMessages_1170, apiMessages_1171, apiMessages_1172, apiMessages_1173, apiMessages_1174}

        firstPerson = first
        secondPerson = second
        answer = MsgBoxResult.Cancel
        SetLanguage()
        lvFields.Items.Clear()
        For i As Integer = 0 To modMain.authorInformations.FIELDCOUNT - 1
            Dim lvi As ListViewItem = lvFields.Items.Add(Trim(labels(i)).TrimEnd(":"c, " "c))
            lvi.SubItems.Add(first.fields(i))
            lvi.SubItems.Add(second.fields(i))
            ' Where only the second person knows the field, the merge takes it.
            lvi.Checked = Len(first.fields(i)) = 0 And Len(second.fields(i)) > 0
        Next
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_1154
        clnField.Text = apiMessages_1147
        clnFirst.Text = apiMessages_1148
        clnSecond.Text = apiMessages_1149
        btnMerge.Text = apiMessages_1153
        btnClose.Text = apiMessages_1150
    End Sub

    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click
        If MsgBox(apiMessages_1175, MsgBoxStyle.Question + MsgBoxStyle.YesNo, apiMessages_1177) <> MsgBoxResult.Yes Then Exit Sub
        result = New modMain.authorInformations
        For i As Integer = 0 To modMain.authorInformations.FIELDCOUNT - 1
            result.fields(i) = If(lvFields.Items(i).Checked, secondPerson.fields(i), firstPerson.fields(i))
        Next
        answer = MsgBoxResult.Ok
        Hide()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        answer = MsgBoxResult.Cancel
        Hide()
    End Sub
End Class
