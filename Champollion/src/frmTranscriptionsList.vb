''' <summary>
''' Choix d'une transcription parmi celles que les repères d'une image lient (frmMain.MediaFiles.vb,
''' advancedMediaList_LoadText) : ListClear, ListAdd, ShowDialog, puis answer et selectedFile.
''' </summary>
Public Class frmTranscriptionsList

    ''' <summary>Yes: open selectedFile. Cancel: the user closed the list without choosing.</summary>
    Public answer As DialogResult = DialogResult.Cancel
    Public selectedFile As String = ""

    Public Sub ListClear()
        lstTranscriptions.Items.Clear()
        selectedFile = ""
    End Sub

    ''' <summary>
    ''' Adds the files to the list, the first one selected. Empty entries are skipped: the caller's
    ''' array has one slot more than it has files.
    ''' </summary>
    Public Sub ListAdd(files() As String)
        For Each thisFile As String In files
            If Not String.IsNullOrEmpty(thisFile) Then lstTranscriptions.Items.Add(thisFile)
        Next
        If lstTranscriptions.SelectedIndex < 0 And lstTranscriptions.Items.Count > 0 Then lstTranscriptions.SelectedIndex = 0
    End Sub

    Private Sub frmTranscriptionsList_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            answer = DialogResult.Cancel
            SetLanguage()
        End If
    End Sub

    Private Sub SetLanguage()
        Text = apiMessages_1367 ' Liste de transcriptions disponibles
        If lstTranscriptions.Items.Count = 1 Then
            lblTranscriptionCount.Text = apiMessages_1370
        Else
            lblTranscriptionCount.Text = apiMessages_1368 & " " & lstTranscriptions.Items.Count & apiMessages_1369
        End If
        lblChooseHelp.Text = apiMessages_1364 & apiMessages_1365
        btnLoad.Text = apiMessages_1365 ' Charger
        btnCancel.Text = apiMessages_80 ' Annuler
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click, lstTranscriptions.DoubleClick
        If lstTranscriptions.SelectedIndex < 0 Then Exit Sub
        selectedFile = lstTranscriptions.SelectedItem
        answer = DialogResult.Yes
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        answer = DialogResult.Cancel
        Close()
    End Sub

End Class
