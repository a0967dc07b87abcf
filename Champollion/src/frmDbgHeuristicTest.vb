''' <summary>
''' Mise au point de la numérotation automatique des lignes : montre l'heuristique qui lie un segment
''' d'encre (colonne, ligne des tranches) à un second, et demande à la fenêtre principale la meilleure
''' suite, la précédente ou la suivante dans l'ordre des heuristiques.
''' </summary>
Partial Public Class frmDbgHeuristicTest
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' targetMode 0 asks for the best heuristic; above 0 for the one just above targetHeuristic,
    ''' below 0 for the one just under it. maxHorizontalSpan is the deviation in % (250 = 2.5 lines).
    ''' </summary>
    Public Event findBest(sliceRef As Integer, itemRef As Integer, maxSliceSpan As Integer, maxHorizontalSpan As Integer, targetMode As Integer, targetHeuristic As Single)
    Public Event selectionChanged(sliceRef As Integer, itemRef As Integer, sliceNext As Integer, itemNext As Integer)
    Public Event addNewSegment(sliceRef As Integer, itemRef As Integer, sliceNext As Integer, itemNext As Integer)

    Private lastHeuristic As Single = 0
    Private noEvent As Boolean = False

    ''' <summary>Shows the terms of a computed heuristic ("-" when one of its segments is missing).</summary>
    Public Sub ResultDispaly(heuristic As InkSegmentsHeuristic)
        lastHeuristic = heuristic.heuristic
        lblSum.Text = Format(heuristic.heuristic, "0.0000")
        If IsNothing(heuristic.refSegment) Or IsNothing(heuristic.nextSegment) Then
            lblDistanceLine.Text = "-"
            lblDistanceHorizontal.Text = "-"
            lblColumnsProximity.Text = "-"
            Exit Sub
        End If
        lblDistanceLine.Text = Format(heuristic.rawDistanceHeuristic, "0.000")
        ' Gap between the centres of the two segments, in pixels.
        lblDistanceHorizontal.Text = Format(Math.Abs((heuristic.nextSegment.start.Y + heuristic.nextSegment.height / 2) - (heuristic.refSegment.start.Y + heuristic.refSegment.height / 2)), "0.0")
        lblColumnsProximity.Text = Format(Math.Abs(heuristic.nextAddress.X - nudRefSlice.Value), "0")
    End Sub

    ''' <summary>Sets the second segment (X = slice, Y = item) without asking for it again.</summary>
    Public Sub SetNextItem(nextItem As Point)
        noEvent = True
        nudNextSlice.Value = Math.Max(nudNextSlice.Minimum, Math.Min(nudNextSlice.Maximum, nextItem.X))
        nudNextItem.Value = Math.Max(nudNextItem.Minimum, Math.Min(nudNextItem.Maximum, nextItem.Y))
        noEvent = False
    End Sub

    Private Sub FindRequest(targetMode As Integer)
        RaiseEvent findBest(CInt(nudRefSlice.Value), CInt(nudRefItem.Value), CInt(nudMaxColumns.Value), CInt(nudMaxDeviation.Value), targetMode, lastHeuristic)
    End Sub

    Private Sub btnFindBest_Click(sender As Object, e As EventArgs) Handles btnFindBest.Click
        FindRequest(0)
    End Sub

    ' The best heuristic comes first: the previous one is the next higher, the following one the next lower.
    Private Sub btnPreviousHeuristic_Click(sender As Object, e As EventArgs) Handles btnPreviousHeuristic.Click
        FindRequest(1)
    End Sub

    Private Sub btnNextHeuristic_Click(sender As Object, e As EventArgs) Handles btnNextHeuristic.Click
        FindRequest(-1)
    End Sub

    Private Sub Selection_ValueChanged(sender As Object, e As EventArgs) Handles nudRefSlice.ValueChanged, nudRefItem.ValueChanged, nudNextSlice.ValueChanged, nudNextItem.ValueChanged
        If noEvent Then Exit Sub
        RaiseEvent selectionChanged(CInt(nudRefSlice.Value), CInt(nudRefItem.Value), CInt(nudNextSlice.Value), CInt(nudNextItem.Value))
    End Sub

    Private Sub btnAddSegment_Click(sender As Object, e As EventArgs) Handles btnAddSegment.Click
        RaiseEvent addNewSegment(CInt(nudRefSlice.Value), CInt(nudRefItem.Value), CInt(nudNextSlice.Value), CInt(nudNextItem.Value))
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_237
        grpReference.Text = apiMessages_211
        grpNext.Text = apiMessages_216
        grpHeuristic.Text = apiMessages_237
        lblRefSlice.Text = apiMessages_215
        lblNextSlice.Text = apiMessages_215
        lblRefItem.Text = apiMessages_214
        lblNextItem.Text = apiMessages_214
        lblDistanceLineTitle.Text = apiMessages_218
        lblDistanceHorizontalTitle.Text = apiMessages_219
        lblColumnsProximityTitle.Text = apiMessages_228
        lblSumTitle.Text = apiMessages_220
        grpRestrictions.Text = apiMessages_233
        lblMaxDeviation.Text = apiMessages_234
        lblMaxColumns.Text = apiMessages_235
        btnFindBest.Text = apiMessages_229
        btnPreviousHeuristic.Text = apiMessages_230
        btnNextHeuristic.Text = apiMessages_231
        btnAddSegment.Text = apiMessages_236
    End Sub

    Private Sub frmDbgHeuristicTest_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Texts are left as designed until the program has chosen its language.
        If Me.Visible And Not IsNothing(apiMessages_237) Then SetLanguage()
    End Sub

    ''' <summary>The main window keeps this window in a field: closing it only hides it.</summary>
    Private Sub frmDbgHeuristicTest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
