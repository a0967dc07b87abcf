''' <summary>
''' A message box for long messages (lists of files, import reports): the text scrolls inside a
''' window that can be enlarged, with the buttons in the interface language.
''' </summary>
Public Class ExtendedMessageBox

    ''' <summary>Asks as MessageBox.Show does and gives the button chosen.</summary>
    Public Overloads Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Using box As New ExtendedMessageBox()
            box.Text = caption
            box.txtMessage.Text = text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            box.txtMessage.BackColor = box.BackColor
            box.pctIcon.Image = IconOf(icon)
            box.pctIcon.Visible = box.pctIcon.Image IsNot Nothing
            box.AddButtons(buttons)
            ' The box grows with the text, up to 30 lines; longer texts scroll.
            Dim lines As Integer = Math.Min(30, box.txtMessage.Lines.Length + 1)
            box.ClientSize = New Size(box.ClientSize.Width, Math.Max(box.ClientSize.Height, lines * box.txtMessage.Font.Height + 70))
            Return box.ShowDialog()
        End Using
    End Function

    Private Shared Function IconOf(icon As MessageBoxIcon) As Image
        Select Case icon
            Case MessageBoxIcon.Question : Return SystemIcons.Question.ToBitmap()
            Case MessageBoxIcon.Warning : Return SystemIcons.Warning.ToBitmap()
            Case MessageBoxIcon.Error : Return SystemIcons.Error.ToBitmap()
            Case MessageBoxIcon.Information : Return SystemIcons.Information.ToBitmap()
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>The buttons right to left; the first added is the default (Enter), Cancel or No answers Escape.</summary>
    Private Sub AddButtons(buttons As MessageBoxButtons)
        Dim answers As New List(Of DialogResult)
        Select Case buttons
            Case MessageBoxButtons.OKCancel : answers.AddRange({DialogResult.Cancel, DialogResult.OK})
            Case MessageBoxButtons.YesNo : answers.AddRange({DialogResult.No, DialogResult.Yes})
            Case MessageBoxButtons.YesNoCancel : answers.AddRange({DialogResult.Cancel, DialogResult.No, DialogResult.Yes})
            Case MessageBoxButtons.RetryCancel : answers.AddRange({DialogResult.Cancel, DialogResult.Retry})
            Case MessageBoxButtons.AbortRetryIgnore : answers.AddRange({DialogResult.Ignore, DialogResult.Retry, DialogResult.Abort})
            Case Else : answers.Add(DialogResult.OK)
        End Select
        For Each answer As DialogResult In answers
            Dim btn As New Button With {.DialogResult = answer, .Text = ButtonText(answer), .AutoSize = True, .MinimumSize = New Size(75, 23)}
            pnlButtons.Controls.Add(btn)
            If answer = DialogResult.Cancel OrElse (answer = DialogResult.No AndAlso buttons = MessageBoxButtons.YesNo) Then CancelButton = btn
            AcceptButton = btn
        Next
    End Sub

    Private Shared Function ButtonText(answer As DialogResult) As String
        Dim label As String = ""
        Select Case answer
            Case DialogResult.Yes : label = apiMessages_467
            Case DialogResult.No : label = apiMessages_468
            Case DialogResult.Cancel : label = apiMessages_80
            Case DialogResult.OK : label = apiMessages_107
        End Select
        ' Before any language is set, the button keeps its English name.
        Return If(String.IsNullOrEmpty(label), answer.ToString(), label)
    End Function

End Class
