Imports System.IO

''' <summary>
''' Search of the transcriptions (RTF and/or TXT files) of a folder, and of its sub-folders,
''' whose text holds the text asked for.
''' </summary>
Partial Public Class frmAdvancedTextSearch
    Inherits System.Windows.Forms.Form

    Private Sub SetLanguage()
        Me.Text = apiMessages_70
        lblFolder.Text = apiMessages_1297
        chkSubDirectories.Text = Trim(apiMessages_1305)
        lblText.Text = apiMessages_42
        chkCaseSensitive.Text = apiMessages_11
        btnStart.Text = apiMessages_67
        clnFileName.Text = apiMessages_1287
        clnFolder.Text = apiMessages_1283
        clnDate.Text = apiMessages_1285
        btnClose.Text = apiMessages_527
        ' Clearing the items also clears the selection, so the chosen file type is kept and then
        ' restored; Math.Max turns -1 (nothing selected yet) into 0.
        Dim fileType As Integer = Math.Max(0, cmbFileType.SelectedIndex)
        cmbFileType.Items.Clear()
        cmbFileType.Items.AddRange({apiMessages_1304, apiMessages_1301, apiMessages_1303})
        cmbFileType.SelectedIndex = fileType
    End Sub

    Private Sub frmAdvancedTextSearch_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Captions are set again each time the form is shown, so they follow the language in use
        ' at that moment.
        If Me.Visible Then SetLanguage()
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        If dlgFolders.ShowDialog() = DialogResult.OK Then txtFolder.Text = dlgFolders.SelectedPath
    End Sub

    ''' <summary>Text of a transcription: an RTF file is read as rich text, any other as plain text.</summary>
    Private Shared Function FileText(fileName As String) As String
        ' The extension is compared in lower case, so ".RTF" is also read as rich text.
        If Path.GetExtension(fileName).ToLowerInvariant <> ".rtf" Then Return File.ReadAllText(fileName)
        ' Loading the file into a RichTextBox and reading its Text drops the RTF control words, so
        ' only the visible text is searched.
        Using reader As New RichTextBox
            reader.LoadFile(fileName, RichTextBoxStreamType.RichText)
            Return reader.Text
        End Using
    End Function

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Dim patterns As New List(Of String)
        Dim comparison As StringComparison = If(chkCaseSensitive.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim depth As SearchOption = If(chkSubDirectories.Checked, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)

        lvResults.Items.Clear()
        If Not Directory.Exists(txtFolder.Text) Then Exit Sub
        ' Index 0 searches both types, 1 only RTF and 2 only TXT; the RTF files are listed before
        ' the TXT files.
        If cmbFileType.SelectedIndex <> 2 Then patterns.Add("*.rtf")
        If cmbFileType.SelectedIndex <> 1 Then patterns.Add("*.txt")
        Cursor = Cursors.WaitCursor
        For Each pattern As String In patterns
            For Each fileName As String In Directory.GetFiles(txtFolder.Text, pattern, depth)
                Try
                    ' An empty search text is found at index 0 of any text, so every readable file
                    ' is listed.
                    If FileText(fileName).IndexOf(txtText.Text, comparison) < 0 Then Continue For
                Catch ex As Exception
                    ' A file that cannot be read or loaded is left out of the results.
                    Continue For
                End Try
                Dim lvi As ListViewItem = lvResults.Items.Add(Path.GetFileName(fileName))
                lvi.SubItems.Add(Path.GetDirectoryName(fileName))
                lvi.SubItems.Add(File.GetLastWriteTime(fileName).ToString("g"))
                ' The Tag holds the full path of the file.
                lvi.Tag = fileName
            Next
        Next
        Cursor = Cursors.Default
        ' For example, with 5 files found, the status is message 1347, then "5", then message
        ' 1348.
        Select Case lvResults.Items.Count
            Case 0 : lblStatus.Text = apiMessages_1345
            Case 1 : lblStatus.Text = apiMessages_1346
            Case Else : lblStatus.Text = apiMessages_1347 & lvResults.Items.Count & apiMessages_1348
        End Select
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The form is only hidden, so its last results remain when it is shown again.
        Hide()
    End Sub
End Class
