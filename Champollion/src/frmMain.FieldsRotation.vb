' Runs the geometry step of the main form, where the image in pnlCompare is turned by any angle or
' by quarter turns and its markers are moved to match. The two sliders add their values into one
' angle, which is applied to the stored source bitmap refRotate and the source markers refMarkers
' to give translatedMarkers. The quarter-turn buttons write their result back into refRotate and
' refMarkers, so later slider angles act on the turned image. Each change writes a PNG and a
' marker file into the temp buffer and redraws the preview. Save commits both to the main panel
' and the current media; Save As writes them to a chosen file.
Imports System.ComponentModel
Imports System.Threading
Imports Microsoft.Win32
Imports ChpExt
Imports TS = System.TimeSpan

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '========
    'Geometry
    '========
    Dim btn13On As Boolean = False

    ''' <summary>
    ''' These helper forms are created together with the main form, so their events can be handled
    ''' at any time, even before they are shown.
    ''' </summary>
    Public WithEvents frmInteractivity As frmInteractivitySettings = New frmInteractivitySettings
    Public WithEvents thisPrintPreview As frmPrintPreviewExt = New frmPrintPreviewExt
    Public WithEvents thisMarkerDialog As frmMarkerFormat = New frmMarkerFormat
    Public WithEvents InkAdvancedParameters As frmInkEstimatorParameters = New frmInkEstimatorParameters
    Public WithEvents HeuristicDebug As frmDbgHeuristicTest = New frmDbgHeuristicTest
    Public WithEvents advancedMediaList As frmMediaList = New frmMediaList
    Public WithEvents advancedTextList As frmTextList = New frmTextList
    Public WithEvents graphPick As frmGraphPick = New frmGraphPick
    Public WithEvents frmSettingsExt As frmSettings = New frmSettings
    Public WithEvents frmKb As frmExtendedKeyboard = New frmExtendedKeyboard
    Public WithEvents frmZoom As frmZoomGlass = New frmZoomGlass

    Dim lastTabIndex As Integer = 0
    ''' <summary>
    ''' Gates pnlCompare_Refreshed, which only resynchronises the marker refresh counter while
    ''' geometry mode is on.
    ''' </summary>
    Dim geometryModeOn As Boolean = False
    Dim logMailSendSilent As Boolean = False
    Public chosenLabelRtf As String = ""
    Dim MRU_Text As MRU_Handle = New MRU_Handle(10, "MRU_Text_")
    Dim MRU_Picture As MRU_Handle = New MRU_Handle(10, "MRU_Picture_")
    ''' <summary>
    ''' A value of -1 here, and in the other index and timer fields below, marks "none" or "not
    ''' running".
    ''' </summary>
    Dim lastSelectedChar As Integer = -1
    Dim rtfSelectionEventMask As Boolean = False
    Dim mouseLastRightClick As Point = New Point(-1, -1)
    Private WithEvents rtfExtTranscript As RichTextBoxExtended = New RichTextBoxExtended
    Dim warningExternalTextEditor As Boolean = False
    Public rtfIsDirty As Boolean = False
    Dim rtfIsFormatted As Boolean = False
    Dim rtfDoNotUpdate As Boolean = True
    Dim scrollImageToMarker As Boolean = False
    Dim enlightCurrentMarker As Boolean = False
    Dim alreadyNotified As Boolean = False
    Dim lastEnlightedLine As Integer = -1
    Dim lastRtfLine As String = ""
    Dim refreshTranscriptionTimer As Integer = -1
    Dim refreshImageTimer As Integer = -1
    Dim draggedMarkerIndex As Integer = -1
    Dim draggedMarkerOffset As Point = New Point(0, 0)
    Dim choosenMarkerMenu As Integer = -1
    Dim lastMousePosition As Point = New Point(0, 0)
    Dim currentMarker As Integer = -1
    Dim imgSize As New Point
    Dim areaDragging As Boolean = False
    Dim startDrag As New Point
    Dim shpZoomRect As New virtualRectangle
    ''' <summary>
    ''' Index into mediaList of the current media; btnGeometrySave reads mediaList(mediaIndex), so
    ''' it must be a valid index before saving.
    ''' </summary>
    Dim mediaIndex As Integer = -1
    Dim sortByNameDirection As Boolean = True
    Dim sortByTypeDirection As Boolean = True
    Dim sortByDateDirection As Boolean = True
    Dim sortBySizeDirection As Boolean = True
    Public draggedFile As String = ""
    Dim imgProcess As New ImgProcessParameters
    Dim inkPeekMode As Integer = 0
    Dim noInkMixUpdate As Boolean = False
    Public pnlToolsVisible As Boolean = True
    Public pnlVRullerVisible As Boolean = False
    Dim manualResize As Boolean = False
    Public zoomLocked As Boolean = False
    Dim horizontalSplitPosition As Integer = 0
    Dim verticalSplitPosition As Integer = 0
    Dim changingSplitter As Boolean = False
    Dim mustTryToDownloadLicence As Boolean = False
    Dim mustVerifyLicence As Boolean = True
    Dim lastCryptedSent As String = ""
    Dim lastUserMessage As String = ""

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent must run first, so that SetFormLanguage finds the controls it relabels.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        '// SET LANGUAGE
        SetFormLanguage()

        '// OBFUSCATING APPLICATION
        ObfuscateString()
    End Sub
#End Region

    ''' <summary>
    ''' Builds the marker temp path from bufferNumber with two digits, so buffer 3 gives
    ''' "...\temp\M03". It then makes sure the temp folder exists before any caller writes to it.
    ''' </summary>
    Private Function GetMarkerBufferName() As String
        GetMarkerBufferName = GetBackupPath & "\temp\M" & Format(bufferNumber, "00")
        AssumePathExists(GetBackupPath & "\temp\")
    End Function

    '============================================================================================================
    ' Initialisation du slider de rotation
    ' value étape 1
    '============================================================================================================
    Private Sub eslRotation_ValueChosen(sender As Object, e As EventArgs) Handles eslRotation.ValueChosen
        ' Recomputes the rotation from the untouched refRotate and refMarkers each time, so
        ' successive slider moves do not pile up angles. destCoordinates holds the four image
        ' corners: top-left, top-right, bottom-left, bottom-right.
        Dim destCoordinates(3) As Point
        Dim iCursor As Integer
        Dim tmpFile As String
        Dim xRef As Single, yRef As Single, xBuffer As Single, yBuffer As Single
        ' The coarse and fine sliders are summed into one angle in degrees, then converted to
        ' radians below.
        Dim alpha As Single = eslRotation.value + eslFineRotation.value
        Dim m_11 As Single
        Dim m_12 As Single
        Dim m_21 As Single
        Dim m_22 As Single

        'Matrice de rotation
        alpha = 3.1415927 * alpha / 180
        ' With s = sin and c = cos, the loop below maps (x, y) to (x*c + y*s, -x*s + y*c).
        m_11 = Math.Sin(alpha)
        m_12 = Math.Cos(alpha)
        m_21 = -m_11
        m_22 = m_12

        'Boite englobante
        destCoordinates(0) = New Point(0, 0)
        destCoordinates(1) = New Point(refRotate.Width, 0)
        destCoordinates(2) = New Point(0, refRotate.Height)
        destCoordinates(3) = New Point(refRotate.Width, refRotate.Height)

        'Translaction sur le centre de gravité
        For iCursor = 0 To 3
            ' Centering on the image middle makes the corners symmetric about the origin, so the
            ' rotated box's extent is exactly twice its most negative coordinate.
            destCoordinates(iCursor).X -= refRotate.Width / 2
            destCoordinates(iCursor).Y -= refRotate.Height / 2
        Next iCursor

        'Rotation des points
        For iCursor = 0 To 3
            xRef = destCoordinates(iCursor).X
            yRef = destCoordinates(iCursor).Y
            ' Point holds integers, so each rotated coordinate is rounded. For a 100x50 image at
            ' 90 degrees, the centred corners (-50,-25), (50,-25), (-50,25), (50,25) become about
            ' (-25,50), (-25,-50), (25,50), (25,-50).
            destCoordinates(iCursor).X = xRef * m_12 + yRef * m_11
            destCoordinates(iCursor).Y = xRef * m_21 + yRef * m_22
        Next iCursor

        'Translation pour que coordonnées positives
        Dim leftP As Integer = destCoordinates(0).X
        Dim topP As Integer = destCoordinates(0).Y

        ' leftP and topP are the smallest X and Y, always zero or negative because of the
        ' centring. In the 90 degree example they are -25 and -50.
        For iCursor = 1 To 3
            If leftP > destCoordinates(iCursor).X Then leftP = destCoordinates(iCursor).X
            If topP > destCoordinates(iCursor).Y Then topP = destCoordinates(iCursor).Y
        Next iCursor

        ' Shifting by the minimum makes every corner non-negative. The example gives (0,100),
        ' (0,0), (50,100), (50,0).
        For iCursor = 0 To 3
            destCoordinates(iCursor).X -= leftP
            destCoordinates(iCursor).Y -= topP
        Next iCursor

        'Transformation des marqueurs
        If Not IsNothing(translatedMarkers) Then
            Dim upperBound As Integer = UBound(refMarkers)
            For iCursor = 0 To upperBound
                ' Each marker is first expressed as a fraction of the source size. The corner edge
                ' vectors (p1 - p0) and (p3 - p1) then carry it into the rotated frame. In the
                ' example, a marker at (100,0) has fractions (1,0) and lands on (0,0).
                xBuffer = refMarkers(iCursor).location.X / refRotate.Width
                yBuffer = refMarkers(iCursor).location.Y / refRotate.Height

                translatedMarkers(iCursor).location.X = xBuffer * (destCoordinates(1).X - destCoordinates(0).X) +
                yBuffer * (destCoordinates(3).X - destCoordinates(1).X) +
                destCoordinates(0).X

                translatedMarkers(iCursor).location.Y = xBuffer * (destCoordinates(1).Y - destCoordinates(0).Y) +
                yBuffer * (destCoordinates(3).Y - destCoordinates(1).Y) +
                destCoordinates(0).Y
            Next iCursor
        End If

        'Création de l'image rotation
        Dim reBuffer As New Bitmap(-2 * leftP, -2 * topP)
        Dim gReBuffer As Graphics = Graphics.FromImage(reBuffer)
        ' DrawImage with three points maps the source's top-left, top-right and bottom-left
        ' corners and infers the fourth, so the bottom-right point is dropped here.
        ReDim Preserve destCoordinates(2)
        gReBuffer.DrawImage(refRotate, destCoordinates)
        gReBuffer.Dispose()

        'Sauvegarder les données images
        tmpFile = GetImageBufferName()
        reBuffer.Save(tmpFile, Imaging.ImageFormat.Png)

        'Sauvegarder les données marqueurs dans le fichier temporaire
        MarkersWriteToFile(translatedMarkers, GetMarkerBufferName(), tmpFile, True)

        'Mise à jour de la boite de dialogue et l'imagte de prévisualisation
        pnlCompare.SecuredSetImageFromFileName(tmpFile)
        ' Préparation de l'image d'aperçu 
        bmpPreview = New Bitmap(pnlCompare.GetImage(), GetPreviewSize(pnlCompare.GetImage()))
        ' Shows the output size with digits grouped by a space.
        lblDestinationSize.Text = Format(reBuffer.Width, "## ##0") & " x " & Format(reBuffer.Height, "## ##0")
        reBuffer.Dispose()
        PctPreviewDraw()
        ' Resetting the counter to 0 restarts the marker refresh cycle, so markers are redrawn
        ' over the new image.
        refreshMarkersTimer = 0

        'Cleaning Buffers
        btnGeometrySave.Enabled = True
        btnGeometrySaveAs.Enabled = True
        btnGeometryUndo.Enabled = True
        ' Forces a collection after the large bitmap allocations, so their memory is reclaimed at
        ' once.
        GC.Collect()
    End Sub

    '============================================================================================================
    ' Initialisation du slider de rotation
    ' value étape 2
    '============================================================================================================
    Private Sub eslFineRotation_ValueChosen(sender As Object, e As EventArgs) Handles eslFineRotation.ValueChosen
        ' Both sliders share one handler path, so moving either recomputes from the combined
        ' angle.
        eslRotation_ValueChosen(sender, e)
    End Sub

    Private Sub btnRotateLeft_Click(sender As Object, e As EventArgs) Handles btnRotateLeft.Click
        Dim tmpFile As String
        Dim xBuffer As Integer
        Dim yBuffer As Integer
        Dim iCursor As Integer

        'Image
        Dim reBuffer As Bitmap = pnlCompare.GetBitmapClone()
        ' Halves are taken from the unrotated size. Odd sizes are rounded by the Integer
        ' conversion.
        Dim imageHalfWidth As Integer = reBuffer.Width / 2
        Dim imageHalfHeight As Integer = reBuffer.Height / 2
        ' Rotate270FlipNone turns the picture a quarter turn counterclockwise.
        reBuffer.RotateFlip(RotateFlipType.Rotate270FlipNone)
        tmpFile = GetImageBufferName()
        reBuffer.Save(tmpFile, Imaging.ImageFormat.Png)
        reBuffer.Dispose()
        pnlCompare.SecuredSetImageFromFileName(tmpFile)
        pnlCompare.Refresh()

        'Memorisations
        If Not IsNothing(refRotate) Then refRotate.Dispose()
        ' The turned image becomes the new source, so later slider rotations start from it.
        refRotate = New Bitmap(tmpFile)
        geometryModified = True

        'Markers
        If Not IsNothing(translatedMarkers) Then
            Dim upperBound As Integer = UBound(translatedMarkers)
            For iCursor = 0 To upperBound
                ' Maps (x, y) to about (y, W - x). For a 100x50 image, the top-right marker
                ' (100,0) goes to (0,0) and the top-left marker (0,0) goes to (0,100).
                xBuffer = translatedMarkers(iCursor).location.X - imageHalfWidth
                yBuffer = translatedMarkers(iCursor).location.Y - imageHalfHeight
                translatedMarkers(iCursor).location.X = yBuffer + imageHalfHeight
                translatedMarkers(iCursor).location.Y = -xBuffer + imageHalfWidth

                ' refMarkers is updated as well, so the slider handler starts from the turned
                ' markers.
                refMarkers(iCursor).location.X = translatedMarkers(iCursor).location.X
                refMarkers(iCursor).location.Y = translatedMarkers(iCursor).location.Y
            Next
        End If
        MarkersWriteToFile(translatedMarkers, GetMarkerBufferName(), tmpFile, True)

        ' Préparation de l'image d'aperçu 
        bmpPreview = New Bitmap(pnlCompare.GetImage(), GetPreviewSize(pnlCompare.GetImage()))

        'Relance dialogue
        PctPreviewDraw()
        btnGeometrySave.Enabled = True
        btnGeometrySaveAs.Enabled = True
        btnGeometryUndo.Enabled = True
        lblDestinationSize.Text = Format(pnlCompare.GetImageSize().X, "## ###") & " x " & Format(pnlCompare.GetImageSize().Y, "## ###")
        refreshMarkersTimer = 0
    End Sub

    Private Sub btnRotateRight_Click(sender As Object, e As EventArgs) Handles btnRotateRight.Click
        Dim tmpFile As String
        Dim xBuffer As Integer
        Dim yBuffer As Integer
        Dim iCursor As Integer

        'Image
        Dim reBuffer As Bitmap = pnlCompare.GetBitmapClone()
        Dim imageHalfWidth As Integer = reBuffer.Width / 2
        Dim imageHalfHeight As Integer = reBuffer.Height / 2
        ' Rotate90FlipNone turns the picture a quarter turn clockwise.
        reBuffer.RotateFlip(RotateFlipType.Rotate90FlipNone)
        tmpFile = GetImageBufferName()
        reBuffer.Save(tmpFile, Imaging.ImageFormat.Png)
        reBuffer.Dispose()
        pnlCompare.SecuredSetImageFromFileName(tmpFile)
        pnlCompare.Refresh()

        'Memorisations
        If Not IsNothing(refRotate) Then refRotate.Dispose()
        refRotate = New Bitmap(tmpFile)
        geometryModified = True

        ' Préparation de l'image d'aperçu 
        bmpPreview = New Bitmap(pnlCompare.GetImage(), GetPreviewSize(pnlCompare.GetImage()))

        'Relance dialogue
        PctPreviewDraw()

        'Markers
        If Not IsNothing(translatedMarkers) Then
            Dim upperBound As Integer = UBound(translatedMarkers)
            For iCursor = 0 To upperBound
                xBuffer = translatedMarkers(iCursor).location.X - imageHalfWidth
                yBuffer = translatedMarkers(iCursor).location.Y - imageHalfHeight
                ' Maps (x, y) to about (H - y, x). For a 100x50 image, the marker (100,0) goes to
                ' (50,100).
                translatedMarkers(iCursor).location.X = -yBuffer + imageHalfHeight
                translatedMarkers(iCursor).location.Y = xBuffer + imageHalfWidth

                refMarkers(iCursor).location.X = translatedMarkers(iCursor).location.X
                refMarkers(iCursor).location.Y = translatedMarkers(iCursor).location.Y
            Next
        End If
        MarkersWriteToFile(translatedMarkers, GetMarkerBufferName(), tmpFile, True)

        btnGeometrySave.Enabled = True
        btnGeometrySaveAs.Enabled = True
        btnGeometryUndo.Enabled = True
        lblDestinationSize.Text = Format(pnlCompare.GetImageSize().X, "## ###") & " x " & Format(pnlCompare.GetImageSize().Y, "## ###")
        refreshMarkersTimer = 0
    End Sub

    Private Sub chkGeometryDisplayMarkers_CheckedChanged(sender As Object, e As EventArgs) Handles chkGeometryDisplayMarkers.CheckedChanged
        pnlCompare.Refresh()
        refreshMarkersTimer = 0
    End Sub

    '============================================================================================================
    ' Permet de resynchroniser le timer de refresh des marqueurs la première fois que le refresh se produit
    '============================================================================================================
    Private Sub pnlCompare_Refreshed() Handles pnlCompare.Refreshed
        ' When the counter is -1, the first panel refresh in geometry mode restarts it at 0. Any
        ' other value is left as it is.
        If geometryModeOn Then
            If refreshMarkersTimer = -1 Then refreshMarkersTimer = 0
        End If
    End Sub

    Private Sub btnGeometrySave_Click(sender As Object, e As EventArgs) Handles btnGeometrySave.Click
        ' While the application is locked, the licence tab of the incident dialog is shown. Saving
        ' goes on only if that dialog leaves the application unlocked.
        If appIsLocked Then
            MsgBox(apiMessages_794, MsgBoxStyle.Critical)
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            If appIsLocked Then Exit Sub
        End If

        Dim tmpFile As String = GetImageBufferName()
        ' The edited image reaches the main panel through a temp file rather than directly.
        pnlCompare.SaveImage(tmpFile)
        pnlMain.SecuredSetImageFromFileName(tmpFile)

        If Not IsNothing(translatedMarkers) Then
            Dim upperBound As Integer = UBound(translatedMarkers)
            For iCursor As Integer = 0 To upperBound
                ' Clones are copied by index, so markersList must hold at least as many entries as
                ' translatedMarkers, and later edits to one do not affect the other.
                markersList(iCursor) = translatedMarkers(iCursor).clone()
            Next iCursor
        End If

        ' Markers are written for the current media file before the general save runs, then
        ' geometry mode is left.
        WriteMarkersForMediaFile(mediaList(mediaIndex).filePath, markersList, True)
        btnSave_All_Click(sender, e)
        geometrySaved = True
        ExitGeometryMode()
        geometryModified = False
    End Sub

    Private Sub btnGeometrySaveAs_Click(sender As Object, e As EventArgs) Handles btnGeometrySaveAs.Click
        If appIsLocked Then
            MsgBox(apiMessages_794, MsgBoxStyle.Critical)
            frmIncidentReport.SetTab(frmIncidentReport.tabList.tabLicence)
            frmIncidentReport.LicenceInitialize(mainLicence_V2015)
            frmIncidentReport.ShowDialog()
            If appIsLocked Then Exit Sub
        End If

        ' Save As only writes the image and translatedMarkers to the chosen file. It leaves the
        ' main panel, markersList and geometry mode unchanged, and a cancelled dialog does
        ' nothing.
        If dlgSaveMediaAs.ShowDialog() = DialogResult.OK Then
            pnlCompare.SaveImage(dlgSaveMediaAs.FileName)
            WriteMarkersForMediaFile(dlgSaveMediaAs.FileName, translatedMarkers, True)
        End If
    End Sub

    Private Sub eslGrid_ValueChosen(sender As Object, e As EventArgs) Handles eslGrid.ValueChosen
        ' Grid changes only repaint the panel and restart the marker refresh counter. The image
        ' and markers stay unchanged.
        pnlCompare.Refresh()
        refreshMarkersTimer = 0
    End Sub

    Private Sub chkGridRows_CheckedChanged(sender As Object, e As EventArgs) Handles chkGridRows.CheckedChanged
        pnlCompare.Refresh()
        refreshMarkersTimer = 0
    End Sub

End Class
