Imports System.IO
Imports ChpExt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Disposition de la fenêtre"
    ''' <summary>
    ''' Place les panneaux des deux côtés du séparateur : côté image le menu en haut, la barre de
    ''' zoom en bas, les outils à droite, l'image (et l'image de comparaison) au milieu ; côté texte
    ''' les boutons en haut, le zoom du texte en bas, la règle à gauche et la transcription.
    ''' </summary>
    Public Sub ResizeHandle()
        Try
            SuspendLayout()
            ' Côté image
            Dim side As Control = sContMain.Panel1
            Dim top As Integer = If(tabImageMenu.Visible, tabImageMenu.Bottom, 0)
            Dim bottom As Integer = side.ClientSize.Height - If(pnlZoom.Visible, pnlZoom.Height, 0)
            Dim right As Integer = side.ClientSize.Width
            If pnlTools.Visible Then
                right = Math.Max(0, right - pnlTools.Width)
                pnlTools.SetBounds(right, top, pnlTools.Width, Math.Max(0, side.ClientSize.Height - top))
                tabTools.Height = Math.Max(100, pnlTools.Height - tabTools.Top - 4)
            End If
            If pnlZoom.Visible Then pnlZoom.SetBounds(0, bottom, Math.Max(1, right), pnlZoom.Height)
            Dim area As New Rectangle(0, top, Math.Max(1, right), Math.Max(1, bottom - top))
            If pnlCompare.Visible And mnuMainDisplayHCompare_All.Checked Then
                ' Comparaison horizontale : les deux images côte à côte
                pnlMain.SetBounds(area.X, area.Y, area.Width \ 2, area.Height)
                pnlCompare.SetBounds(area.X + area.Width \ 2, area.Y, area.Width - area.Width \ 2, area.Height)
            ElseIf pnlCompare.Visible Then
                ' Comparaison verticale : l'une au-dessus de l'autre
                pnlMain.SetBounds(area.X, area.Y, area.Width, area.Height \ 2)
                pnlCompare.SetBounds(area.X, area.Y + area.Height \ 2, area.Width, area.Height - area.Height \ 2)
            Else
                pnlMain.SetBounds(area.X, area.Y, area.Width, area.Height)
            End If
            lblAddImage.Location = New Point(area.X + Math.Max(0, (area.Width - lblAddImage.Width) \ 2), area.Y + Math.Max(0, (area.Height - lblAddImage.Height) \ 2))

            ' Côté texte
            side = sContMain.Panel2
            top = If(tabTextButtons.Visible, tabTextButtons.Bottom, 0)
            bottom = Math.Max(top, side.ClientSize.Height - pnlTxtZoom.Height)
            pnlTxtZoom.SetBounds(0, bottom, side.ClientSize.Width, pnlTxtZoom.Height)
            Dim left As Integer = 0
            If pnlVRuller.Visible Then
                pnlVRuller.SetBounds(0, top, pnlVRuller.Width, bottom - top)
                left = pnlVRuller.Width
            End If
            rtfExtTranscript.SetBounds(left, top, Math.Max(1, side.ClientSize.Width - left), Math.Max(1, bottom - top))
            ResumeLayout()
            RullerRefresh()
        Catch ex As Exception
            ResumeLayout()
            ChpExtUtils.LogAddEntry(apiMessages_781 & ex.Message, 1)
        End Try
    End Sub

    ''' <summary>Montre ou cache la boîte à outils de l'image.</summary>
    Private Sub btnShowTools_All_Click(sender As Object, e As EventArgs) Handles btnShowTools_All.Click
        ' Sans image les outils n'ont rien à traiter
        If IsNothing(pnlMain.GetImage()) Then Exit Sub
        pnlTools.Visible = Not pnlTools.Visible
        pnlToolsVisible = pnlTools.Visible
        ResizeHandle()
    End Sub

    ''' <summary>Image seule, ou image traitée comparée à l'originale (côte à côte ou l'une sur l'autre).</summary>
    Private Sub DisplayModeSet(compareMode As Integer)
        mnuMainDisplayNormal_Essential.Checked = (compareMode = 0)
        mnuMainDisplayNormal_All.Checked = (compareMode = 0)
        mnuMainDisplayNormal_Disposition.Checked = (compareMode = 0)
        mnuMainDisplayNormal_Settings.Checked = (compareMode = 0)
        mnuMainDisplayVCompare_Essential.Checked = (compareMode = 1)
        mnuMainDisplayVCompare_All.Checked = (compareMode = 1)
        mnuMainDisplayVCompare_Disposition.Checked = (compareMode = 1)
        mnuMainDisplayVCompare_Settings.Checked = (compareMode = 1)
        mnuMainDisplayHCompare_Essential.Checked = (compareMode = 2)
        mnuMainDisplayHCompare_All.Checked = (compareMode = 2)
        mnuMainDisplayHCompare_Disposition.Checked = (compareMode = 2)
        mnuMainDisplayHCompare_Settings.Checked = (compareMode = 2)
        pnlCompare.Visible = (compareMode <> 0) And Not IsNothing(pnlMain.GetImage())
        ResizeHandle()
        If pnlCompare.Visible Then
            ' Même zoom et même zone que l'image principale (voir pnlMain_ZoomChanged)
            pnlCompare.SetZoomMode(pnlMain.zoomMode)
            pnlCompare.SetZoomRatio(pnlMain.zoomRatio)
            pnlCompare.SetViewArea(pnlMain.GetViewArea)
        End If
        refreshMarkersTimer = 0
    End Sub

    Private Sub mnuMainDisplayNormal_All_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayNormal_All.Click
        DisplayModeSet(0)
    End Sub

    Private Sub mnuMainDisplayVCompare_All_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayVCompare_All.Click
        DisplayModeSet(1)
    End Sub

    Private Sub mnuMainDisplayHCompare_All_Click(sender As Object, e As EventArgs) Handles mnuMainDisplayHCompare_All.Click
        DisplayModeSet(2)
    End Sub

    ''' <summary>
    ''' Taille des icônes des barres d'outils (IconSize : 0 normale, 1 grande), ici et dans la
    ''' fenêtre d'extraction graphique.
    ''' </summary>
    Public Sub SkinSet()
        Dim iconSide As Integer = If(IconSize = MainApp.iconsSize.largeSize, 48, 32)
        For Each thisStrip As ToolStrip In New ToolStrip() {tStripMediaEssential, tStripMedia, tStripDisposition, tStripMediaList,
                                                            tStripSettings, tStripMediaFiles, tStripMarkersShow, tStripMarkersModify,
                                                            tStripMarkerFrame, tStripAdvanced, tStripTextEssential, tStripTranscript_All,
                                                            tStripTranscript_File, tStripTranscript_Font, tStripTranscript_Paragraph,
                                                            tStripTranscript_Links}
            thisStrip.ImageScalingSize = New Size(iconSide, iconSide)
        Next
        ' Les onglets suivent la hauteur des barres (96 et 86 pour les icônes de 48)
        tabImageMenu.Height = iconSide + 48
        tabTextButtons.Height = iconSide + 38
        graphPick.SkinSet(IconSize)
        ResizeHandle()
    End Sub

    ''' <summary>Remplit les menus des fichiers récents (images et transcriptions).</summary>
    Public Sub MRUMenusRefresh()
        MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_Essential)
        MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_All)
        MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_mediaFiles)
        MRU_Picture.toolStripButtonMenuUpdate(btnAddMedia_mediaList)
        MRU_Picture.toolStripMenuUpdate(mnuNewMediaOpen)
        MRU_Text.toolStripButtonMenuUpdate(btnTextLoad_Essential)
        MRU_Text.toolStripButtonMenuUpdate(btnTextLoad_All)
        MRU_Text.toolStripButtonMenuUpdate(btnTextLoad_File)
    End Sub

    ''' <summary>
    ''' Noms de l'image (avec sa place dans la liste) et de la transcription (* quand elle n'est pas
    ''' enregistrée), dans les étiquettes et le titre de la fenêtre.
    ''' </summary>
    Public Sub FileNamesUpdate(thisMediaIndex As Integer, thisRtfFileName As String)
        Dim mediaName As String = apiMessages_493
        If Not IsNothing(mediaList) AndAlso thisMediaIndex > -1 AndAlso thisMediaIndex <= UBound(mediaList) Then
            mediaName = Path.GetFileName(mediaList(thisMediaIndex).filePath) & "  (" & (thisMediaIndex + 1) & "/" & (UBound(mediaList) + 1) & ")"
        End If
        Dim textName As String = apiMessages_778
        If thisRtfFileName <> noTranscription Then textName = Path.GetFileName(thisRtfFileName)
        If rtfIsDirty Then textName &= " *"
        lblMediaName.Text = mediaName
        lblTextName.Text = textName
        ' La description du document est celle d'une transcription : ses boutons servent dès qu'une est ouverte
        For Each docButton As ToolStripButton In {btnDocDescription_All, btnDocDescription_Essential, btnDocDescription_File, btnDocDescription_Links}
            docButton.Enabled = (thisRtfFileName <> noTranscription)
        Next
        Me.Text = appName & " - " & mediaName & " - " & textName
    End Sub
#End Region

#Region "Loi de contraste"
    ''' <summary>Dessine la loi de contraste dans pnlContrast (voir ContrastLawDraw).</summary>
    Public Sub ContrastDisplay(ByRef imgProcess As ImgProcessParameters)
        pnlContrast.BackgroundImage = ContrastLawDraw(imgProcess, rdContrastBySteps.Checked)
    End Sub

    ''' <summary>Réglages de l'image ouverte, lus par le panneau des réglages détaché.</summary>
    Public Function GetImgProcess() As ImgProcessParameters
        Return imgProcess
    End Function

    ''' <summary>
    ''' Draws the 256-entry contrast law on a 256x256 bitmap, with y counted upward from the bottom
    ''' row 255; the vertices of the curve too when showSteps (contrast by steps).
    ''' </summary>
    Friend Shared Function ContrastLawDraw(ByRef imgProcess As ImgProcessParameters, showSteps As Boolean) As Bitmap
        Dim cB As Bitmap
        Dim crtIndex As Integer
        Dim penColor As Color
        Dim pDraw As Pen
        Dim simpleBarPen As Pen
        Dim contrastLaw() As Byte
        Dim pointIndex As Integer

        cB = New Bitmap(256, 256)

        contrastLaw = imgProcess.contrastLaw

        simpleBarPen = New Pen(Color.Cyan, 3)
        Using graphContrast As Graphics = Graphics.FromImage(cB)
            With graphContrast
                .Clear(Color.Black)
                ' Each column x is filled from the bottom in the grey level equal to its law
                ' value. The cyan line joins consecutive points, and the crtIndex < 256 test keeps
                ' it from reading entry 256.
                For crtIndex = 1 To 256

                    penColor = Color.FromArgb(contrastLaw(crtIndex - 1), contrastLaw(crtIndex - 1), contrastLaw(crtIndex - 1))
                    pDraw = New Pen(penColor, 1)
                    'At each Xn we erase the graph to draw the column
                    .DrawLine(pDraw, crtIndex - 1, 255, crtIndex - 1, 255 - contrastLaw(crtIndex - 1) + 1)
                    If crtIndex < 256 Then .DrawLine(simpleBarPen, crtIndex - 1, 255 - contrastLaw(crtIndex - 1), crtIndex, 255 - contrastLaw(crtIndex))
                Next

                If showSteps Then
                    Dim stepColor As Pen
                    Dim clearColor As Pen

                    stepColor = New Pen(Color.Red, 2)
                    clearColor = New Pen(Color.Aqua, 2)

                    ' The bound is inclusive, so points must hold pointCount + 1 entries.
                    For pointIndex = 0 To imgProcess.usrContrast.pointCount
                        .DrawRectangle(stepColor, imgProcess.usrContrast.points(pointIndex).left, 255 - imgProcess.usrContrast.points(pointIndex).top, 5, 5)
                    Next

                End If

            End With
        End Using
        Return cB
    End Function
#End Region

End Class
