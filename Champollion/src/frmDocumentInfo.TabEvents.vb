Imports System.Globalization

Partial Public Class frmDocumentInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Avoids applying the font combos to the notes while they follow the selection
    ''' </summary>
    Private cmbLock As Boolean

#Region "Form"
    ''' <summary>
    ''' On show: the font list, the authors' buttons and the author editor closed, the header up to date.
    ''' </summary>
    Private Sub frmDocumentInfo_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged also fires when the form is hidden, so the setup below runs only when it
        ' becomes visible.
        If Not Me.Visible Then Exit Sub
        ' The font list is filled only while it is empty, so showing the form again does not add
        ' every family a second time.
        If cmbFontName_All.Items.Count = 0 Then
            For Each family As FontFamily In FontFamily.Families
                cmbFontName_All.Items.Add(family.Name)
            Next
        End If
        ' Each show starts with the author editor closed. An edit left open when the form was
        ' hidden is dropped unless it was validated, and authorList is unchanged by this.
        AuthorEditorShow(False)
        HeaderPreview()
    End Sub

    Private Sub tabInfos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabInfos.SelectedIndexChanged
        ' The header preview is refreshed only when the format tab is the one just selected, by
        ' comparing the selected index with that tab's own index.
        If tabInfos.SelectedIndex = tabInfos.TabPages.IndexOf(tabFormatSetup) Then HeaderPreview()
    End Sub

    ''' <summary>
    ''' The metadata of the document (result, hex text) as docInfoItem reads it back, and the notes (rtfResult).
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The notes are handed back twice: here as rtfResult, and as the last field of DocFields,
        ' which is what DocExtrasSet reads back.
        rtfResult = rtfUserNotes.Rtf
        ' All fields are joined with Chr(8) into one string, which StringEncodeHexa then encodes
        ' as hex text for result.
        result = StringEncodeHexa(String.Join(Chr(8), DocFields()))
        ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
        ' caller, which can then read result and rtfResult.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Closing does not set result or rtfResult, so they keep whatever they held before.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The author count, 22 fields per author, the act's type and date, then the extra fields: title,
    ''' source, collect date (empty when unknown), views, folio, call number, the provider's 22 fields
    ''' and the notes.
    ''' </summary>
    Private Function DocFields() As List(Of String)
        ' The count comes first so a reader can tell where the authors end and the act fields
        ' begin. For example, with two authors, entries 1 and 2 are the two serialized authors and
        ' entry 3 is the act type.
        Dim fields As New List(Of String) From {CStr(authorList.Count)}

        fields.AddRange(authorList)
        fields.Add(cmbActType.Text)
        fields.Add(txtDocumentDate.Text)
        fields.Add(txtProjectTitle.Text)
        fields.Add(cmbDocSource.Text)
        ' The date is written as yyyy-MM-dd in the invariant culture, so DocExtrasSet parses it
        ' back with the same pattern whatever the user's locale. The empty string for an unknown
        ' date makes that parse fail, which checks the unknown box again.
        fields.Add(If(chkUnknownCollectDate.Checked, "", dtpCollected.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)))
        fields.Add(txtViewsNumber.Text)
        fields.Add(txtFolioNumber.Text)
        fields.Add(txtDocIndexation.Text)
        ' DocExtrasSet reads the dealer back from values 6 onward, as
        ' authorInformations.FIELDCOUNT separate fields rejoined with Chr(8). So this one entry
        ' must split into exactly that many fields once the whole list is split on Chr(8).
        fields.Add(usrDocDealer.serialize())
        fields.Add(rtfUserNotes.Rtf)
        Return fields
    End Function

    ' The extra fields of DocFields back in their boxes (a document without them gets empty ones)
    Private Sub DocExtrasSet(extraFields As List(Of String))
        ' The upper bound 6 + FIELDCOUNT gives 7 + FIELDCOUNT slots: six extras (0 to 5), the
        ' dealer's fields, and the notes in the last slot. With 22 dealer fields, these are
        ' indices 0–5, 6–27, and 28 for the notes.
        Dim values(6 + authorInformations.FIELDCOUNT) As String
        Dim collected As Date

        ' Missing trailing fields are padded with "", so a document saved with fewer extras fills
        ' the remaining boxes with empty text instead of failing on an index.
        For i As Integer = 0 To UBound(values)
            values(i) = If(i < extraFields.Count, extraFields(i), "")
        Next
        ' The title is replaced only by a non-empty value, so an empty stored title leaves the
        ' box's current text.
        If Len(values(0)) > 0 Then txtProjectTitle.Text = values(0)
        cmbDocSource.Text = values(1)
        ' TryParseExact fails on "" or on any text that is not yyyy-MM-dd, and that failure checks
        ' the unknown box. In that case dtpCollected keeps its previous value.
        chkUnknownCollectDate.Checked = Not Date.TryParseExact(values(2), "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, collected)
        If Not chkUnknownCollectDate.Checked Then dtpCollected.Value = collected
        txtViewsNumber.Text = values(3)
        txtFolioNumber.Text = values(4)
        txtDocIndexation.Text = values(5)
        ' The dealer's fields are taken from slots 6 onward and rejoined with Chr(8), undoing the
        ' join they went through in DocFields.
        usrDocDealer.unserialize(String.Join(Chr(8), values.Skip(6).Take(authorInformations.FIELDCOUNT)))
        ' Mono's box drops the formatting it was given before its window exists
        Dim notesWindow As IntPtr = rtfUserNotes.Handle
        ' An empty last slot clears the notes, so notes from a previous document do not remain.
        If Len(values(UBound(values))) > 0 Then rtfUserNotes.Rtf = values(UBound(values)) Else rtfUserNotes.Clear()
    End Sub
#End Region

#Region "Authors"
    ' The author editor over the top of the project tab, or the list and its buttons
    Private Sub AuthorEditorShow(editing As Boolean)
        ' authorList may be Nothing here. In that case the list and its buttons are hidden, as
        ' they are for an empty list.
        Dim hasAuthors As Boolean = Not IsNothing(authorList) AndAlso authorList.Count > 0

        ' The editor is placed at the list's left edge, near the top, and brought to the front
        ' when editing so it covers the list.
        usrCoordNewAuthor.Location = New Point(lstAuthor.Left, 12)
        usrCoordNewAuthor.Visible = editing
        If editing Then usrCoordNewAuthor.BringToFront()
        lblNewAuthorTitle.Visible = editing
        btnNewAuthorValidate.Visible = editing
        btnNewAuthorCancel.Visible = editing
        ' Add is disabled while editing, so a second click cannot reset currentAuthorIndex in the
        ' middle of a modification.
        btnAuthorAdd.Enabled = Not editing
        lstAuthor.Visible = hasAuthors
        ' The list's buttons show only when there are authors and no edit is under way.
        btnAuthorModify.Visible = hasAuthors And Not editing
        btnAuthorRemove.Visible = hasAuthors And Not editing
        btnAuthorUp.Visible = hasAuthors And Not editing
        btnAuthorDown.Visible = hasAuthors And Not editing
    End Sub

    Private Sub btnAuthorAdd_Click(sender As Object, e As EventArgs) Handles btnAuthorAdd.Click
        ' Index -1 tells btnNewAuthorValidate to append a new author rather than replace one.
        currentAuthorIndex = -1
        usrCoordNewAuthor.authorInformations = New authorInformations
        AuthorEditorShow(True)
    End Sub

    Private Sub btnAuthorModify_Click(sender As Object, e As EventArgs) Handles btnAuthorModify.Click
        ' With no author selected, this does nothing.
        If lstAuthor.SelectedIndex < 0 Then Exit Sub
        currentAuthorIndex = lstAuthor.SelectedIndex
        ' The editor is loaded from the stored serialized string, and the remembered index lets
        ' validation overwrite that same entry.
        usrCoordNewAuthor.unserialize(authorList(currentAuthorIndex))
        AuthorEditorShow(True)
    End Sub

    ''' <summary>
    ''' The author edited joins the list (or replaces the one modified); a name or a company is needed.
    ''' </summary>
    Private Sub btnNewAuthorValidate_Click(sender As Object, e As EventArgs) Handles btnNewAuthorValidate.Click
        Dim thisAuthor As authorInformations = usrCoordNewAuthor.authorInformations

        ' Trim makes a blank-only name count as empty. When both fields are empty, the message is
        ' shown and the editor stays open with its content.
        If Len(Trim(thisAuthor.fields(0))) = 0 And Len(Trim(thisAuthor.fields(12))) = 0 Then
            MsgBox(apiMessages_372, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If currentAuthorIndex < 0 Then
            authorList.Add(usrCoordNewAuthor.serialize())
            ' authorList and lstAuthor are kept in step, entry for entry. RemoveAt and AuthorMove
            ' rely on the same index naming the same author in both.
            lstAuthor.Items.Add(usrCoordNewAuthor.shortTextContent)
        Else
            authorList(currentAuthorIndex) = usrCoordNewAuthor.serialize()
            lstAuthor.Items(currentAuthorIndex) = usrCoordNewAuthor.shortTextContent
        End If
        AuthorEditorShow(False)
    End Sub

    Private Sub btnNewAuthorCancel_Click(sender As Object, e As EventArgs) Handles btnNewAuthorCancel.Click
        AuthorEditorShow(False)
    End Sub

    Private Sub btnAuthorRemove_Click(sender As Object, e As EventArgs) Handles btnAuthorRemove.Click
        Dim index As Integer = lstAuthor.SelectedIndex

        If index < 0 Then Exit Sub
        ' Only a Yes answer removes the author; any other answer leaves both lists untouched.
        If MsgBox(apiMessages_373 & " " & lstAuthor.Items(index).ToString & " " & apiMessages_374, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes Then
            authorList.RemoveAt(index)
            lstAuthor.Items.RemoveAt(index)
            ' Calling this again after a removal hides the list and its buttons once the last
            ' author is gone.
            AuthorEditorShow(False)
        End If
    End Sub

    Private Sub btnAuthorUp_Click(sender As Object, e As EventArgs) Handles btnAuthorUp.Click
        AuthorMove(-1)
    End Sub

    Private Sub btnAuthorDown_Click(sender As Object, e As EventArgs) Handles btnAuthorDown.Click
        AuthorMove(1)
    End Sub

    ' Swaps the selected author with its neighbour above (-1) or below (1), in the header's order
    Private Sub AuthorMove(direction As Integer)
        Dim index As Integer = lstAuthor.SelectedIndex
        Dim otherIndex As Integer = index + direction
        Dim movedAuthor As String
        Dim movedItem As Object

        ' Moves past either end are ignored. For example, Up on index 0 gives otherIndex -1, and
        ' Down on the last of 3 authors gives 3, which equals Count.
        If index < 0 Or otherIndex < 0 Or otherIndex >= authorList.Count Then Exit Sub
        ' authorList and the display list are swapped alike, so they stay aligned.
        movedAuthor = authorList(index)
        authorList(index) = authorList(otherIndex)
        authorList(otherIndex) = movedAuthor
        movedItem = lstAuthor.Items(index)
        lstAuthor.Items(index) = lstAuthor.Items(otherIndex)
        lstAuthor.Items(otherIndex) = movedItem
        ' The selection follows the moved author, so repeated clicks keep moving the same one.
        lstAuthor.SelectedIndex = otherIndex
    End Sub
#End Region

#Region "Header setup"
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        ' The lambda receives each item's index. Invert reads an item's current state just before
        ' setting it, so each item is flipped once.
        CategoriesCheck(Function(index) True)
    End Sub

    Private Sub btnUnSelectAll_Click(sender As Object, e As EventArgs) Handles btnUnSelectAll.Click
        CategoriesCheck(Function(index) False)
    End Sub

    Private Sub btnSelectionInvert_Click(sender As Object, e As EventArgs) Handles btnSelectionInvert.Click
        CategoriesCheck(Function(index) Not chkCategories.GetItemChecked(index))
    End Sub

    Private Sub CategoriesCheck(newState As Func(Of Integer, Boolean))
        For index As Integer = 0 To chkCategories.Items.Count - 1
            chkCategories.SetItemChecked(index, newState(index))
        Next
        ' The preview is refreshed once, after every item has been set, rather than once per item.
        HeaderPreview()
    End Sub

    ' The font dialog on the given font; Nothing when cancelled
    Private Function HeaderFontChoose(currentFont As Font) As Font
        ' A Nothing font leaves the dialog on whatever font it last held.
        If Not IsNothing(currentFont) Then frmFontDialog.Font = currentFont
        If frmFontDialog.ShowDialog() = DialogResult.OK Then Return frmFontDialog.Font
        Return Nothing
    End Function

    ' The colour dialog on the given colour; the same colour when cancelled
    Private Function HeaderColorChoose(currentColor As Color) As Color
        ' An empty colour is shown as black, so the dialog does not open on an empty colour.
        frmColorDialog.Color = If(currentColor.IsEmpty, Color.Black, currentColor)
        If frmColorDialog.ShowDialog() = DialogResult.OK Then Return frmColorDialog.Color
        ' On cancel the colour passed in is returned, so the caller's assignment changes nothing.
        Return currentColor
    End Function

    Private Sub btnTitleFont_Click(sender As Object, e As EventArgs) Handles btnTitleFont.Click
        ' If(a, b) keeps the current font when the dialog returns Nothing on cancel.
        titleFont = If(HeaderFontChoose(titleFont), titleFont)
        HeaderPreview()
    End Sub

    Private Sub btnFieldFont_Click(sender As Object, e As EventArgs) Handles btnFieldFont.Click
        fieldLabelFont = If(HeaderFontChoose(fieldLabelFont), fieldLabelFont)
        HeaderPreview()
    End Sub

    Private Sub btnFieldsContentFont_Click(sender As Object, e As EventArgs) Handles btnFieldsContentFont.Click
        fieldContentFont = If(HeaderFontChoose(fieldContentFont), fieldContentFont)
        HeaderPreview()
    End Sub

    Private Sub btnTitleFontColor_Click(sender As Object, e As EventArgs) Handles btnTitleFontColor.Click
        titleColor = HeaderColorChoose(titleColor)
        HeaderPreview()
    End Sub

    Private Sub btnFieldsColor_Click(sender As Object, e As EventArgs) Handles btnFieldsColor.Click
        fieldLabelColor = HeaderColorChoose(fieldLabelColor)
        HeaderPreview()
    End Sub

    Private Sub btnFieldsContentFontColor_Click(sender As Object, e As EventArgs) Handles btnFieldsContentFontColor.Click
        fieldContentColor = HeaderColorChoose(fieldContentColor)
        HeaderPreview()
    End Sub

    Private Sub btnTitleLeft_Click(sender As Object, e As EventArgs) Handles btnTitleLeft.Click
        titleAlign = HorizontalAlignment.Left
        HeaderPreview()
    End Sub

    Private Sub btnTitleCenter_Click(sender As Object, e As EventArgs) Handles btnTitleCenter.Click
        titleAlign = HorizontalAlignment.Center
        HeaderPreview()
    End Sub

    Private Sub btnTitleRight_Click(sender As Object, e As EventArgs) Handles btnTitleRight.Click
        titleAlign = HorizontalAlignment.Right
        HeaderPreview()
    End Sub

    ''' <summary>
    ''' The captions' font and colour, and the empty fields' choice, serve only when captions are shown.
    ''' </summary>
    Private Sub chkDisplayFields_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayFields.CheckedChanged
        ' The captions' font and colour buttons, and the empty-fields choice, are shown only while
        ' captions are displayed.
        btnFieldFont.Visible = chkDisplayFields.Checked
        btnFieldsColor.Visible = chkDisplayFields.Checked
        chkDisplayEmptyFields.Visible = chkDisplayFields.Checked
        HeaderPreview()
    End Sub

    Private Sub chkDisplayEmptyFields_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayEmptyFields.CheckedChanged
        HeaderPreview()
    End Sub
#End Region

#Region "Notes"
    Private Sub btnFontSelect_All_Click(sender As Object, e As EventArgs) Handles btnFontSelect_All.Click
        ' SelectionFont is Nothing on a selection of several fonts: the dialog keeps its own
        If Not IsNothing(rtfUserNotes.SelectionFont) Then frmFontDialog.Font = rtfUserNotes.SelectionFont
        ' The chosen font applies to the whole selection, which unifies any mix of fonts it held.
        If frmFontDialog.ShowDialog() = DialogResult.OK Then rtfUserNotes.SelectionFont = frmFontDialog.Font
    End Sub

    Private Sub btnBold_All_Click(sender As Object, e As EventArgs) Handles btnBold_All.Click
        RtfSelectionStyleToggle(rtfUserNotes, FontStyle.Bold)
    End Sub

    Private Sub btnItalic_All_Click(sender As Object, e As EventArgs) Handles btnItalic_All.Click
        RtfSelectionStyleToggle(rtfUserNotes, FontStyle.Italic)
    End Sub

    Private Sub btnUnderline_All_Click(sender As Object, e As EventArgs) Handles btnUnderline_All.Click
        RtfSelectionStyleToggle(rtfUserNotes, FontStyle.Underline)
    End Sub

    Private Sub btnStrike_All_Click(sender As Object, e As EventArgs) Handles btnStrike_All.Click
        RtfSelectionStyleToggle(rtfUserNotes, FontStyle.Strikeout)
    End Sub

    Private Sub btnExp_All_Click(sender As Object, e As EventArgs) Handles btnExp_All.Click
        RtfSelectionOffsetToggle(rtfUserNotes, 1)
    End Sub

    Private Sub btnIndex_All_Click(sender As Object, e As EventArgs) Handles btnIndex_All.Click
        RtfSelectionOffsetToggle(rtfUserNotes, -1)
    End Sub

    Private Sub btnJustifyLeft_All_Click(sender As Object, e As EventArgs) Handles btnJustifyLeft_All.Click
        rtfUserNotes.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub btnJustifyCenter_All_Click(sender As Object, e As EventArgs) Handles btnJustifyCenter_All.Click
        rtfUserNotes.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub btnJustifyRight_All_Click(sender As Object, e As EventArgs) Handles btnJustifyRight_All.Click
        rtfUserNotes.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub btnSearchReplace_All_Click(sender As Object, e As EventArgs) Handles btnSearchReplace_All.Click
        ' The search window is pointed at the notes box before it is shown, so it works on the
        ' notes rather than another text.
        frmTextSearch.SetLocalRtf(rtfUserNotes)
        frmTextSearch.Show()
    End Sub

    Private Sub cmbFontName_All_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontName_All.SelectedIndexChanged
        ' cmbLock is set while the selection handler copies the selection's font into the combos,
        ' so that copy is not applied back to the text.
        If cmbLock Then Exit Sub
        rtfSetFont(cmbFontName_All.Text, rtfUserNotes)
    End Sub

    Private Sub cmbFontSize_All_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontSize_All.SelectedIndexChanged
        If cmbLock Then Exit Sub
        ' Val reads the leading number and gives 0 when the text does not start with one, so such
        ' text passes a size of 0.
        RtfChangeFontSize(CSng(Val(cmbFontSize_All.Text)), rtfUserNotes)
    End Sub

    ' The font combos follow the selection (a selection of several fonts leaves them as they are)
    Private Sub rtfUserNotes_SelectionChanged(sender As Object, e As EventArgs) Handles rtfUserNotes.SelectionChanged
        Dim selectionFont As Font

        ' Mono's box has no font to give while it is being created
        Try
            ' Only a NullReferenceException is caught here; any other exception still propagates.
            selectionFont = rtfUserNotes.SelectionFont
        Catch ex As NullReferenceException
            Exit Sub
        End Try
        ' SelectionFont is Nothing when the selection mixes fonts, and the combos are then left as
        ' they are.
        If IsNothing(selectionFont) Then Exit Sub
        ' The lock covers both assignments, because each one raises its combo's
        ' SelectedIndexChanged.
        cmbLock = True
        cmbFontName_All.Text = selectionFont.FontFamily.Name
        cmbFontSize_All.Text = selectionFont.SizeInPoints.ToString
        cmbLock = False
    End Sub

    ' Text colour
    Private Sub btnTextColor_All_ButtonClick(sender As Object, e As EventArgs) Handles btnTextColor_All.ButtonClick
        ' The dialog opens on the selection's current colour.
        frmColorDialog.Color = rtfUserNotes.SelectionColor
        If frmColorDialog.ShowDialog() = DialogResult.OK Then rtfUserNotes.SelectionColor = frmColorDialog.Color
    End Sub

    Private Sub mnuSetForeColorOther_All_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorOther_All.Click
        ' The "other" menu entry reuses the button's dialog, so the two behave alike.
        btnTextColor_All_ButtonClick(sender, e)
    End Sub

    Private Sub mnuSetForeColorBlack_All_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorBlack_All.Click
        rtfUserNotes.SelectionColor = Color.Black
    End Sub

    Private Sub mnuSetForeColorRed_All_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorRed_All.Click
        rtfUserNotes.SelectionColor = Color.Red
    End Sub

    Private Sub mnuSetForeColorGreen_All_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorGreen_All.Click
        rtfUserNotes.SelectionColor = Color.Green
    End Sub

    Private Sub mnuSetForeColorBlue_All_Click(sender As Object, e As EventArgs) Handles mnuSetForeColorBlue_All.Click
        rtfUserNotes.SelectionColor = Color.Blue
    End Sub

    ' Highlight
    Private Sub btnTextBackgroundColor_All_ButtonClick(sender As Object, e As EventArgs) Handles btnTextBackgroundColor_All.ButtonClick
        ' The highlight button goes straight to the custom colour choice instead of a preset
        ' colour.
        mnuEnlightOther_All_Click(sender, e)
    End Sub

    Private Sub mnuEnlightYellow_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightYellow_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.Yellow)
    End Sub

    Private Sub mnuEnlightCyan_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightCyan_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.Cyan)
    End Sub

    Private Sub mnuEnlightLightGreen_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightLightGreen_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.LightGreen)
    End Sub

    Private Sub mnuEnlightDeepGreen_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightDeepGreen_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.Green)
    End Sub

    Private Sub mnuEnlightOrange_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightOrange_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.Orange)
    End Sub

    Private Sub mnuEnlightPink_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightPink_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.Pink)
    End Sub

    Private Sub mnuEnlightRed_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightRed_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.Red)
    End Sub

    Private Sub mnuEnlightBlue_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightBlue_All.Click
        RtfBackgroundSet(rtfUserNotes, Color.Blue)
    End Sub

    Private Sub mnuEnlightCancel_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightCancel_All.Click
        ' Color.Transparent is what this menu entry passes to RtfBackgroundSet to cancel the
        ' highlight.
        RtfBackgroundSet(rtfUserNotes, Color.Transparent)
    End Sub

    Private Sub mnuEnlightOther_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightOther_All.Click
        ' Cancelling the dialog leaves the highlight as it was.
        If frmColorDialog.ShowDialog() = DialogResult.OK Then RtfBackgroundSet(rtfUserNotes, frmColorDialog.Color)
    End Sub
#End Region

End Class
