' Routes menu items, toolbar buttons and popup entries from the form's several tab bars to one
' shared handler per action, so each action keeps a single implementation elsewhere in the form.
' Most subs only forward their sender and arguments. Tab-specific copies (suffixes such as _Font,
' _Paragraph, _Links, _Settings) often go through the matching _All handler, which then calls the
' base handler, so changing the base or the _All sub changes every entry point at once. The
' show/hide links pair swaps which of its controls are visible and sets scrollImageToMarker. The
' vertical ruler region stores the editor, the panel and the count mode in form fields and raises
' rullerMustUpdate instead of drawing.
Imports System.IO
Imports Champollion.modPDF
Imports Champollion.modMain
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------------------------------------------
    'Procedures linked to menus and tool buttons
    '------------------------------------------------------------------------------------------------------------------------------------

    ' Media File print preview
    ' ------------------------
    Private Sub mnuMediaPrintPreview_Click(sender As Object, e As EventArgs) Handles mnuMediaPrintPreview.Click
        ' Document setup
        btnPrintDocument_All_Click(sender, e)

        ' Preview
        mnuTranscriptPrintPreview_All_Click(sender, e)
    End Sub
    Private Sub mnuMediaPrint_Click(sender As Object, e As EventArgs) Handles mnuMediaPrint.Click

    End Sub
    ' Display links
    ' -------------
    Private Sub mnuDisplayLinks_Click(sender As Object, e As EventArgs)
        ' Note : only menu's visibility listener is enabled
        btnMarkers_Click(sender, e)
    End Sub

    ' Transcription print setup
    ' ------------------
    Private Sub mnuTranscriptionPageSetup_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionPageSetup.Click
        ' Call the commune sub
        btnPrintDialog_Click(sender, e)

        'Call the transcript sub
        mnuTranscriptPageSetup_Click(sender, e)
    End Sub
    ' Transcription print preview
    Private Sub mnuTranscriptionPrintPreview_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionPrintPreview.Click
        ' Call the commune sub
        btnPrintDialog_Click(sender, e)

        'Call the transcript sub
        mnuTranscriptPrintPreview_All_Click(sender, e)
    End Sub

    ' Transcription print
    Private Sub mnuTranscriptionPrint_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionPrintPrint.Click
        ' Call the commune sub
        btnPrintDialog_Click(sender, e)

        'Call the transcript sub
        mnuTranscriptPrint_All_Click(sender, e)
    End Sub

    ' ToolBox
    ' -------
    Private Sub mnuShowToolBow_Click(sender As Object, e As EventArgs) Handles mnuShowToolBox.Click
        ' The Display menu's toolbox entry, mnuToolDisplay_Click, calls the same handler, so both
        ' menu items show the toolbox the same way.
        btnShowTools_All_Click(sender, e)
    End Sub

    ' MEDIA MENU
    ' ----------
    ' Media list
    Private Sub mnuMediaList_Click(sender As Object, e As EventArgs) Handles mnuMediaList.Click
        ' The sort-media toolbar buttons further down also open the media list through
        ' mnuMediaList_All_Click, so the list opens the same way from a menu or a toolbar.
        mnuMediaList_All_Click(sender, e)
    End Sub

    ' Main menu
    ' TRANSCRIPTION MENU
    ' ------------------
    ' New transcription file
    Private Sub btnTextNew_All_Click(sender As Object, e As EventArgs) Handles btnTextNew_All.Click
        ' The transcription menu's New item calls btnTextNew_Click directly rather than through
        ' this _All sub, so a change made here alone would not reach that menu item.
        btnTextNew_Click(sender, e)
    End Sub

    ' Load transcription file
    Private Sub btnTextLoad_All_Click(sender As Object, e As EventArgs) Handles btnTextLoad_All.ButtonClick
        ' Hooked to ButtonClick, so it runs when the face of the split button is pressed; an item
        ' picked from the button's drop-down goes to that item's own handler instead.
        btnTextLoad_Click(sender, e)
    End Sub

    ' Save transcription file
    Private Sub btnTextSave_All_Click(sender As Object, e As EventArgs) Handles btnTextSave_All.Click
        ' mnuTranscriptionSave_Click also calls btnTextSave_Click, so the toolbar button and the
        ' menu item share one save path.
        btnTextSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Save As follows the same pattern as Save: the toolbar button and
    ''' mnuTranscriptionSaveAs_Click both end in btnTextSaveAs_Click.
    ''' </summary>
    Private Sub btnTextSaveAs_All_Click(sender As Object, e As EventArgs) Handles btnTextSaveAs_All.Click
        btnTextSaveAs_Click(sender, e)
    End Sub

    ' External editor
    Private Sub btnRtfExternalEditor_All_Click(sender As Object, e As EventArgs) Handles btnRtfExternalEditor_All.Click
        ' The Links tab's external editor button reaches btnRtfExternalEditor_Click by calling
        ' this sub.
        btnRtfExternalEditor_Click(sender, e)
    End Sub

    ' Print
    Private Sub btnPrintDialog_Essential_ButtonClick(sender As Object, e As EventArgs) Handles btnPrintDialog_Essential.Click
        ' The Essential print button is hooked to Click, while the All variant below uses
        ' ButtonClick because that control has a drop-down part.
        btnPrintDialog_Click(sender, e)
        ' btnPrintDialog_Click runs before the preview, so the preview opens after whatever that
        ' handler sets up; swapping the two calls would open the preview first.
        mnuPrintPreview_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Same two steps as the Essential button, in the same order, for the button on the All tab.
    ''' </summary>
    Private Sub btnPrintDialog_All_ButtonClick(sender As Object, e As EventArgs) Handles btnPrintDialog_All.ButtonClick
        btnPrintDialog_Click(sender, e)
        mnuPrintPreview_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The Transcription menu's page setup item first calls btnPrintDialog_Click and then reaches
    ''' mnuTranscriptPageSetup_Click, the handler this sub forwards to.
    ''' </summary>
    Private Sub mnuTranscriptPageSetup_All_Click(sender As Object, e As EventArgs) Handles mnuTranscriptPageSetup_All.Click
        mnuTranscriptPageSetup_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Preview goes to mnuPrintPreview_Click, the same target the print buttons use, so the
    ''' Transcription menu's preview item (print dialog handler, then this sub) runs the same two
    ''' steps as btnPrintDialog_All.
    ''' </summary>
    Private Sub mnuTranscriptPrintPreview_All_Click(sender As Object, e As EventArgs) Handles mnuTranscriptPrintPreview_All.Click
        mnuPrintPreview_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The Transcription menu's print item calls btnPrintDialog_Click first and then this sub,
    ''' which hands over to mnuTranscriptPrint_Click.
    ''' </summary>
    Private Sub mnuTranscriptPrint_All_Click(sender As Object, e As EventArgs) Handles mnuTranscriptPrint_All.Click
        mnuTranscriptPrint_Click(sender, e)
    End Sub

    ' Font selection
    Private Sub btnFontSelect_Essential_Click(sender As Object, e As EventArgs) Handles btnFontSelect_Essential.Click
        ' The Essential and All font buttons both open btnFontSelect_Click; the Font tab's button
        ' reaches it by way of btnFontSelect_All_Click.
        btnFontSelect_Click(sender, e)
    End Sub
    Private Sub btnFontSelect_All_Click(sender As Object, e As EventArgs) Handles btnFontSelect_All.Click
        btnFontSelect_Click(sender, e)
    End Sub

    ' Font style
    Private Sub btnBold_All_Click(sender As Object, e As EventArgs) Handles btnBold_All.Click
        ' Each style button on the All tab (bold, italic, underline, strike, exponent, index)
        ' forwards to its base handler; the Font tab copies chain through these subs, while the
        ' Transcription menu items call the base handlers directly.
        btnBold_Click(sender, e)
    End Sub
    Private Sub btnItalic_All_Click(sender As Object, e As EventArgs) Handles btnItalic_All.Click
        btnItalic_Click(sender, e)
    End Sub
    Private Sub btnUnderline_All_Click(sender As Object, e As EventArgs) Handles btnUnderline_All.Click
        btnUnderline_Click(sender, e)
    End Sub
    Private Sub btnStrike_All_Click(sender As Object, e As EventArgs) Handles btnStrike_All.Click
        btnStrike_Click(sender, e)
    End Sub
    Private Sub btnExp_All_Click(sender As Object, e As EventArgs) Handles btnExp_All.Click
        btnExp_Click(sender, e)
    End Sub
    Private Sub btnIndex_All_Click(sender As Object, e As EventArgs) Handles btnIndex_All.Click
        btnIndex_Click(sender, e)
    End Sub

    ' Justification
    Private Sub btnJustifyLeft_All_Click(sender As Object, e As EventArgs) Handles btnJustifyLeft_All.Click
        ' Left, center and right justification follow the same pattern: the Paragraph tab buttons
        ' call these _All subs, and the Transcription menu items call the base handlers directly.
        btnJustifyLeft_Click(sender, e)
    End Sub
    Private Sub btnJustifyCenter_All_Click(sender As Object, e As EventArgs) Handles btnJustifyCenter_All.Click
        btnJustifyCenter_Click(sender, e)
    End Sub
    Private Sub btnJustifyRight_All_Click(sender As Object, e As EventArgs) Handles btnJustifyRight_All.Click
        btnJustifyRight_Click(sender, e)
    End Sub

    ' Vertical ruller
    Private Sub btnLineCount_All_Click(sender As Object, e As EventArgs) Handles btnLineCount_All.Click
        ' The line count buttons on the Paragraph and Links tabs call btnLineCount_All_Click,
        ' which lands here, while the Essential button calls the base handler directly.
        btnLineCount_Click(sender, e)
    End Sub
    Private Sub btnLineCount_Essential_Click(sender As Object, e As EventArgs) Handles btnLineCount_Essential.Click
        btnLineCount_Click(sender, e)
    End Sub

    'Font name and size
    Private Sub cmbFontName_All_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontName_All.SelectedIndexChanged
        ' Reacts to a pick from the list and applies the combo's text as the font name to
        ' rtfExtTranscript; the Font tab's combo does the same on its own.
        rtfSetFont(cmbFontName_All.Text, rtfExtTranscript)
    End Sub
    Private Sub cmbFontSize_All_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontSize_All.SelectedIndexChanged
        ' Val reads the leading number of the text and stops at the first character it cannot use,
        ' so "12" gives 12, "10.5" gives 10.5, "12 pt" gives 12, and an empty or non-numeric entry
        ' gives 0.
        RtfChangeFontSize(Val(cmbFontSize_All.Text), rtfExtTranscript)
    End Sub

    ' Search/replace
    Private Sub btnSearchReplace_All_Click(sender As Object, e As EventArgs) Handles btnSearchReplace_All.Click
        ' The Links tab's search/replace button calls this sub, so both buttons reach
        ' btnSearchReplace_Click the same way.
        btnSearchReplace_Click(sender, e)
    End Sub

    ' Links displaying
    Private Sub btnShowLinks_Essential_Click(sender As Object, e As EventArgs) Handles btnShowLinks_Essential.Click
        ' All the state changes for showing links sit in btnShowLinks_All_Click; the Essential and
        ' Links buttons only forward to it.
        btnShowLinks_All_Click(sender, e)
    End Sub
    Private Sub btnShowLinks_All_Click(sender As Object, e As EventArgs) Handles btnShowLinks_All.Click
        ' The four show controls are hidden and the four hide controls shown, so each show/hide
        ' pair shows one entry at a time; btnHideLinks_All_Click sets the opposite values.
        btnShowLinks_Essential.Visible = False
        btnShowLinks_All.Visible = False
        btnShowLinks_Links.Visible = False
        mnuShowLinks.Visible = False

        btnHideLinks_Essential.Visible = True
        btnHideLinks_All.Visible = True
        btnHideLinks_Links.Visible = True
        mnuHideLinks.Visible = True

        ' The separator is set visible here and in the hide handler alike, so it stays shown
        ' whichever way the links are toggled.
        mnuSepLinks.Visible = True

        ' scrollImageToMarker stays True while links are shown and is set back to False only by
        ' btnHideLinks_All_Click.
        scrollImageToMarker = True
        ' Setting Checked on the radio button selects manual zoom; if the value changes, the
        ' control's CheckedChanged handlers run and the other radio buttons in its container are
        ' unchecked.
        rdZoomMan.Checked = True
    End Sub
    ''' <summary>
    ''' Like the show buttons, the Essential and Links hide buttons forward to
    ''' btnHideLinks_All_Click, which holds the state changes.
    ''' </summary>
    Private Sub btnHideLinks_Essential_Click(sender As Object, e As EventArgs) Handles btnHideLinks_Essential.Click
        btnHideLinks_All_Click(sender, e)
    End Sub
    Private Sub btnHideLinks_All_Click(sender As Object, e As EventArgs) Handles btnHideLinks_All.Click
        ' Restores the four show controls and hides the four hide controls, the mirror image of
        ' btnShowLinks_All_Click.
        btnShowLinks_Essential.Visible = True
        btnShowLinks_All.Visible = True
        btnShowLinks_Links.Visible = True
        mnuShowLinks.Visible = True

        btnHideLinks_Essential.Visible = False
        btnHideLinks_All.Visible = False
        btnHideLinks_Links.Visible = False
        mnuHideLinks.Visible = False

        mnuSepLinks.Visible = True

        ' Only the scroll flag is reset; rdZoomMan keeps the checked state it got when links were
        ' shown.
        scrollImageToMarker = False
    End Sub
    Private Sub btnHideLinks_Links_Click(sender As Object, e As EventArgs) Handles btnHideLinks_Links.Click
        btnHideLinks_All_Click(sender, e)
    End Sub

    ' Font tab interface
    Private Sub btnFontSelect_Font_Click(sender As Object, e As EventArgs) Handles btnFontSelect_Font.Click
        ' The Font tab buttons and combos mirror the All tab: the buttons chain through the _All
        ' subs, and the combos call rtfSetFont and RtfChangeFontSize themselves.
        btnFontSelect_All_Click(sender, e)
    End Sub
    Private Sub btnBold_Font_Click(sender As Object, e As EventArgs) Handles btnBold_Font.Click
        btnBold_All_Click(sender, e)
    End Sub
    Private Sub btnItalic_Font_Click(sender As Object, e As EventArgs) Handles btnItalic_Font.Click
        btnItalic_All_Click(sender, e)
    End Sub
    Private Sub btnUnderline_Font_Click(sender As Object, e As EventArgs) Handles btnUnderline_Font.Click
        btnUnderline_All_Click(sender, e)
    End Sub
    Private Sub btnStrike_Font_Click(sender As Object, e As EventArgs) Handles btnStrike_Font.Click
        btnStrike_All_Click(sender, e)
    End Sub
    Private Sub btnExp_Font_Click(sender As Object, e As EventArgs) Handles btnExp_Font.Click
        btnExp_All_Click(sender, e)
    End Sub
    Private Sub btnIndex_Font_Click(sender As Object, e As EventArgs) Handles btnIndex_Font.Click
        btnIndex_All_Click(sender, e)
    End Sub
    Private Sub cmbFontName_Font_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontName_Font.SelectedIndexChanged
        rtfSetFont(cmbFontName_Font.Text, rtfExtTranscript)
    End Sub
    Private Sub cmbFontSize_Font_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFontSize_Font.SelectedIndexChanged
        ' The same Val parsing applies as for the All tab combo: a non-numeric size text reaches
        ' RtfChangeFontSize as 0.
        RtfChangeFontSize(Val(cmbFontSize_Font.Text), rtfExtTranscript)

    End Sub
    ' Justify tab interface
    Private Sub btnJustifyLeft_Paragraph_Click(sender As Object, e As EventArgs) Handles btnJustifyLeft_Paragraph.Click
        ' The Paragraph tab's justify and line count buttons go through the _All subs, so both
        ' tabs behave the same.
        btnJustifyLeft_All_Click(sender, e)
    End Sub

    Private Sub btnJustifyCenter_Pararaph_Click(sender As Object, e As EventArgs) Handles btnJustifyCenter_Pararaph.Click
        btnJustifyCenter_All_Click(sender, e)
    End Sub
    Private Sub btnJustifyRight_Paragraph_Click(sender As Object, e As EventArgs) Handles btnJustifyRight_Paragraph.Click
        btnJustifyRight_All_Click(sender, e)
    End Sub

    Private Sub btnLineCount_Paragraph_Click(sender As Object, e As EventArgs) Handles btnLineCount_Paragraph.Click
        btnLineCount_All_Click(sender, e)
    End Sub

    ' Links tab interface
    ' -------------------
    Private Sub btnLineCount_Links_Click(sender As Object, e As EventArgs) Handles btnLineCount_Links.Click
        ' The Links tab groups line count, search/replace, show links and the external editor;
        ' each button forwards to the matching _All sub.
        btnLineCount_All_Click(sender, e)
    End Sub
    Private Sub btnSearchReplace_Links_Click(sender As Object, e As EventArgs) Handles btnSearchReplace_Links.Click
        btnSearchReplace_All_Click(sender, e)
    End Sub
    Private Sub btnShowLinks_Links_Click(sender As Object, e As EventArgs) Handles btnShowLinks_Links.Click
        btnShowLinks_All_Click(sender, e)

    End Sub
    Private Sub btnRtfExternalEditor_Links_Click(sender As Object, e As EventArgs) Handles btnRtfExternalEditor_Links.Click
        btnRtfExternalEditor_All_Click(sender, e)
    End Sub

    ' Settings tab interface
    ' ----------------------
    Private Sub btnAutoExposure_All_Click(sender As Object, e As EventArgs) Handles btnAutoExposure_All.Click
        ' The All and Settings auto-exposure buttons both call btnAutoExposure_Click directly.
        btnAutoExposure_Click(sender, e)
    End Sub
    Private Sub btnAutoExposure_Settings_Click(sender As Object, e As EventArgs) Handles btnAutoExposure_Settings.Click
        btnAutoExposure_Click(sender, e)
    End Sub

    ' Main menu tabs

    ' Display
    ' """""""
    ' Toolbox
    Private Sub mnuToolDisplay_Click(sender As Object, e As EventArgs) Handles mnuToolDisplay.Click
        ' The same handler as mnuShowToolBow_Click, so the two toolbox menu entries cannot drift
        ' apart.
        btnShowTools_All_Click(sender, e)
    End Sub

    ' First media
    Private Sub mnuFirstMedia_Click(sender As Object, e As EventArgs) Handles mnuFirstMedia.Click
        ' First, previous, next and last media menu items each forward to the matching _All media
        ' navigation handler.
        btnFirstMedia_All_Click(sender, e)
    End Sub
    ' Previous media
    Private Sub mnuPreviousMedia_Click(sender As Object, e As EventArgs) Handles mnuPreviousMedia.Click
        btnPreviousMedia_All_Click(sender, e)
    End Sub

    ' Next media
    Private Sub mnuNextMedia_Click(sender As Object, e As EventArgs) Handles mnuNextMedia.Click
        btnNextMedia_All_Click(sender, e)
    End Sub
    ' Last media
    Private Sub mnuLastMedia_Click(sender As Object, e As EventArgs) Handles mnuLastMedia.Click
        btnLastMedia_All_Click(sender, e)
    End Sub

    ' Horizontal push picture and transcription
    Private Sub mnuMediaCompareHorizontal_Click(sender As Object, e As EventArgs) Handles mnuMediaCompareHorizontal.Click
        ' The horizontal and vertical compare menu items select a compare layout through the _All
        ' display handlers.
        mnuMainDisplayHCompare_All_Click(sender, e)
    End Sub

    ' Vertical push picture and transcription
    Private Sub mnuMediaCompareVertical_Click(sender As Object, e As EventArgs) Handles mnuMediaCompareVertical.Click
        mnuMainDisplayVCompare_All_Click(sender, e)
    End Sub

    ' Normal display
    Private Sub mnuMediaSingleView_Click(sender As Object, e As EventArgs) Handles mnuMediaSingleView.Click
        ' The single-view menu item and the Disposition and Settings copies all return to the
        ' normal display through mnuMainDisplayNormal_All_Click.
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayNormal_Disposition_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayNormal_Disposition.Click
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub
    Private Sub mnuMainDisplayNormal_Settings_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayNormal_Settings.Click
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub

    ' Sort media
    ' """"""""
    ' Sort by name
    Private Sub mnuMediaSortByName_Click(sender As Object, e As EventArgs) Handles mnuMediaSortByName.Click
        ' Each sort menu item (name, date, type, size) calls the _All sort handler of the same
        ' criterion.
        mnuMediaSortByName_All_Click(sender, e)
    End Sub
    ' Sort by date
    Private Sub mnuMediaSortByDate_Click(sender As Object, e As EventArgs) Handles mnuMediaSortByDate.Click
        mnuMediaSortByDate_All_Click(sender, e)
    End Sub
    ' Sort by type
    Private Sub mnuMediaSortByType_Click(sender As Object, e As EventArgs) Handles mnuMediaSortByType.Click
        mnuMediaSortByType_All_Click(sender, e)
    End Sub
    ' Sort by size
    Private Sub mnuMediaSortBySize_Click(sender As Object, e As EventArgs) Handles mnuMediaSortBySize.Click
        mnuMediaSortBySize_All_Click(sender, e)
    End Sub
    ' File
    ' """"
    ' Save
    Private Sub mnuMediaSave_Click(sender As Object, e As EventArgs) Handles mnuMediaSave.Click
        ' The media File menu's Save, Save As and Restore forward to the _All toolbar handlers
        ' rather than to base handlers.
        btnSave_All_Click(sender, e)
    End Sub

    ' Save As
    Private Sub mnuMediaSaveAs_Click(sender As Object, e As EventArgs) Handles mnuMediaSaveAs.Click
        btnSaveAs_All_Click(sender, e)
    End Sub

    ' Restore
    Private Sub mnuMediaRestore_Click(sender As Object, e As EventArgs) Handles mnuMediaRestore.Click
        btnFileRestore_All_Click(sender, e)
    End Sub

    ' Transcription

    ' New 
    Private Sub mnuTranscriptionNew_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionNew.Click
        ' The Transcription menu items call the base handlers directly, skipping the _All subs
        ' that the toolbar buttons use.
        btnTextNew_Click(sender, e)
    End Sub

    ' Open 
    Private Sub mnuTranscriptionOpen_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionOpen.Click
        btnTextLoad_Click(sender, e)
    End Sub

    ' Save 
    Private Sub mnuTranscriptionSave_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionSave.Click
        btnTextSave_Click(sender, e)
    End Sub

    'Save as 
    Private Sub mnuTranscriptionSaveAs_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionSaveAs.Click
        btnTextSaveAs_Click(sender, e)
    End Sub

    ' Font select 
    Private Sub mnuTranscriptionFontSelect_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionFontSelect.Click
        btnFontSelect_Click(sender, e)
    End Sub

    ' Font color 
    Private Sub mnuTranscriptionFontColor_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionFontColor.Click
        ' btnTextColor_Click is reached here only from this menu item.
        btnTextColor_Click(sender, e)
    End Sub

    ' Bold 
    Private Sub mnuTranscriptionBlod_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionBold.Click
        btnBold_Click(sender, e)
    End Sub

    ' Italic 
    Private Sub mnuTranscriptionItalic_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionItalic.Click
        btnItalic_Click(sender, e)
    End Sub

    ' Underline 
    Private Sub mnuTranscriptionUnderline_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionUnderline.Click
        btnUnderline_Click(sender, e)
    End Sub

    ' StrikeOut 
    Private Sub mnuTranscriptionStrikeOut_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionStrikeOut.Click
        btnStrike_Click(sender, e)
    End Sub

    ' Exponent 
    Private Sub mnuTranscriptionExponent_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionExponent.Click
        btnExp_Click(sender, e)
    End Sub
    ' Index 
    Private Sub mnuTranscriptionIndex_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionIndex.Click
        btnIndex_Click(sender, e)
    End Sub

    ' Justify Left
    Private Sub mnuTranscriptionJustifyLeft_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionJustifyLeft.Click
        btnJustifyLeft_Click(sender, e)
    End Sub
    ' Justify Center
    Private Sub mnuTranscriptionJustifyCenter_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionJustifyCenter.Click
        btnJustifyCenter_Click(sender, e)
    End Sub
    ' Justify Right
    Private Sub mnuTranscriptionJustifyRight_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionJustifyRight.Click
        btnJustifyRight_Click(sender, e)
    End Sub

    ' Toolbars
    '-----------------------------------------------------------------------------------------------------------------------------------------------------------------
    'Home toolbar
    Private Sub btnAddMedia_mediaFiles_ButtonClick(sender As Object, e As EventArgs) Handles btnAddMedia_mediaFiles.ButtonClick
        ' Hooked to ButtonClick, so only the face of the split button adds media through
        ' btnAddMedia_All_Click.
        btnAddMedia_All_Click(sender, e)
    End Sub

    Private Sub btnInteractivity_All_ButtonClick(sender As Object, e As EventArgs) Handles btnInteractivity_All.ButtonClick
        ' Three interactivity buttons and the MarkersShow popup item all open
        ' mnuInteractivitySettings_Click.
        mnuInteractivitySettings_Click(sender, e)
    End Sub

    Private Sub btnInteractivity_Essential_ButtonClick(sender As Object, e As EventArgs) Handles btnInteractivity_Essential.Click
        mnuInteractivitySettings_Click(sender, e)
    End Sub

    Private Sub btnInteractivity_MarkersShow_ButtonClick(sender As Object, e As EventArgs) Handles btnInteractivity_MarkersShow.ButtonClick
        mnuInteractivitySettings_Click(sender, e)
    End Sub

    ' File toolbar
    Private Sub btnSortMedia_Essential_ButtonClick(sender As Object, e As EventArgs) Handles btnSortMedia_Essential.Click
        ' The sort-media buttons on several tabs open the media list via mnuMediaList_All_Click,
        ' the same target as the Media menu's list item.
        mnuMediaList_All_Click(sender, e)
    End Sub
    Private Sub btnSortMedia_All_ButtonClick(sender As Object, e As EventArgs) Handles btnSortMedia_All.ButtonClick
        mnuMediaList_All_Click(sender, e)
    End Sub

    Private Sub btnSortMedia_Disposition_ButtonClick(sender As Object, e As EventArgs) Handles btnSortMedia_Disposition.ButtonClick
        mnuMediaList_All_Click(sender, e)
    End Sub

    ' Display toolbar
    Private Sub btnPictureCompare_Essential_ButtonClick(sender As Object, e As EventArgs) Handles btnPictureCompare_Essential.ButtonClick
        ' The face of each picture-compare button calls mnuMainDisplayNormal_All_Click and so
        ' restores the normal display; the compare layouts are chosen through
        ' mnuMediaCompareHorizontal and mnuMediaCompareVertical.
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub

    Private Sub btnPictureCompare_All_ButtonClick(sender As Object, e As EventArgs) Handles btnPictureCompare_All.ButtonClick
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub
    Private Sub btnPictureCompare_Disposition_ButtonClick(sender As Object, e As EventArgs) Handles btnPictureCompare_Disposition.ButtonClick
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub
    Private Sub btnPictureCompare_Settings_ButtonClick(sender As Object, e As EventArgs) Handles btnPictureCompare_Settings.ButtonClick
        mnuMainDisplayNormal_All_Click(sender, e)
    End Sub

    'Print toolbar
    Private Sub btnPrintDocument_Essential_Click(sender As Object, e As EventArgs) Handles btnPrintDocument_Essential.Click
        ' Each print-document button, whether Click or ButtonClick, opens the document preview
        ' through mnuDocPrintPreview_All_Click.
        mnuDocPrintPreview_All_Click(sender, e)
    End Sub

    Private Sub btnPrintDocument_mediaFiles_ButtonClick(sender As Object, e As EventArgs) Handles btnPrintDocument_mediaFiles.ButtonClick
        mnuDocPrintPreview_All_Click(sender, e)
    End Sub

    Private Sub btnPrintDocument_Settings_ButtonClick(sender As Object, e As EventArgs) Handles btnPrintDocument_Settings.ButtonClick
        mnuDocPrintPreview_All_Click(sender, e)
    End Sub

    Private Sub btnPrintDocument_All_ButtonClick(sender As Object, e As EventArgs) Handles btnPrintDocument_All.ButtonClick
        mnuDocPrintPreview_All_Click(sender, e)
    End Sub

    Private Sub btnSortMedia_mediaList_ButtonClick(sender As Object, e As EventArgs) Handles btnSortMedia_mediaList.ButtonClick
        mnuMediaList_All_Click(sender, e)
    End Sub
    ' Text Format toolbar
    Private Sub btnTextBackgroundColor_Essential_ButtonClick(sender As Object, e As EventArgs) Handles btnTextBackGroundColor_Essential.ButtonClick
        ' The face of each text background color button opens the same choice as the Other entry
        ' of the enlight popup, mnuEnlightOther_All_Click.
        mnuEnlightOther_All_Click(sender, e)
    End Sub

    Private Sub btnTextBackgroundColor_All_ButtonClick(sender As Object, e As EventArgs) Handles btnTextBackgroundColor_All.ButtonClick
        mnuEnlightOther_All_Click(sender, e)
    End Sub

    ' Popup menus
    ' """""""""""
    ' Enlight menu

    Private Sub mnuEnlightBlue_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightBlue_Font.Click
        ' Each colour and cancel entry of the Font tab's enlight popup forwards to the _All
        ' handler of the same name.
        mnuEnlightBlue_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightCancel_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightCancel_Font.Click
        mnuEnlightCancel_All_Click(sender, e)
    End Sub

    Private Sub mnuEnlightCyan_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightCyan_Font.Click
        mnuEnlightCyan_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightDeepGreen_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightDeepGreen_Font.Click
        mnuEnlightDeepGreen_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightLightGreen_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightLightGreen_Font.Click
        mnuEnlightLightGreen_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightOrange_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightOrange_Font.Click
        mnuEnlightOrange_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightOther_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightOther_Font.Click
        mnuEnlightOther_All_Click(sender, e)
    End Sub

    Private Sub mnuEnlightPink_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightPink_Font.Click
        mnuEnlightPink_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightRed_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightRed_Font.Click
        mnuEnlightRed_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightYellow_Font_Click(sender As Object, e As EventArgs) Handles mnuEnlightYellow_Font.Click
        mnuEnlightYellow_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightText_MarkersShow_Click(sender As Object, e As EventArgs) Handles mnuEnlightText_MarkersShow.Click
        ' The MarkersShow popup entries for enlighting text and markers and for showing text
        ' forward to their _All handlers.
        mnuEnlightText_All_Click(sender, e)
    End Sub
    Private Sub mnuEnlightMarker_MarkersShow_Click(sender As Object, e As EventArgs) Handles mnuEnlightMarker_MarkersShow.Click
        mnuEnlightMarker_All_Click(sender, e)
    End Sub
    Private Sub mnuShowText_MarkersShow_Click(sender As Object, e As EventArgs) Handles mnuShowText_MarkersShow.Click
        mnuShowText_All_Click(sender, e)
    End Sub

    Private Sub mnuInteractivitySettings_MarkersShow_Click(sender As Object, e As EventArgs) Handles mnuInteractivitySettings_MarkersShow.Click
        mnuInteractivitySettings_Click(sender, e)
    End Sub

    Private Sub btnMarkerAdd_MarkersShow_Click(sender As Object, e As EventArgs) Handles btnMarkerAdd_MarkersShow.Click
        ' Adding a marker from the MarkersShow bar uses the MarkersModify bar's handler, so both
        ' bars add markers the same way.
        btnMarkerAdd_MarkersModify_Click(sender, e)
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------------
#Region " Vertical ruller"
    ' Conter form vertical ruller
    ' ---------------------------

    Public Sub RullerRefresh()
        ' Update ruller if allway needed only
        '------------------------------------------------------------------------------
        If pnlVRullerVisible Then
            ' Runs only while pnlVRullerVisible is True; when the ruler is hidden, nothing is
            ' stored and rullerMustUpdate is left as it was.
            LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)
        End If
    End Sub

    ''' <summary>
    ''' Draws nothing itself: it stores the editor, the panel and the count mode in form fields and
    ''' raises rullerMustUpdate. The parameters are ByRef, but the sub never reassigns them, so the
    ''' caller's variables are left unchanged.
    ''' </summary>
    Private Sub LineCounterDisplay(ByRef thisEditor As RichTextBox, ByRef thisPanel As Panel, ByVal countMode As Integer)
        ' Sub called when line count is Requested
        ' Ask for the counter drawing
        '---------------------------------------
        Me.thisEditor = thisEditor
        ' The fields share their names with the parameters, so Me. is what tells them apart;
        ' without it each assignment would copy a parameter onto itself and the fields would stay
        ' as they were.
        Me.thisPanel = thisPanel
        ' RullerRefresh passes vRullerMode itself, so on that path the mode stays the same; other
        ' callers change it through countMode.
        vRullerMode = countMode

        ' rullerMustUpdate allways trr for conter (even when panel is invisible)
        ' -----------------------------------------------------------------------
        rullerMustUpdate = True

    End Sub
#End Region
End Class
