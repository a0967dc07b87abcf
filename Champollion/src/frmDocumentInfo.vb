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
    Friend WithEvents rtfUserNotes As RichTextBoxExtended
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

    ''' <summary>
    ''' Shows what a transcription says about itself: its file, the images linked to it, its authors and the
    ''' act's type and date, and what the form saved besides (DocExtrasSet). The title is the file's name until
    ''' the user gives one.
    ''' </summary>
    Public Sub SetDocInformation(thisDocInfo As docInfoItem)
        Dim thisFile As New IO.FileInfo(thisDocInfo.fileName)

        localDocInfo = thisDocInfo
        lblFileName.Text = thisFile.Name
        lblPath.Text = thisFile.DirectoryName
        If thisFile.Exists Then
            lblCreationDate.Text = thisFile.CreationTime.ToString
            lblLastSaved.Text = thisFile.LastWriteTime.ToString
            lblFileSize.Text = FileSizeFormat(thisFile.Length)
        Else
            lblCreationDate.Text = ""
            lblLastSaved.Text = ""
            lblFileSize.Text = ""
        End If

        lstDocuments.Items.Clear()
        If Not IsNothing(thisDocInfo.listOfLinkedImages) Then
            For Each thisImage As String In thisDocInfo.listOfLinkedImages
                lstDocuments.Items.Add(thisImage)
            Next
        End If

        ' Authors are kept serialized as usrPersonCoordinates writes them
        authorList = New List(Of String)
        lstAuthor.Items.Clear()
        For Each thisAuthor As authorInformations In thisDocInfo.authors
            authorList.Add(String.Join(Chr(8), thisAuthor.fields))
            lstAuthor.Items.Add(PersonText(thisAuthor, True))
        Next
        currentAuthorIndex = -1

        txtProjectTitle.Text = IO.Path.GetFileNameWithoutExtension(thisDocInfo.fileName)
        cmbActType.Text = thisDocInfo.documentType
        txtDocumentDate.Text = thisDocInfo.documentDate
        DocExtrasSet(thisDocInfo.extraFields)

        ' With no category chosen yet, the header gives the title, the act's type and date and the authors
        If chkCategories.CheckedIndices.Count = 0 Then
            For Each index As Integer In {0, 1, 2, 5}
                chkCategories.SetItemChecked(index, True)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the print header in rtfPreview from the categories ticked in chkCategories: the title in its
    ''' font, colour and alignment, then a line for each field, after its caption when chkDisplayFields is
    ''' ticked. Empty fields are left out unless chkDisplayEmptyFields is ticked.
    ''' </summary>
    Public Sub HeaderPreview()
        Dim headerFields As New List(Of String())
        Dim authors As New List(Of authorInformations)
        Dim labelFont As Font = If(fieldLabelFont, New Font(rtfPreview.Font, FontStyle.Bold))
        Dim contentFont As Font = If(fieldContentFont, rtfPreview.Font)

        If Not IsNothing(authorList) Then
            For Each serializedAuthor As String In authorList
                Dim thisAuthor As New authorInformations
                Dim values() As String = serializedAuthor.Split(Chr(8))
                For i As Integer = 0 To Math.Min(values.Length, authorInformations.FIELDCOUNT) - 1
                    thisAuthor.fields(i) = values(i)
                Next
                authors.Add(thisAuthor)
            Next
        End If

        ' Caption and content of each category but the title, in the order of chkCategories
        For Each index As Integer In chkCategories.CheckedIndices
            Select Case index
                Case 1 : headerFields.Add({apiMessages_377, cmbActType.Text})
                Case 2 : headerFields.Add({apiMessages_378, txtDocumentDate.Text})
                Case 3 : headerFields.Add({apiMessages_379, lblActPlaceDisplayFullName.Text})
                Case 4
                    Dim imageNames As New List(Of String)
                    For Each thisImage As String In lstDocuments.Items
                        imageNames.Add(IO.Path.GetFileName(thisImage))
                    Next
                    headerFields.Add({apiMessages_380, String.Join(", ", imageNames)})
                Case 5 : headerFields.Add({apiMessages_382, String.Join("; ", authors.Select(Function(a) PersonText(a, True)))})
                Case 6 : headerFields.Add({apiMessages_382, String.Join(vbLf, authors.Select(Function(a) PersonText(a, False)))})
                Case 7 : headerFields.Add({apiMessages_383, cmbDocSource.Text})
                Case 8
                    headerFields.Add({apiMessages_385, If(chkUnknownCollectDate.Checked, apiMessages_384, dtpCollected.Value.ToShortDateString)})
                Case 9 : headerFields.Add({apiMessages_386, usrDocDealer.shortTextContent})
                Case 10 : headerFields.Add({apiMessages_386, PersonText(usrDocDealer.authorInformations, False)})
                Case 11 : headerFields.Add({apiMessages_387, txtViewsNumber.Text})
                Case 12 : headerFields.Add({apiMessages_388, txtFolioNumber.Text})
                Case 13 : headerFields.Add({apiMessages_335, rtfUserNotes.Text})
            End Select
        Next

        rtfPreview.Clear()
        If chkCategories.GetItemChecked(0) Then
            HeaderAppend(txtProjectTitle.Text & vbLf, If(titleFont, New Font(rtfPreview.Font.FontFamily, 14, FontStyle.Bold)), titleColor, titleAlign)
        End If
        For Each thisField As String() In headerFields
            If Len(Trim(thisField(1))) = 0 And Not chkDisplayEmptyFields.Checked Then Continue For
            If chkDisplayFields.Checked Then HeaderAppend(thisField(0) & " ", labelFont, fieldLabelColor, HorizontalAlignment.Left)
            HeaderAppend(thisField(1) & vbLf, contentFont, fieldContentColor, HorizontalAlignment.Left)
        Next
    End Sub

    ' Adds text at the end of rtfPreview in the given style (an empty colour writes black)
    Private Sub HeaderAppend(text As String, textFont As Font, textColor As Color, textAlign As HorizontalAlignment)
        Dim startPosition As Integer = rtfPreview.TextLength

        rtfPreview.AppendText(text)
        rtfPreview.Select(startPosition, rtfPreview.TextLength - startPosition)
        rtfPreview.SelectionFont = textFont
        rtfPreview.SelectionColor = If(textColor.IsEmpty, Color.Black, textColor)
        rtfPreview.SelectionAlignment = textAlign
        rtfPreview.Select(rtfPreview.TextLength, 0)
    End Sub

    ' A person on one line (usrPersonCoordinates' short text), or all of its fields
    Private Function PersonText(person As authorInformations, shortText As Boolean) As String
        If Not shortText Then Return String.Join(", ", person.fields.Where(Function(f) Len(Trim(f)) > 0))
        Using personView As New usrPersonCoordinates
            personView.authorInformations = person
            Return personView.shortTextContent
        End Using
    End Function
End Class
