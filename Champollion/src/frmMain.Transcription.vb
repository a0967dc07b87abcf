Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Fichier de transcription"
    Private Sub btnTextNew_Essential_Click(sender As Object, e As EventArgs) Handles btnTextNew_Essential.Click
        btnTextNew_Click(sender, e)
    End Sub

    Private Sub btnTextLoad_Essential_ButtonClick(sender As Object, e As EventArgs) Handles btnTextLoad_Essential.ButtonClick, btnTextLoad_File.ButtonClick
        btnTextLoad_Click(sender, e)
    End Sub

    Private Sub btnTextSave_Essential_Click(sender As Object, e As EventArgs) Handles btnTextSave_Essential.Click
        btnTextSave_Click(sender, e)
    End Sub

    ''' <summary>Un texte de la liste des fichiers récents ; celui qui ne s'ouvre plus peut en sortir.</summary>
    Private Sub btnTextLoad_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles btnTextLoad_All.DropDownItemClicked, btnTextLoad_Essential.DropDownItemClicked, btnTextLoad_File.DropDownItemClicked
        Dim fileName As String = CStr(e.ClickedItem.Tag)
        If Not RtfSaveBeforeLeaving() Then Exit Sub
        If OpenFileTextHandle(fileName, False) = 2 Then
            CheckInvalidEntryInMRU(fileName, MRU_Text)
            MRU_Text.write()
            MRUMenusRefresh()
        End If
    End Sub

    ''' <summary>Toute frappe rend le texte à enregistrer (pas les changements faits par le programme).</summary>
    Private Sub rtfExtTranscript_TextChanged(sender As Object, e As EventArgs) Handles rtfExtTranscript.TextChanged
        If rtfDoNotUpdate Then Exit Sub
        If Not rtfIsDirty Then
            rtfIsDirty = True
            FileNamesUpdate(mediaIndex, rtfFileName)
        End If
        RullerRefresh()
    End Sub

    ''' <summary>La description du document : les informations de la transcription (frmDocumentInfo).</summary>
    Private Sub btnDocDescription_All_Click(sender As Object, e As EventArgs) Handles btnDocDescription_All.Click, btnDocDescription_Essential.Click, btnDocDescription_File.Click, btnDocDescription_Links.Click
        mnuDocInfo_Click(sender, e)
    End Sub

    Private Sub mnuTranscriptionExternalEditor_Click(sender As Object, e As EventArgs) Handles mnuTranscriptionExternalEditor.Click
        btnRtfExternalEditor_Click(sender, e)
    End Sub
#End Region

#Region "Liste des textes"
    Private Sub btnTextList_Click(sender As Object, e As EventArgs) Handles btnTextList.Click, btnTextList_Essential.Click, mnuTextList.Click
        advancedTextList.Show()
        If advancedTextList.WindowState = FormWindowState.Minimized Then advancedTextList.WindowState = FormWindowState.Normal
        advancedTextList.BringToFront()
    End Sub

    Private Sub advancedTextList_LoadText(fileName As String) Handles advancedTextList.LoadText
        If Not RtfSaveBeforeLeaving() Then Exit Sub
        advancedTextList.Hide()
        If OpenFileTextHandle(fileName, False) = 2 Then
            MsgBox(apiMessages_395 & vbCrLf & fileName, MsgBoxStyle.Critical, appName)
        End If
    End Sub
#End Region

#Region "Couleurs et surlignage"
    Private Sub mnuTextForeColorBlack_Click(sender As Object, e As EventArgs) Handles mnuTextForeColorBlack.Click
        mnuSetForeColorBlack_All_Click(sender, e)
    End Sub
    Private Sub mnuTextForeColorRed_Click(sender As Object, e As EventArgs) Handles mnuTextForeColorRed.Click
        mnuSetForeColorRed_All_Click(sender, e)
    End Sub
    Private Sub mnuTextForeColorGreen_Click(sender As Object, e As EventArgs) Handles mnuTextForeColorGreen.Click
        mnuSetForeColorGreen_All_Click(sender, e)
    End Sub
    Private Sub mnuTextForeColorBlue_Click(sender As Object, e As EventArgs) Handles mnuTextForeColorBlue.Click
        mnuSetForeColorBlue_All_Click(sender, e)
    End Sub
    Private Sub mnuTextForeColorOther_Click(sender As Object, e As EventArgs) Handles mnuTextForeColorOther.Click
        mnuSetForeColorOther_All_Click(sender, e)
    End Sub

    Private Sub mnuTextBackColorYellow_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorYellow.Click, mnuEnlightYellow_Essential.Click
        mnuEnlightYellow_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorCyan_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorCyan.Click, mnuEnlightCyan_Essential.Click
        mnuEnlightCyan_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorDeepGreen_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorDeepGreen.Click
        mnuEnlightDeepGreen_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorOrange_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorOrange.Click
        mnuEnlightOrange_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorRed_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorRed.Click
        mnuEnlightRed_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorPink_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorPink.Click, mnuEnlightPink_Essential.Click
        mnuEnlightPink_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorBlue_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorBlue.Click
        mnuEnlightBlue_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorOther_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorOther.Click, mnuEnlightOther_Essential.Click
        mnuEnlightOther_All_Click(sender, e)
    End Sub
    Private Sub mnuTextBackColorCancel_Click(sender As Object, e As EventArgs) Handles mnuTextBackColorCancel.Click, mnuEnlightCancel_Essential.Click
        mnuEnlightCancel_All_Click(sender, e)
    End Sub
#End Region

#Region "Recherche, clavier étendu"
    Private Sub btnSearchReplace_Essential_Click(sender As Object, e As EventArgs) Handles btnSearchReplace_Essential.Click, btnSearchReplace_File.Click, mnuTextSearch.Click
        btnSearchReplace_Click(sender, e)
    End Sub

    Private Sub btnKeyboardExtended_Essential_Click(sender As Object, e As EventArgs) Handles btnKeyboardExtended_Essential.Click
        frmKb.Show()
        frmKb.BringToFront()
        rtfExtTranscript.Focus()
    End Sub

    ''' <summary>Le caractère frappé sur le clavier étendu remplace la sélection de la transcription.</summary>
    Private Sub frmKb_CharacterTyped(character As String) Handles frmKb.CharacterTyped
        rtfExtTranscript.SelectedText = character
        rtfExtTranscript.Focus()
    End Sub
#End Region

#Region "Affichage du texte : liens, règle, zoom"
    Private Sub mnuShowLinks_Click(sender As Object, e As EventArgs) Handles mnuShowLinks.Click
        btnShowLinks_All_Click(sender, e)
    End Sub

    Private Sub mnuHideLinks_Click(sender As Object, e As EventArgs) Handles mnuHideLinks.Click
        btnHideLinks_All_Click(sender, e)
    End Sub

    Private Sub mnuTextShowVRuller_Click(sender As Object, e As EventArgs) Handles mnuTextShowVRuller.Click
        btnLineCount_Click(sender, e)
    End Sub

    ''' <summary>Le zoom suit le curseur ; le texte n'en devient pas à enregistrer.</summary>
    Private Sub eSlTextZoom_valueChanged(sender As Object, e As EventArgs) Handles eSlTextZoom.valueChanged
        Dim wasDoNotUpdate As Boolean = rtfDoNotUpdate
        rtfDoNotUpdate = True
        rtfExtTranscript.ZoomFactor = CSng(eSlTextZoom.value / 100)
        rtfDoNotUpdate = wasDoNotUpdate
    End Sub

    ''' <summary>Le zoom choisi : la règle se redessine sur les nouvelles lignes, la main revient au texte.</summary>
    Private Sub eSlTextZoom_ValueChosen(sender As Object, e As EventArgs) Handles eSlTextZoom.ValueChosen
        RullerRefresh()
        rtfExtTranscript.Focus()
    End Sub

    ''' <summary>Un clic sur la barre du zoom remet le texte à 100 %.</summary>
    Private Sub pnlTxtZoom_MouseClick(sender As Object, e As MouseEventArgs) Handles pnlTxtZoom.MouseClick
        eSlTextZoom.value = eSlTextZoom.ResetValue
        RullerRefresh()
    End Sub
#End Region

#Region "Interactivité"
    Private Sub mnuInteractivity_Click(sender As Object, e As EventArgs) Handles mnuInteractivity.Click
        mnuInteractivitySettings_Click(sender, e)
    End Sub

    ''' <summary>Surligner ou non la ligne de la transcription liée au repère sous le pointeur.</summary>
    Private Sub mnuEnlightText_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightText_All.Click
        mainInteractivity.textEnlight = Not mainInteractivity.textEnlight
        mnuEnlightText_All.Checked = mainInteractivity.textEnlight
        If mainInteractivity.textEnlight Then Exit Sub
        ' La ligne surlignée reprend son texte d'avant
        If lastEnlightedLine > -1 And lastEnlightedLine <= UBound(rtfExtTranscript.Lines) Then
            Dim selStart As Integer = rtfExtTranscript.SelectionStart, selLength As Integer = rtfExtTranscript.SelectionLength
            rtfDoNotUpdate = True
            rtfExtTranscript.Select(rtfExtTranscript.GetFirstCharIndexFromLine(lastEnlightedLine), Len(rtfExtTranscript.Lines(lastEnlightedLine)))
            rtfExtTranscript.SelectedRtf = lastRtfLine
            rtfExtTranscript.Select(selStart, selLength)
            rtfDoNotUpdate = False
        End If
        lastEnlightedLine = -1
    End Sub
#End Region

#Region "Lien implicite"
    ''' <summary>
    ''' Rompt le lien entre l'image et la transcription ouverte : les repères qui ne font que lier
    ''' (catégorie 2) sont retirés, les autres ne renvoient plus au texte ; les repères sont enregistrés.
    ''' </summary>
    Private Sub btnImplicitUnlink_Click(sender As Object, e As EventArgs) Handles btnImplicitUnlink.Click, btnImplicitUnlink_Advanced.Click
        If IsNothing(markersList) Or IsNothing(mediaList) Then Exit Sub
        If mediaIndex < 0 Or mediaIndex > UBound(mediaList) Then Exit Sub
        Dim kept As New List(Of markerItem)
        For Each thisMarker As markerItem In markersList
            If Not IsNothing(thisMarker) AndAlso String.Compare(thisMarker.linkedToTranscription, rtfFileName, True) = 0 Then
                If thisMarker.category = 2 Then Continue For
                thisMarker.linkedToTranscription = ""
            End If
            kept.Add(thisMarker)
        Next
        markersList = If(kept.Count > 0, kept.ToArray, Nothing)
        currentMarker = Math.Min(currentMarker, kept.Count - 1)
        WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        lastEnlightedLine = -1
        UnlinkMediaButtonUpdate()
        btnLinkTextToMarkersUpdate(markersList)
        If Not bgwBuildListOfLinks.IsBusy Then bgwBuildListOfLinks.RunWorkerAsync()
        pnlMain.Refresh()
    End Sub
#End Region

#Region "Sauts de page et de section"
    ' Un saut est un paragraphe du texte : son libellé entre des filets (frmPageBreakSetup.BreakLine).
    Private Shared ReadOnly breakRule As New String(ChrW(&H2014), 6)

    ''' <summary>Le libellé d'une ligne de saut ("Folio 12"), Nothing pour une ligne de texte.</summary>
    Friend Shared Function PageBreakLabel(line As String) As String
        If Not (line.StartsWith(breakRule) Or line.EndsWith(breakRule)) Then Return Nothing
        Return line.Trim(ChrW(&H2014), " "c)
    End Function

    ''' <summary>Les libellés des sauts qui précèdent le curseur, du dernier au premier.</summary>
    Private Function PageBreaksBefore() As List(Of String)
        Dim lines() As String = rtfExtTranscript.Text.Substring(0, rtfExtTranscript.SelectionStart).Split(ChrW(10))
        Return lines.Reverse().Select(Function(l) PageBreakLabel(l)).Where(Function(l) l IsNot Nothing).ToList()
    End Function

    ''' <summary>Le libellé du saut suivant : "Folio 13" après "Folio 12", "Folio 1" s'il n'y en a pas.</summary>
    Private Function PageBreakNextLabel(caption As String) As String
        Dim lastOne As String = PageBreaksBefore().FirstOrDefault(Function(l) l.StartsWith(caption & " "))
        Return caption & " " & (If(lastOne Is Nothing, 0, CInt(Val(lastOne.Substring(caption.Length)))) + 1)
    End Function

    ''' <summary>Ecrit un saut au curseur, dans le format choisi en dernier dans frmPageBreakSetup.</summary>
    Private Sub PageBreakInsert(breakText As String)
        frmPageBreakSetup.SetPageBreak(breakText)
        frmPageBreakSetup.InsertBreak(rtfExtTranscript)
        RtfFormatted()
    End Sub

    ''' <summary>La fenêtre des sauts sur le libellé donné : True quand l'utilisateur la valide.</summary>
    Private Function PageBreakDialog(breakText As String) As Boolean
        frmPageBreakSetup.SetPageBreak(breakText)
        frmPageBreakSetup.ShowDialog(Me)
        Return frmPageBreakSetup.answer = MsgBoxResult.Ok
    End Function

    ''' <summary>
    ''' Ecrit au curseur le saut que la fenêtre des sauts vient de valider ; quand l'utilisateur l'a
    ''' demandé, chaque saut du texte reprend ce format en gardant son libellé.
    ''' </summary>
    Private Sub PageBreakWrite()
        frmPageBreakSetup.InsertBreak(rtfExtTranscript)
        If frmPageBreakSetup.applyToAll Then
            ' Chaque saut reste une ligne : le curseur revient au début de la sienne
            Dim caretLine As Integer = rtfExtTranscript.Text.Substring(0, rtfExtTranscript.SelectionStart).Count(Function(c) c = ChrW(10))
            Dim lineStart As Integer = 0
            Do While lineStart < rtfExtTranscript.TextLength
                Dim text As String = rtfExtTranscript.Text
                Dim lineEnd As Integer = text.IndexOf(ChrW(10), lineStart)
                If lineEnd < 0 Then lineEnd = text.Length
                Dim label As String = PageBreakLabel(text.Substring(lineStart, lineEnd - lineStart))
                If label IsNot Nothing Then
                    ' Réécrit au début de l'ancien, retiré ensuite : la ligne suivante garde sa mise en forme
                    rtfExtTranscript.Select(lineStart, 0)
                    frmPageBreakSetup.SetPageBreak(label)
                    frmPageBreakSetup.InsertBreak(rtfExtTranscript)
                    PageBreakRemove(rtfExtTranscript.SelectionStart, lineEnd - lineStart)
                    lineEnd = rtfExtTranscript.SelectionStart - 1
                End If
                lineStart = lineEnd + 1
            Loop
            rtfExtTranscript.Select(rtfExtTranscript.Text.Split(ChrW(10)).Take(caretLine).Sum(Function(l) l.Length + 1), 0)
        End If
        RtfFormatted()
    End Sub

    ''' <summary>La ligne de saut sous le curseur : son début et sa longueur, Nothing hors d'un saut.</summary>
    Private Function PageBreakAtCaret(ByRef lineStart As Integer, ByRef lineLength As Integer) As String
        Dim text As String = rtfExtTranscript.Text
        Dim caret As Integer = rtfExtTranscript.SelectionStart
        lineStart = If(caret = 0, 0, text.LastIndexOf(ChrW(10), caret - 1) + 1)
        Dim lineEnd As Integer = text.IndexOf(ChrW(10), caret)
        If lineEnd < 0 Then lineEnd = text.Length
        lineLength = lineEnd - lineStart
        Return PageBreakLabel(text.Substring(lineStart, lineLength))
    End Function

    ''' <summary>Retire la ligne donnée avec sa fin de ligne ; le curseur reste à sa place, la ligne suivante garde son alignement.</summary>
    Private Sub PageBreakRemove(lineStart As Integer, lineLength As Integer)
        ' Sous Mono la ligne suivante prendrait celui de la ligne retirée
        rtfExtTranscript.Select(Math.Min(lineStart + lineLength + 1, rtfExtTranscript.TextLength), 0)
        Dim nextAlignment As HorizontalAlignment = rtfExtTranscript.SelectionAlignment
        rtfExtTranscript.Select(lineStart, Math.Min(lineLength + 1, rtfExtTranscript.TextLength - lineStart))
        rtfExtTranscript.SelectedText = ""
        rtfExtTranscript.Select(lineStart, 0)
        rtfExtTranscript.SelectionAlignment = nextAlignment
    End Sub

    ' Le bouton lui-même : la fenêtre des sauts, sur le folio suivant
    Private Sub btnPageBreakSelect_All_ButtonClick(sender As Object, e As EventArgs) Handles btnPageBreakSelect_All.ButtonClick, btnPageBreakSelect_Essential.Click, btnPageBreak_Paragraph.ButtonClick
        If PageBreakDialog(PageBreakNextLabel(apiMessages_1553)) Then PageBreakWrite()
    End Sub

    Private Sub mnuNextFolio_All_Click(sender As Object, e As EventArgs) Handles mnuNextFolio_All.Click, mnuNextFolio_Paragraph.Click
        PageBreakInsert(PageBreakNextLabel(apiMessages_1553))
    End Sub

    Private Sub mnuNextView_All_Click(sender As Object, e As EventArgs) Handles mnuNextView_All.Click, mnuNextDocument_Paragraph.Click
        PageBreakInsert(PageBreakNextLabel(apiMessages_1552))
    End Sub

    Private Sub mnuCustomPageBreak_All_Click(sender As Object, e As EventArgs) Handles mnuCustomPageBreak_All.Click, mnuCustomPageBreak_Paragraph.Click
        If PageBreakDialog("") Then PageBreakWrite()
    End Sub

    ''' <summary>
    ''' Saut de section : les réglages des sauts automatiques (numéro, date, nom de l'image ou du
    ''' texte) donnent son libellé.
    ''' </summary>
    Private Sub mnuTextSectionBreak_Click(sender As Object, e As EventArgs) Handles mnuTextSectionBreak.Click
        frmAutoPageBreakSettings.ShowDialog(Me)
        If frmAutoPageBreakSettings.answer <> MsgBoxResult.Ok Then Exit Sub
        Dim source As String = rtfFileName
        If Not IsNothing(mediaList) AndAlso mediaIndex >= 0 AndAlso mediaIndex <= UBound(mediaList) Then source = mediaList(mediaIndex).filePath
        PageBreakInsert(frmAutoPageBreakSettings.GetBreakText(source, PageBreaksBefore().Count + 1, Now))
    End Sub

    ''' <summary>Un clic droit sur une ligne de saut y met le curseur et ouvre son menu (modifier, supprimer).</summary>
    Private Sub rtfExtTranscript_MouseUp(sender As Object, e As MouseEventArgs) Handles rtfExtTranscript.MouseUp
        If e.Button <> MouseButtons.Right Then Exit Sub
        mouseLastRightClick = e.Location
        rtfExtTranscript.Select(rtfExtTranscript.GetCharIndexFromPosition(e.Location), 0)
        If PageBreakAtCaret(0, 0) IsNot Nothing Then mnuPageBreakOptions.Show(rtfExtTranscript, e.Location)
    End Sub

    ''' <summary>Le saut sous le curseur est réécrit avec ce que la fenêtre des sauts en fait.</summary>
    Private Sub mnuPageBreakModify_Click(sender As Object, e As EventArgs) Handles mnuPageBreakModify.Click
        Dim lineStart, lineLength As Integer
        Dim label As String = PageBreakAtCaret(lineStart, lineLength)
        If label Is Nothing OrElse Not PageBreakDialog(label) Then Exit Sub
        ' Le nouveau s'écrit au début de l'ancien, retiré ensuite : la ligne suivante garde sa mise en forme
        rtfExtTranscript.Select(lineStart, 0)
        PageBreakWrite()
        If PageBreakAtCaret(lineStart, lineLength) IsNot Nothing Then PageBreakRemove(lineStart, lineLength)
    End Sub

    Private Sub mnuPageBreakDelete_Click(sender As Object, e As EventArgs) Handles mnuPageBreakDelete.Click
        Dim lineStart, lineLength As Integer
        If PageBreakAtCaret(lineStart, lineLength) Is Nothing Then Exit Sub
        PageBreakRemove(lineStart, lineLength)
        RtfFormatted()
    End Sub
#End Region

End Class
