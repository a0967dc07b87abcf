<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDocumentInfo
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every field here is WithEvents, so Handles clauses bind to whatever instance the field
    ''' currently holds. Assigning a new object moves those handlers to it, and setting the field to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents lblSaveDateField As System.Windows.Forms.Label
    Friend WithEvents lblCreationDateField As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFilePathField As System.Windows.Forms.Label
    Friend WithEvents lblFileNameField As System.Windows.Forms.Label
    Friend WithEvents lblLinkedDocuments As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while the list is empty or nothing is
    ''' selected.
    ''' </summary>
    Friend WithEvents lstDocuments As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblActTypeField As System.Windows.Forms.Label
    Friend WithEvents cmbActType As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' DateTimePicker.Value is never Nothing, so the picker alone cannot record an absent
    ''' collection date. The state of chkUnknownCollectDate has to be read alongside it.
    ''' </summary>
    Friend WithEvents dtpCollected As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDateCollected As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a plain TextBox, not a numeric control. The view count, like the folio number below,
    ''' may be empty or hold any characters, so it must be parsed before numeric use.
    ''' </summary>
    Friend WithEvents txtViewsNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblViewNumbersTitle As System.Windows.Forms.Label
    Friend WithEvents txtFolioNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblFolioNumberTitle As System.Windows.Forms.Label
    Friend WithEvents txtDocIndexation As System.Windows.Forms.TextBox
    Friend WithEvents lblRefTitle As System.Windows.Forms.Label
    Friend WithEvents pnlTextEditor As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    ''' <summary>
    ''' Only the Rtf property keeps bold, colours, highlights and alignment. Reading or writing Text
    ''' drops all formatting, and the same holds for rtfPreview.
    ''' </summary>
    Friend WithEvents rtfUserNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents txtDocumentDate As System.Windows.Forms.TextBox
    Friend WithEvents lblDocumentDateField As System.Windows.Forms.Label
    Friend WithEvents tabInfos As System.Windows.Forms.TabControl
    Friend WithEvents tabFileInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabProjectInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabSourceInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabUserAdds As System.Windows.Forms.TabPage
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnDocPreview As System.Windows.Forms.Button
    Friend WithEvents lblProvidedBy As System.Windows.Forms.Label
    Friend WithEvents lblOriginTitle As System.Windows.Forms.Label
    Friend WithEvents cmbDocSource As System.Windows.Forms.ComboBox
    Friend WithEvents usrDocDealer As usrPersonCoordinates
    Friend WithEvents lblAuthors As System.Windows.Forms.Label
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents usrActPlace As usrPlace
    Friend WithEvents btnAuthorDown As System.Windows.Forms.Button
    Friend WithEvents btnAuthorUp As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndex is -1 when no author is selected. Moving an author up or down must keep the
    ''' target index within 0 to Items.Count - 1. For example, index 0 cannot go up and the last
    ''' index cannot go down.
    ''' </summary>
    Friend WithEvents lstAuthor As System.Windows.Forms.ListBox
    Friend WithEvents tStripUserAdds As System.Windows.Forms.ToolStrip
    Friend WithEvents btnTextSave_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRtfExternalEditor_All As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ToolStripSplitButton raises ButtonClick for its main part. The arrow only opens the
    ''' drop-down, and each menu item under it raises its own Click. The same applies to the two
    ''' colour split buttons.
    ''' </summary>
    Friend WithEvents btnPrintDialog_All As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuTranscriptPageSetup_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTranscriptPrintPreview_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTranscriptPrint_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFontSelect_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTextBackgroundColor_All As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuEnlightYellow_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightCyan_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightLightGreen_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightDeepGreen_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightOrange_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightPink_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightRed_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAuthorRemove As System.Windows.Forms.Button
    Friend WithEvents btnAuthorAdd As System.Windows.Forms.Button
    Friend WithEvents chkUnknownCollectDate As System.Windows.Forms.CheckBox
    Friend WithEvents btnNewAuthorCancel As System.Windows.Forms.Button
    Friend WithEvents btnNewAuthorValidate As System.Windows.Forms.Button
    ''' <summary>
    ''' This is a second usrPersonCoordinates instance, distinct from usrDocDealer. Values entered
    ''' in one do not appear in the other.
    ''' </summary>
    Friend WithEvents usrCoordNewAuthor As usrPersonCoordinates
    Friend WithEvents btnAuthorModify As System.Windows.Forms.Button
    Friend WithEvents lblNewAuthorTitle As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtProjectTitle As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This one ColorDialog serves every colour button. Its Color property keeps the last pick
    ''' between ShowDialog calls, so each caller must set Color first if the dialog should open on
    ''' that element's current colour.
    ''' </summary>
    Friend WithEvents frmColorDialog As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' The same applies to this FontDialog. It is reused for the title, label and content fonts,
    ''' and it opens on the previous choice unless Font is set before ShowDialog.
    ''' </summary>
    Friend WithEvents frmFontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' In a CheckedListBox, checked and selected items are separate sets. CheckedIndices or
    ''' CheckedItems gives the ticked categories, while SelectedIndices only follows the highlight.
    ''' </summary>
    Friend WithEvents chkCategories As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnSelectionInvert As System.Windows.Forms.Button
    Friend WithEvents btnUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnNewUserSearch As System.Windows.Forms.Button
    Friend WithEvents btnDocDealerFind As System.Windows.Forms.Button
    Friend WithEvents btnPlaceFind As System.Windows.Forms.Button
    ''' <summary>
    ''' Each tooltip is its own ToolTip component, so a delay or style set on one does not carry
    ''' over to the others.
    ''' </summary>
    Friend WithEvents tlpAuthorUpdate As System.Windows.Forms.ToolTip
    Friend WithEvents tlpAuthorAdd As System.Windows.Forms.ToolTip
    Friend WithEvents tlpAuthorRemove As System.Windows.Forms.ToolTip
    Friend WithEvents tlpAuthorValidate As System.Windows.Forms.ToolTip
    Friend WithEvents tlpAuthorSearch As System.Windows.Forms.ToolTip
    Friend WithEvents tlpAuthorCancel As System.Windows.Forms.ToolTip
    Friend WithEvents tlpAuthorUp As System.Windows.Forms.ToolTip
    Friend WithEvents tlpAuthorDown As System.Windows.Forms.ToolTip
    Friend WithEvents tlpPlaceSearch As System.Windows.Forms.ToolTip
    Friend WithEvents tlpDocDealer As System.Windows.Forms.ToolTip
    Friend WithEvents pnlTxtZoom As System.Windows.Forms.Panel
    Friend WithEvents eSlTextZoom As extSlider
    Friend WithEvents txtActPlaceSubdivision As System.Windows.Forms.TextBox
    Friend WithEvents lblActPlaceSubdivision As System.Windows.Forms.Label
    Friend WithEvents lblActPlaceDisplayFullName As System.Windows.Forms.Label
    Friend WithEvents usrCitySearch As usrDatabaseSearch
    Friend WithEvents btnMediaLoad As System.Windows.Forms.Button
    Friend WithEvents tlpMediaLoad As System.Windows.Forms.ToolTip
    Friend WithEvents lblUnderstoodDate As System.Windows.Forms.Label
    Friend WithEvents lblConvertedDate As System.Windows.Forms.Label
    Friend WithEvents tlpImagePreview As System.Windows.Forms.ToolTip
    Friend WithEvents btnHelp1 As System.Windows.Forms.Button
    Friend WithEvents btnHelp2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike the other help buttons, this is a ToolStripButton inside tStripUserAdds, not a
    ''' Control. Code that walks control collections or casts the help buttons to Control will not
    ''' reach it.
    ''' </summary>
    Friend WithEvents btnHelp4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHelp3 As System.Windows.Forms.Button
    Friend WithEvents btnHelp5 As System.Windows.Forms.Button

    ''' <summary>
    ''' Chaîne de caractères aiguillant sur le fichier d'aide 1
    ''' </summary>
    Private Const helpContextID1 = "0006.pdf"
    ''' <summary>
    ''' Chaîne de caractères aiguillant sur le fichier d'aide 2
    ''' </summary>
    Private Const helpContextID2 = "0007.pdf"
    ''' <summary>
    ''' Chaîne de caractères aiguillant sur le fichier d'aide 3
    ''' </summary>
    Private Const helpContextID3 = "0008.pdf"
    ''' <summary>
    ''' Chaîne de caractères aiguillant sur le fichier d'aide 4
    ''' </summary>
    Private Const helpContextID4 = "0009.pdf"
    ''' <summary>
    ''' Chaîne de caractères aiguillant sur le fichier d'aide 5
    ''' </summary>
    Private Const helpContextID5 = "0010.pdf"
    ''' <summary>
    ''' Variable d'enregistrement
    ''' </summary>
    Public result As String
    ''' <summary>
    ''' Objet de stockage des valeurs relevées par le formulaire
    ''' </summary>
    Private localDocInfo As docInfoItem
    ''' <summary>
    ''' Index de l'auteur sélectionné
    ''' </summary>
    Private currentAuthorIndex As Integer
    ''' <summary>
    ''' Liste générique de stockage des auteurs sélectionnés pour le document
    ''' </summary>
    Private authorList As List(Of String)
    ''' <summary>
    ''' Police de caractères appliquée sur le titre
    ''' </summary>
    Private titleFont As Font
    ''' <summary>
    ''' Police de caractères appliquée sur le corps des champs remplis
    ''' </summary>
    Private fieldContentFont As Font
    ''' <summary>
    ''' Police de caractères appliquée sur les libellés des champs
    ''' </summary>
    Private fieldLabelFont As Font
    ''' <summary>
    ''' Couleur d'impression du titre
    ''' </summary>
    Private titleColor As Color
    ''' <summary>
    ''' Couleur d'impression du corps des champs
    ''' </summary>
    Private fieldContentColor As Color
    ''' <summary>
    ''' Couleur d'impression des libellés
    ''' </summary>
    Private fieldLabelColor As Color
    ''' <summary>
    ''' Mode d'alignement du titre
    ''' </summary>
    Private titleAlign As HorizontalAlignment
    ''' <summary>
    ''' Indices des lieux correspondant à la recherche
    ''' </summary>
    Private matchingPlacesIndices As List(Of Integer)
    ''' <summary>
    ''' Texte mis en forme des notes de l'utilisateur
    ''' </summary>
    Public rtfResult As String
    ''' <summary>
    ''' Indique que la saisie d'un nouveau nom de ville est autorisée
    ''' </summary>
    Private cityInputEnabled As Boolean
    ''' <summary>
    ''' Indique si le focus est toujours positionné sur l'objet inspecté
    ''' </summary>
    Private focusStillOn As Boolean
End Class
