''' <summary>
''' Search and replace in a rich text box of another window (SetLocalRtf), shown modeless.
''' Replacing keeps the formatting of the text around each match; the outcome is written in
''' the window's status line, not in a message box, so the user's typing is not interrupted.
''' </summary>
Partial Public Class frmTextSearch
    Inherits System.Windows.Forms.Form

    Private localRtf As RichTextBox
    ' Bounds of the selection searched when "Search in the selection" is checked.
    Private scopeStart As Integer
    Private scopeEnd As Integer
    ' True until the first search in a new scope, which starts at its beginning.
    Private restartAtScope As Boolean

    ''' <summary>Box the search works on. A short selection in it becomes the text to search.</summary>
    Public Sub SetLocalRtf(targetBox As RichTextBox)
        localRtf = targetBox
        chkInSelection.Checked = False
        lblStatus.Text = ""
        If targetBox.SelectionLength > 0 And targetBox.SelectionLength < 64 And InStr(targetBox.SelectedText, vbLf) = 0 Then
            txtSearch.Text = targetBox.SelectedText
        End If
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_1360
        lblSearch.Text = apiMessages_1350
        lblReplace.Text = apiMessages_1354
        chkCaseSensitive.Text = apiMessages_1073
        chkFullWord.Text = apiMessages_1351
        chkInSelection.Text = apiMessages_1352
        btnSearch.Text = apiMessages_1350
        btnReplace.Text = apiMessages_1356
        btnReplaceAll.Text = apiMessages_1355
        btnClose.Text = apiMessages_527
    End Sub

    Private Function ScopeLimit() As Integer
        If chkInSelection.Checked Then Return scopeEnd
        Return localRtf.TextLength
    End Function

    ''' <summary>
    ''' Position of the next match at or after fromPos that ends before the scope's end, -1 if
    ''' none. A full word match has no letter or digit just before or after it.
    ''' </summary>
    Private Function FindFrom(fromPos As Integer) As Integer
        Dim text As String = localRtf.Text
        Dim wanted As String = txtSearch.Text
        Dim comparison As StringComparison = If(chkCaseSensitive.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim pos As Integer

        If wanted.Length = 0 Then Return -1
        pos = If(fromPos < text.Length, text.IndexOf(wanted, fromPos, comparison), -1)
        While pos > -1
            If pos + wanted.Length > ScopeLimit() Then Return -1
            If Not chkFullWord.Checked Then Return pos
            If (pos = 0 OrElse Not Char.IsLetterOrDigit(text(pos - 1))) AndAlso
               (pos + wanted.Length = text.Length OrElse Not Char.IsLetterOrDigit(text(pos + wanted.Length))) Then Return pos
            pos = If(pos + 1 < text.Length, text.IndexOf(wanted, pos + 1, comparison), -1)
        End While
        Return -1
    End Function

    ''' <summary>Selects the next match after the current selection; at the end, the next search starts over.</summary>
    Private Function FindNext() As Boolean
        Dim fromPos As Integer = localRtf.SelectionStart + localRtf.SelectionLength
        If chkInSelection.Checked And (restartAtScope Or fromPos < scopeStart) Then fromPos = scopeStart
        restartAtScope = False
        Dim pos As Integer = FindFrom(fromPos)
        If pos < 0 Then
            lblStatus.Text = apiMessages_1357 & " " & txtSearch.Text
            localRtf.Select(0, 0)
            restartAtScope = True
            Return False
        End If
        lblStatus.Text = ""
        localRtf.Select(pos, txtSearch.Text.Length)
        localRtf.ScrollToCaret()
        Return True
    End Function

    Private Function SelectionIsMatch() As Boolean
        Return localRtf.SelectionLength = txtSearch.Text.Length AndAlso
            FindFrom(localRtf.SelectionStart) = localRtf.SelectionStart
    End Function

    ''' <summary>The replacement takes the font, colour and highlight of the text it replaces.</summary>
    Private Sub ReplaceSelection()
        Dim start As Integer = localRtf.SelectionStart
        Dim matchFont As Font = localRtf.SelectionFont
        Dim matchColor As Color = localRtf.SelectionColor
        ' The transcription's own highlight, which works under Mono too (RichTextBoxExtended)
        Dim matchBack As Color = If(TypeOf localRtf Is RichTextBoxExtended, DirectCast(localRtf, RichTextBoxExtended).SelectionBackColor, localRtf.SelectionBackColor)
        localRtf.SelectedText = txtReplace.Text
        localRtf.Select(start, txtReplace.Text.Length)
        If Not IsNothing(matchFont) Then localRtf.SelectionFont = matchFont
        localRtf.SelectionColor = matchColor
        RtfBackgroundSet(localRtf, matchBack)
        localRtf.Select(start + txtReplace.Text.Length, 0)
        scopeEnd += txtReplace.Text.Length - txtSearch.Text.Length
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If IsNothing(localRtf) Then Exit Sub
        FindNext()
    End Sub

    Private Sub btnReplace_Click(sender As Object, e As EventArgs) Handles btnReplace.Click
        If IsNothing(localRtf) Then Exit Sub
        ' The first click finds the match; the next one replaces it and goes on to the following.
        If SelectionIsMatch() Then ReplaceSelection()
        FindNext()
    End Sub

    Private Sub btnReplaceAll_Click(sender As Object, e As EventArgs) Handles btnReplaceAll.Click
        Dim matches As New List(Of Integer)
        Dim pos As Integer

        If IsNothing(localRtf) Then Exit Sub
        pos = FindFrom(If(chkInSelection.Checked, scopeStart, 0))
        While pos > -1
            matches.Add(pos)
            pos = FindFrom(pos + txtSearch.Text.Length)
        End While
        ' From the last match back, so the positions still to replace do not move.
        For i As Integer = matches.Count - 1 To 0 Step -1
            localRtf.Select(matches(i), txtSearch.Text.Length)
            ReplaceSelection()
        Next
        Select Case matches.Count
            Case 0 : lblStatus.Text = apiMessages_1357 & " " & txtSearch.Text
            Case 1 : lblStatus.Text = apiMessages_1361
            Case Else : lblStatus.Text = matches.Count & apiMessages_1362
        End Select
    End Sub

    Private Sub chkInSelection_CheckedChanged(sender As Object, e As EventArgs) Handles chkInSelection.CheckedChanged
        If IsNothing(localRtf) Then Exit Sub
        scopeStart = localRtf.SelectionStart
        scopeEnd = localRtf.SelectionStart + localRtf.SelectionLength
        restartAtScope = True
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub

    Private Sub frmTextSearch_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then SetLanguage()
    End Sub

    ''' <summary>Closing only hides the window, which its callers show again with another box.</summary>
    Private Sub frmTextSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
