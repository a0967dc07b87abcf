Imports System.IO
Imports System.Text
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Fichier de transcription"
    ''' <summary>
    ''' Ouvre une transcription (RTF avec ses métadonnées, ou texte) : 0 quand elle est ouverte, 2
    ''' quand elle ne peut pas l'être (tmrMain réessaie alors la relecture). reload : relecture du
    ''' même fichier, qui n'entre pas dans les fichiers récents.
    ''' </summary>
    Private Function OpenFileTextHandle(fileName As String, reload As Boolean) As Integer
        ' An empty name or a missing file returns 2, the same code as a read error, so tmrMain's
        ' reload retry keeps waiting for a file that has not appeared yet.
        If Len(fileName) = 0 OrElse Not File.Exists(fileName) Then Return 2
        Try
            ' The flag stays True only while the control's content is replaced, and both the
            ' success and the failure paths set it back to False.
            rtfDoNotUpdate = True
            Select Case Path.GetExtension(fileName).ToLowerInvariant
                Case ".txt"
                    ' A .txt file is read with Encoding.Default, the same encoding RTFSaveFile
                    ' writes it with. Its metadata is emptied, so a plain text file never carries
                    ' any.
                    rtfExtTranscript.Text = File.ReadAllText(fileName, Encoding.Default)
                    rtfExtTranscript.metaData = ""
                Case ".htm", ".html"
                    ' HTML is loaded as plain text, so its tags appear as raw text in the editor.
                    rtfExtTranscript.LoadFile(fileName, RichTextBoxStreamType.PlainText)
                    rtfExtTranscript.metaData = ""
                Case Else
                    ' Every other extension, .rtf included, goes through loadFileSplitMetaData,
                    ' which separates out the metadata group that RTFSaveFile inserts.
                    rtfExtTranscript.loadFileSplitMetaData(fileName)
            End Select
        Catch ex As Exception
            ' On failure, rtfFileName and the dirty flags are left untouched, so the previously
            ' opened name stays current.
            ChpExtUtils.LogAddEntry("OpenFileTextHandle " & fileName & ": " & ex.Message, 1)
            rtfDoNotUpdate = False
            Return 2
        End Try
        rtfDoNotUpdate = False
        rtfFileName = fileName
        rtfIsDirty = False
        rtfIsFormatted = False
        lastEnlightedLine = -1
        ' tmrMain passes reload True when it re-reads the same file, so repeated reloads do not
        ' add entries to the recent files.
        If Not reload Then
            MRU_Text.add(fileName)
            MRU_Text.write()
            MRUMenusRefresh()
        End If
        FileNamesUpdate(mediaIndex, rtfFileName)
        ' Les images liées à ce texte (bgwBuildListOfLinks), puis les boutons qui les ouvrent
        If Not bgwBuildListOfLinks.IsBusy Then bgwBuildListOfLinks.RunWorkerAsync()
        UnlinkMediaButtonUpdate()
        RullerRefresh()
        Return 0
    End Function

    ''' <summary>
    ''' Enregistre la transcription sous rtfFileName : le RTF avec ses métadonnées dans le groupe
    ''' que RichTextBoxExtended.loadFileSplitMetaData relit (le texte seul pour un .txt).
    ''' </summary>
    Private Sub RTFSaveFile()
        ' With no file name yet, Save As takes over. It sets rtfFileName and calls back here, and
        ' if its dialog is cancelled, rtfIsDirty stays True.
        If rtfFileName = noTranscription Then
            btnTextSaveAs_Click(Me, EventArgs.Empty)
            Exit Sub
        End If
        Try
            If Path.GetExtension(rtfFileName).ToLowerInvariant = ".txt" Then
                File.WriteAllText(rtfFileName, rtfExtTranscript.Text, Encoding.Default)
            Else
                Dim content As String = rtfExtTranscript.Rtf
                ' The metadata goes right after the six-character header "{\rtf1". For example,
                ' "{\rtf1\ansi..." becomes "{\rtf1" & METADATAGROUP & metadata & "}\ansi...".
                ' Empty metadata, or content without that header, is written unchanged.
                If Len(rtfExtTranscript.metaData) > 0 And content.StartsWith("{\rtf1") Then
                    content = content.Insert(6, RichTextBoxExtended.METADATAGROUP & rtfExtTranscript.metaData & "}")
                End If
                File.WriteAllText(rtfFileName, content, Encoding.Default)
            End If
            ' The dirty flag is cleared only after the write succeeds. An exception skips this
            ' line, and RtfSaveBeforeLeaving reads the flag still set as a failed save.
            rtfIsDirty = False
            FileNamesUpdate(mediaIndex, rtfFileName)
        Catch ex As Exception
            ' The error is shown and swallowed, so callers learn of it only through rtfIsDirty.
            MsgBox(ex.Message & vbCrLf & rtfFileName, MsgBoxStyle.Critical, appName)
        End Try
    End Sub

    ''' <summary>Texte modifié et non enregistré : l'enregistrer d'abord ? False quand l'utilisateur renonce.</summary>
    Private Function RtfSaveBeforeLeaving() As Boolean
        If Not rtfIsDirty Then Return True
        Select Case MsgBox(apiMessages_846, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, appName)
            Case MsgBoxResult.Yes
                RTFSaveFile()
                ' Yes continues only if the save really cleared the flag. A failed write, or a
                ' Save As dialog cancelled from RTFSaveFile, keeps the current text and aborts the
                ' caller's action.
                Return Not rtfIsDirty
            Case MsgBoxResult.No
                Return True
        End Select
        ' Cancel, or closing the box, lands here and stops the caller.
        Return False
    End Function

    Private Sub btnTextNew_Click(sender As Object, e As EventArgs)
        If Not RtfSaveBeforeLeaving() Then Exit Sub
        ' The editor is emptied and the name is set to noTranscription, so the next save goes
        ' through Save As.
        rtfDoNotUpdate = True
        rtfExtTranscript.Clear()
        rtfExtTranscript.metaData = ""
        rtfDoNotUpdate = False
        rtfFileName = noTranscription
        rtfIsDirty = False
        rtfIsFormatted = False
        ' A new text has no linked images. The list is dropped and the link buttons are refreshed
        ' directly, where opening a file would start bgwBuildListOfLinks instead.
        listOfImages = Nothing
        FileNamesUpdate(mediaIndex, rtfFileName)
        OpenLinkedMediaButtonUpdate()
        UnlinkMediaButtonUpdate()
        RullerRefresh()
    End Sub

    Private Sub btnTextLoad_Click(sender As Object, e As EventArgs)
        If Not RtfSaveBeforeLeaving() Then Exit Sub
        ' Cancelling the file dialog leaves the current transcription as it was.
        If dlgOpenFileText.ShowDialog() = DialogResult.OK Then
            ' Result 2 covers both a missing file and a read exception.
            If OpenFileTextHandle(dlgOpenFileText.FileName, False) = 2 Then
                MsgBox(apiMessages_395 & vbCrLf & dlgOpenFileText.FileName, MsgBoxStyle.Critical, appName)
            End If
        End If
    End Sub

    Private Sub btnTextSave_Click(sender As Object, e As EventArgs)
        RTFSaveFile()
    End Sub

    Private Sub btnTextSaveAs_Click(sender As Object, e As EventArgs)
        ' The dialog is preset to the current file's folder and name only when there is one.
        ' Otherwise it keeps its previous values.
        If rtfFileName <> noTranscription Then
            dlgSaveTextAs.InitialDirectory = Path.GetDirectoryName(rtfFileName)
            dlgSaveTextAs.FileName = Path.GetFileName(rtfFileName)
        End If
        If dlgSaveTextAs.ShowDialog() = DialogResult.OK Then
            ' The new name is adopted before saving, because RTFSaveFile writes to rtfFileName.
            rtfFileName = dlgSaveTextAs.FileName
            RTFSaveFile()
            MRU_Text.add(rtfFileName)
            MRU_Text.write()
            MRUMenusRefresh()
        End If
    End Sub

    ''' <summary>Largeur imprimable de la page : en centièmes de pouce (impression), ou en pixels de l'éditeur.</summary>
    Private Function GetPageWidth(inPrinterUnits As Boolean) As Integer
        Dim printable As Integer
        Try
            With prnMainPrintDocument.DefaultPageSettings
                ' The result is in hundredths of an inch, the PageSettings unit. For example, a
                ' Letter page at 850 wide with 100 margins on each side gives 650.
                printable = .Bounds.Width - .Margins.Left - .Margins.Right
            End With
        Catch ex As Exception
            ' Pas d'imprimante : une page A4 (8,27 pouces) aux marges de 1 pouce
            printable = 627
        End Try
        If inPrinterUnits Then Return printable
        Using g As Graphics = rtfExtTranscript.CreateGraphics()
            ' Hundredths of an inch are converted to pixels at the editor's DPI. For example, 627
            ' at 96 DPI gives 601.92, which CInt rounds to 602.
            Return CInt(printable * g.DpiX / 100)
        End Using
    End Function
#End Region

#Region "Mise en forme"
    ''' <summary>Toute mise en forme rend le texte à enregistrer.</summary>
    Private Sub RtfFormatted()
        ' Each formatting handler calls this after applying its change, so any formatting marks
        ' the text as needing a save and refreshes the displayed names.
        rtfIsFormatted = True
        rtfIsDirty = True
        FileNamesUpdate(mediaIndex, rtfFileName)
    End Sub

    Private Sub btnFontSelect_Click(sender As Object, e As EventArgs)
        ' SelectionFont vaut Nothing sur une sélection de plusieurs polices : le dialogue garde alors la sienne
        If Not IsNothing(rtfExtTranscript.SelectionFont) Then dlgFontDialog.Font = rtfExtTranscript.SelectionFont
        dlgFontDialog.Color = rtfExtTranscript.SelectionColor
        ' Cancelling the dialog changes nothing and leaves the dirty flag as it was.
        If dlgFontDialog.ShowDialog() = DialogResult.OK Then
            rtfExtTranscript.SelectionFont = dlgFontDialog.Font
            rtfExtTranscript.SelectionColor = dlgFontDialog.Color
            RtfFormatted()
        End If
    End Sub

    Private Sub btnTextColor_Click(sender As Object, e As EventArgs)
        dlgColorDialog.Color = rtfExtTranscript.SelectionColor
        If dlgColorDialog.ShowDialog() = DialogResult.OK Then
            rtfExtTranscript.SelectionColor = dlgColorDialog.Color
            RtfFormatted()
        End If
    End Sub

    Private Sub btnBold_Click(sender As Object, e As EventArgs)
        ' The four style buttons differ only in the FontStyle flag they pass, and each one marks
        ' the text formatted afterwards.
        RtfSelectionStyleToggle(rtfExtTranscript, FontStyle.Bold)
        RtfFormatted()
    End Sub

    Private Sub btnItalic_Click(sender As Object, e As EventArgs)
        RtfSelectionStyleToggle(rtfExtTranscript, FontStyle.Italic)
        RtfFormatted()
    End Sub

    Private Sub btnUnderline_Click(sender As Object, e As EventArgs)
        RtfSelectionStyleToggle(rtfExtTranscript, FontStyle.Underline)
        RtfFormatted()
    End Sub

    Private Sub btnStrike_Click(sender As Object, e As EventArgs)
        RtfSelectionStyleToggle(rtfExtTranscript, FontStyle.Strikeout)
        RtfFormatted()
    End Sub

    ''' <summary>
    ''' Exposant (direction 1) ou indice (-1) : la sélection monte ou descend d'une demi-hauteur et
    ''' rapetisse ; un second appui la remet à sa place et à sa taille.
    ''' </summary>
    Private Sub RtfCharOffsetToggle(direction As Integer)
        RtfSelectionOffsetToggle(rtfExtTranscript, direction)
        RtfFormatted()
    End Sub

    Private Sub btnExp_Click(sender As Object, e As EventArgs)
        RtfCharOffsetToggle(1)
    End Sub

    Private Sub btnIndex_Click(sender As Object, e As EventArgs)
        RtfCharOffsetToggle(-1)
    End Sub

    Private Sub btnJustifyLeft_Click(sender As Object, e As EventArgs)
        ' SelectionAlignment applies to every paragraph touched by the selection, not just the
        ' selected characters.
        rtfExtTranscript.SelectionAlignment = HorizontalAlignment.Left
        RtfFormatted()
    End Sub

    Private Sub btnJustifyCenter_Click(sender As Object, e As EventArgs)
        rtfExtTranscript.SelectionAlignment = HorizontalAlignment.Center
        RtfFormatted()
    End Sub

    Private Sub btnJustifyRight_Click(sender As Object, e As EventArgs)
        rtfExtTranscript.SelectionAlignment = HorizontalAlignment.Right
        RtfFormatted()
    End Sub

    Private Sub btnSearchReplace_Click(sender As Object, e As EventArgs)
        ' The search window is given the transcript control before it is shown. Show opens it
        ' modeless, so the editor stays usable.
        frmTextSearch.SetLocalRtf(rtfExtTranscript)
        frmTextSearch.Show()
    End Sub
#End Region

#Region "Surlignage"
    Private Sub TextEnlight(thisColor As Color)
        ' All highlight menu items go through here, with the background colour as the only
        ' difference.
        RtfBackgroundSet(rtfExtTranscript, thisColor)
        RtfFormatted()
    End Sub

    Private Sub mnuEnlightYellow_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightYellow_All.Click
        TextEnlight(Color.Yellow)
    End Sub

    Private Sub mnuEnlightCyan_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightCyan_All.Click
        TextEnlight(Color.Cyan)
    End Sub

    Private Sub mnuEnlightLightGreen_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightLightGreen_All.Click
        TextEnlight(Color.LightGreen)
    End Sub

    Private Sub mnuEnlightDeepGreen_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightDeepGreen_All.Click
        ' The deep green item uses Color.Green.
        TextEnlight(Color.Green)
    End Sub

    Private Sub mnuEnlightOrange_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightOrange_All.Click
        TextEnlight(Color.Orange)
    End Sub

    Private Sub mnuEnlightPink_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightPink_All.Click
        TextEnlight(Color.Pink)
    End Sub

    Private Sub mnuEnlightRed_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightRed_All.Click
        TextEnlight(Color.Red)
    End Sub

    Private Sub mnuEnlightBlue_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightBlue_All.Click
        TextEnlight(Color.Blue)
    End Sub

    Private Sub mnuEnlightCancel_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightCancel_All.Click
        ' Removing the highlight is done by setting a Transparent background, not by a separate
        ' call.
        TextEnlight(Color.Transparent)
    End Sub

    Private Sub mnuEnlightOther_All_Click(sender As Object, e As EventArgs) Handles mnuEnlightOther_All.Click
        ' Cancelling the colour dialog applies nothing and does not mark the text dirty.
        If dlgColorDialog.ShowDialog() = DialogResult.OK Then TextEnlight(dlgColorDialog.Color)
    End Sub
#End Region

End Class
