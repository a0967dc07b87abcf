Partial Public Class frmGraphPick
    Inherits System.Windows.Forms.Form

#Region "Extract"
    ''' <summary>
    ''' The layout is made again once the window is up. The first Resize, while the window is
    ''' built, gives the split less height than its splitter distance, and the split keeps that
    ''' proportion (Mono): the extract and the fields share its height again, as designed.
    ''' </summary>
    Private Sub frmGraphPick_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        splMain.SplitterDistance = (splMain.Height - splMain.SplitterWidth) \ 2
        frmGraphPick_Resize(sender, e)
    End Sub

    ''' <summary>True while the window holds a picked extract (until Cancel drops it).</summary>
    Public Function HasExtract() As Boolean
        Return Not IsNothing(gExtract.image)
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The extract and its fields are dropped, and the tools that Memorize showed go with them.
        rtbInput.Visible = False
        tStripInputFont.Visible = False
        usrPersonCoordinates.Visible = False
        usrCitySearch.Visible = False
        txtActPlaceSubdivision.Visible = False
        lblSubdivision.Visible = False
        selectedItem = -1
        ClearExtract()
        hScrInkMix.Visible = False
        hScrZoomRatio.Visible = False
        rdAutoZoom.Visible = False
        rdManualZoom.Visible = False
        chkShowInkSkeleton.Visible = False
        tabInfo.Visible = False
        btnInkErase.Enabled = False
        btnInkReset.Enabled = False
        btnInkAdd.Enabled = False
        btnInkTrajectory.Enabled = False
        btnCrop.Enabled = False
        rtbNotes.Clear()
        Me.Close()
    End Sub
#End Region

#Region "Undo and redo"
    ''' <summary>The sets undone that redo can apply again, after currentUndoIndex.</summary>
    Private redoCount As Integer = 0

    ''' <summary>
    ''' A new undo set: the sets undone before it can no longer be redone and leave the stack, and
    ''' the new set is the next one to undo.
    ''' </summary>
    Private Sub UndoSetPush(undoList As List(Of undoItem))
        If IsNothing(undoStack) Then undoStack = New List(Of List(Of undoItem))
        While undoStack.Count > currentUndoIndex + 1
            undoStack.RemoveAt(undoStack.Count - 1)
        End While
        undoStack.Add(undoList)
        currentUndoIndex = undoStack.Count - 1
        RedoAvailable(-redoCount)
    End Sub

    Private Sub UndoClear()
        undoStack = Nothing
        currentUndoIndex = 0
        btnUndo.Enabled = False
        RedoAvailable(-redoCount)
    End Sub

    Private Sub RedoAvailable(change As Integer)
        redoCount += change
        btnRedo.Enabled = redoCount > 0
        If redoCount > 0 Then btnRedo.Visible = True
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        If redoCount = 0 Then Exit Sub
        currentUndoIndex += 1
        UndoSetApply(undoStack(currentUndoIndex), -1)
        RedoAvailable(-1)
        btnUndo.Enabled = True
        hScrInkMix_ValueChosen(Nothing, Nothing)
    End Sub
#End Region

#Region "Fields"
    ''' <summary>A field that the user added: its alias is none of the extract's own fields.</summary>
    Private Function IsUserField(fieldIndex As Integer) As Boolean
        Return Len(GetFieldDisplayName(gExtract.fieldsAlias(fieldIndex))) = 0
    End Function

    ''' <summary>The field of the row selected in the list, -1 when none.</summary>
    Private Function SelectedField() As Integer
        If lvFields.SelectedIndices.Count = 0 Then Return -1
        Return CInt(lvFields.Items(lvFields.SelectedIndices(0)).Tag)
    End Function

    Private Sub FieldsDisplaySelect(fieldIndex As Integer)
        FieldsDisplay()
        If fieldIndex > -1 And fieldIndex < lvFields.Items.Count Then
            lvFields.Items(fieldIndex).Selected = True
            lvFields.Items(fieldIndex).EnsureVisible()
        End If
        lvFields_SelectedIndexChanged(lvFields, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Any field can be emptied; only the user's own fields can be renamed, or moved among
    ''' themselves (the extract's own fields keep their places).
    ''' </summary>
    Private Sub lvFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvFields.SelectedIndexChanged
        Dim field As Integer = SelectedField()
        Dim userField As Boolean = field > -1 AndAlso IsUserField(field)
        btnFieldErase.Enabled = field > -1
        btnFielsModify.Enabled = userField
        btnFieldUp.Enabled = userField AndAlso field > 0 AndAlso IsUserField(field - 1)
        btnFieldDown.Enabled = userField AndAlso field < gExtract.fieldsAlias.Count - 1
    End Sub

    Private Sub btnFieldAdd_Click(sender As Object, e As EventArgs) Handles btnFieldAdd.Click
        Dim title As String = Trim(InputBox(apiMessages_1518, apiMessages_1517))
        If title = "" Then Exit Sub
        gExtract.fieldsAlias.Add("")
        gExtract.fieldDisplayName.Add(title)
        gExtract.fieldsContent.Add("")
        gExtract.fieldsStatus.Add(GraphicExtractFieldStatus.user)
        FieldsDisplaySelect(gExtract.fieldsAlias.Count - 1)
    End Sub

    ''' <summary>A field of the user's is taken away; one of the extract's own is emptied.</summary>
    Private Sub btnFieldErase_Click(sender As Object, e As EventArgs) Handles btnFieldErase.Click
        Dim field As Integer = SelectedField()
        If field = -1 Then Exit Sub
        Dim title As String = lvFields.Items(field).SubItems(1).Text
        If MsgBox(apiMessages_1503 & " " & title & vbCrLf & apiMessages_1504 & vbCrLf & apiMessages_1505, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, apiMessages_1512) <> MsgBoxResult.Yes Then Exit Sub
        If IsUserField(field) Then
            gExtract.fieldsAlias.RemoveAt(field)
            gExtract.fieldDisplayName.RemoveAt(field)
            gExtract.fieldsContent.RemoveAt(field)
            gExtract.fieldsStatus.RemoveAt(field)
            field = Math.Min(field, gExtract.fieldsAlias.Count - 1)
        Else
            gExtract.fieldsContent(field) = ""
            If gExtract.fieldsStatus(field) = GraphicExtractFieldStatus.special_PersonId Then gExtract.serializedDealer = ""
            If gExtract.fieldsStatus(field) = GraphicExtractFieldStatus.special_Place Then gExtract.serializedPlace = ""
        End If
        FieldsDisplaySelect(field)
    End Sub

    Private Sub btnFielsModify_Click(sender As Object, e As EventArgs) Handles btnFielsModify.Click
        Dim field As Integer = SelectedField()
        If field = -1 OrElse Not IsUserField(field) Then Exit Sub
        Dim title As String = Trim(InputBox(apiMessages_1518, apiMessages_1511, gExtract.fieldDisplayName(field)))
        If title = "" Then Exit Sub
        gExtract.fieldDisplayName(field) = title
        FieldsDisplaySelect(field)
    End Sub

    Private Sub btnFieldUp_Click(sender As Object, e As EventArgs) Handles btnFieldUp.Click
        Dim field As Integer = SelectedField()
        If field < 1 OrElse Not (IsUserField(field) And IsUserField(field - 1)) Then Exit Sub
        FieldsSwap(field - 1)
        FieldsDisplaySelect(field - 1)
    End Sub

    Private Sub btnFieldDown_Click(sender As Object, e As EventArgs) Handles btnFieldDown.Click
        Dim field As Integer = SelectedField()
        If field = -1 OrElse field >= gExtract.fieldsAlias.Count - 1 OrElse Not IsUserField(field) Then Exit Sub
        FieldsSwap(field)
        FieldsDisplaySelect(field + 1)
    End Sub

    ''' <summary>Exchanges a field and the next one, in the four lists of the extract.</summary>
    Private Sub FieldsSwap(first As Integer)
        For Each fieldList As IList In New IList() {gExtract.fieldsAlias, gExtract.fieldDisplayName, gExtract.fieldsContent, gExtract.fieldsStatus}
            Dim kept As Object = fieldList(first)
            fieldList(first) = fieldList(first + 1)
            fieldList(first + 1) = kept
        Next
    End Sub
#End Region

#Region "Notes colours"
    ' The colour buttons themselves open the colour dialog, as their menus' Other item does.
    Private Sub btnTextColor_ButtonClick(sender As Object, e As EventArgs) Handles btnTextColor.ButtonClick
        mnuSetForeColorOther_Click(sender, e)
    End Sub

    Private Sub btnTextBackgroundColor_ButtonClick(sender As Object, e As EventArgs) Handles btnTextBackgroundColor.ButtonClick
        mnuEnlightOther_Click(sender, e)
    End Sub
#End Region

End Class
