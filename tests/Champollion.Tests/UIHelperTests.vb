Imports Champollion

Public Class UIHelperTests

    <UIFact>
    Public Sub StyleToggleBoldsTheSelectionAndKeepsEachRunsFont()
        ' The two fonts differ in family, size and style, so each later check can tell which run a
        ' character came from.
        Using rtb As New RichTextBox()
            rtb.Text = "Hello brave world"
            rtb.Select(0, 6)
            rtb.SelectionFont = New Font(FontFamily.GenericSerif, 12, FontStyle.Italic)
            rtb.Select(6, 11)
            rtb.SelectionFont = New Font(FontFamily.GenericMonospace, 9, FontStyle.Regular)
            ' "lo brave" spans both fonts.
            rtb.Select(3, 8)
            RtfSelectionStyleToggle(rtb, FontStyle.Bold)
            ' The toggle is expected to leave the caller's selection where it was.
            Assert.Equal(3, rtb.SelectionStart)
            Assert.Equal(8, rtb.SelectionLength)
            ' Index 3 lies in the first run: bold is added to italic, and the 12-point size stays.
            rtb.Select(3, 1)
            Assert.Equal(FontStyle.Italic Or FontStyle.Bold, rtb.SelectionFont.Style)
            Assert.Equal(12.0F, rtb.SelectionFont.SizeInPoints)
            ' Index 8 lies in the second run, which keeps its monospace family.
            rtb.Select(8, 1)
            Assert.Equal(FontStyle.Bold, rtb.SelectionFont.Style)
            Assert.Equal(FontFamily.GenericMonospace.Name, rtb.SelectionFont.Name)
            ' Outside the selection nothing moved.
            rtb.Select(2, 1)
            Assert.Equal(FontStyle.Italic, rtb.SelectionFont.Style)
            ' Index 11 is the space after "brave", the first character past the selection.
            rtb.Select(11, 1)
            Assert.Equal(FontStyle.Regular, rtb.SelectionFont.Style)
            ' All of it bold now: a second toggle takes bold off and leaves italic.
            rtb.Select(3, 8)
            RtfSelectionStyleToggle(rtb, FontStyle.Bold)
            rtb.Select(3, 1)
            Assert.Equal(FontStyle.Italic, rtb.SelectionFont.Style)
            rtb.Select(8, 1)
            Assert.Equal(FontStyle.Regular, rtb.SelectionFont.Style)
        End Using
    End Sub

    <UIFact>
    Public Sub FormSettingsPutAWindowBackWhereItWas()
        Using thisForm As New Form()
            ' A name unique to each run keeps saved settings from an earlier run from leaking in.
            thisForm.Name = "uiTest" & Guid.NewGuid().ToString("N")
            ' Manual start position makes the form keep the given bounds when shown.
            thisForm.StartPosition = FormStartPosition.Manual
            thisForm.Bounds = New Rectangle(120, 90, 420, 300)
            thisForm.Show()
            FormSaveSettings(thisForm, False)
            ' Moving the window after saving means the test passes only if loading restores it.
            thisForm.Bounds = New Rectangle(10, 10, 200, 150)
            FormLoadSettings(thisForm)
            Assert.Equal(New Rectangle(120, 90, 420, 300), thisForm.Bounds)
        End Using
    End Sub

    <UIFact>
    Public Sub ColumnsComeBackInPercentOfTheListAndInTheirOrder()
        Dim key As String = "uiTestCols" & Guid.NewGuid().ToString("N")
        Using list As New ListView With {.View = View.Details, .Size = New Size(404, 100)}
            list.Columns.Add("a") : list.Columns.Add("b") : list.Columns.Add("c")
            ' Percent widths are taken of the client width, so expected values derive from it.
            Dim total As Integer = list.ClientSize.Width
            ' Never saved: the default widths, in percent of the list.
            LoadColumns(list, key, {50, 25, 25})
            Assert.Equal(total \ 2, list.Columns(0).Width)
            list.Columns(0).Width = total \ 10
            list.Columns(2).DisplayIndex = 0
            SaveColumns(list, key)
            ' Disturbing width and order after saving makes the reload prove it restores both.
            list.Columns(0).Width = 5
            list.Columns(0).DisplayIndex = 0
            LoadColumns(list, key, {50, 25, 25})
            Assert.Equal(total \ 10, list.Columns(0).Width)
            ' Moving column 2 to the front shifted the others: a is 1, b is 2, c is 0.
            Assert.Equal({1, 2, 0}, list.Columns.Cast(Of ColumnHeader).Select(Function(c) c.DisplayIndex).ToArray())
        End Using
    End Sub

End Class
