''' <summary>
''' A custom page (section) break of the transcription: its text ("Folio 12"), where the text
''' stands on the break's line, a short or a long line, and its colour. InsertBreak writes the
''' break as a paragraph of its own at the caret of a text box.
''' </summary>
Partial Public Class frmPageBreakSetup
    Inherits System.Windows.Forms.Form

    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    Public textColor As Color = Color.Black
    ''' <summary>The user asked for this format on every break of the text.</summary>
    Public applyToAll As Boolean = False

    ' Rule characters on each side of a short break; a long one fills BREAKLONG characters.
    Private Const BREAKSHORT As Integer = 6
    Private Const BREAKLONG As Integer = 60

    ''' <summary>Presets the break's text; an empty one gives the default "&lt;Section break&gt;".</summary>
    Public Sub SetPageBreak(breakText As String)
        SetLanguage()
        txtBreakText.Text = If(Len(breakText) = 0, apiMessages_891, breakText)
        answer = MsgBoxResult.Cancel
        PreviewUpdate()
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_1884
        lblText.Text = apiMessages_515
        grpLabelLocation.Text = apiMessages_1138
        rdLabelLeft.Text = apiMessages_1139.Trim
        rdLabelCenter.Text = apiMessages_1140
        rdLabelRight.Text = apiMessages_1141
        grpLength.Text = apiMessages_1142
        rdShort.Text = apiMessages_1143
        rdLong.Text = apiMessages_1144
        btnTextColor.Text = apiMessages_1145
        chkApplyToAll.Text = apiMessages_1909
        btnOk.Text = apiMessages_107
        btnCancel.Text = apiMessages_80
    End Sub

    ''' <summary>The break's line: "——— Folio 12 ———" centred, the rule after or before the text otherwise.</summary>
    Public Function BreakLine() As String
        Dim ruleLength As Integer = If(rdLong.Checked, Math.Max(BREAKSHORT, BREAKLONG - txtBreakText.Text.Length - 2), BREAKSHORT * 2)
        If rdLabelLeft.Checked Then Return txtBreakText.Text & " " & New String(ChrW(&H2014), ruleLength)
        If rdLabelRight.Checked Then Return New String(ChrW(&H2014), ruleLength) & " " & txtBreakText.Text
        Return New String(ChrW(&H2014), ruleLength \ 2) & " " & txtBreakText.Text & " " & New String(ChrW(&H2014), ruleLength - ruleLength \ 2)
    End Function

    ''' <summary>Writes the break at the caret of the box, as a paragraph of its own in the break's colour.</summary>
    Public Sub InsertBreak(target As RichTextBox)
        Dim start As Integer = target.SelectionStart
        Dim breakText As String = BreakLine()
        target.SelectionLength = 0
        ' After a line that goes on, the break begins a paragraph of its own (its format stays its own)
        If start > 0 AndAlso target.Text(start - 1) <> vbLf Then
            target.SelectedText = vbLf
            start += 1
        End If
        target.SelectedText = breakText & vbLf
        target.Select(start, breakText.Length)
        target.SelectionColor = textColor
        target.SelectionAlignment = If(rdLabelCenter.Checked, HorizontalAlignment.Center, HorizontalAlignment.Left)
        target.Select(start + breakText.Length + 1, 0)
    End Sub

    Private Sub PreviewUpdate()
        rtbPreview.Clear()
        InsertBreak(rtbPreview)
        pnlTextColor.BackColor = textColor
    End Sub

    Private Sub Options_Changed(sender As Object, e As EventArgs) Handles txtBreakText.TextChanged, rdLabelLeft.CheckedChanged, rdLabelCenter.CheckedChanged, rdLabelRight.CheckedChanged, rdShort.CheckedChanged, rdLong.CheckedChanged
        PreviewUpdate()
    End Sub

    Private Sub btnTextColor_Click(sender As Object, e As EventArgs) Handles btnTextColor.Click, pnlTextColor.Click
        dlgColor.Color = textColor
        If dlgColor.ShowDialog() = DialogResult.OK Then
            textColor = dlgColor.Color
            PreviewUpdate()
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        applyToAll = chkApplyToAll.Checked
        answer = MsgBoxResult.Ok
        ' Closed, not hidden: under Mono a modal window hidden leaves its owner disabled
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        answer = MsgBoxResult.Cancel
        Close()
    End Sub
End Class
