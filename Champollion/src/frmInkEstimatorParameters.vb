Imports System.Drawing.Drawing2D

''' <summary>
''' Paramètres avancés de la localisation de l'encre : les 17 entiers que frmMain garde par image
''' (registre Advanced_Ink_Parameter_00 à _16) et passe à InkMapProcessLaunch.
'''  0 réservé (rendu tel quel)     1 seuil de détection          2 condition de fin de détection
'''  3 filtre de grain (0/1)        4 force du filtre (1 à 10)    5 contraste par zones (0/1)
'''  6 luminosité des zones         7 contraste des zones         8, 9 zones horizontales, verticales
''' 10 largeur maximale d'un trait 11 éliminer les taches (0/1)  12 zone d'exclusion
''' 13 orientation du masque       14 masque rond (0/1)          15, 16 largeur, hauteur du masque
''' The window talks back to its owner through inkRedo (relocate the ink) and Preview (show the
''' image as the zone settings see it).
''' </summary>
Partial Public Class frmInkEstimatorParameters
    Inherits System.Windows.Forms.Form

    Public Event inkRedo(parameters() As Integer)
    Public Event Preview(parameters() As Integer)

    Private inkParameters(16) As Integer
    Private thumbnail As Bitmap
    Private mediaZoomRatio As Single = 1
    ' True while the code sets the controls, so their events do not read them back half set.
    Private noEvent As Boolean = False

    Public Sub New()
        InitializeComponent()
        ResetAllParameters()
    End Sub

    Public Sub ResetAllParameters()
        SetParameters(INKESTIMATORDEFAULT)
    End Sub

    Public Sub SetParameters(parameters() As Integer)
        For index As Integer = 0 To 16
            inkParameters(index) = parameters(index)
        Next
        ParametersDisplay()
    End Sub

    ''' <summary>Copies the 17 parameters into parameters, which is made 17 long when shorter.</summary>
    Public Sub GetParameters(ByRef parameters() As Integer)
        If IsNothing(parameters) OrElse UBound(parameters) < 16 Then ReDim Preserve parameters(16)
        For index As Integer = 0 To 16
            parameters(index) = inkParameters(index)
        Next
    End Sub

    ''' <summary>The thumbnail of the current media, shown under the grid of the zones.</summary>
    Public Sub SetThumbnail(thumbNailBitmap As Bitmap)
        thumbnail = thumbNailBitmap
        pctThumbnail.Invalidate()
    End Sub

    ''' <summary>Zoom of the main view: the mask is drawn at that scale, as the strokes are seen.</summary>
    Public Sub SetZoomRatio(zoomRatio As Single)
        If zoomRatio > 0 Then mediaZoomRatio = zoomRatio
        pctMask.Invalidate()
    End Sub

    Private Sub ParametersDisplay()
        noEvent = True
        eslTresholdIn.value = inkParameters(1)
        eslTresholdOut.value = inkParameters(2)
        chkGrainFilter.Checked = inkParameters(3) <> 0
        eslGrainFilter.value = inkParameters(4)
        rdZonesContrast.Checked = inkParameters(5) <> 0
        rdGlobalContrast.Checked = inkParameters(5) = 0
        eslZonesLuminosity.value = inkParameters(6)
        eslZonesContrast.value = inkParameters(7)
        nudHZones.Value = Math.Max(nudHZones.Minimum, Math.Min(nudHZones.Maximum, inkParameters(8)))
        nudVZones.Value = Math.Max(nudVZones.Minimum, Math.Min(nudVZones.Maximum, inkParameters(9)))
        eslMaxInkLength.value = inkParameters(10)
        chkTopHatFilter.Checked = inkParameters(11) <> 0
        eslExcludeZone.value = inkParameters(12)
        eslOrientation.value = inkParameters(13)
        chkRoundMask.Checked = inkParameters(14) <> 0
        eslMaskWidth.value = inkParameters(15)
        eslMaskHeight.value = inkParameters(16)
        noEvent = False
        ControlsEnable()
    End Sub

    ''' <summary>Reads the controls back into the parameters (slot 0 is kept as it was set).</summary>
    Private Sub ParametersRead()
        If noEvent Then Exit Sub
        inkParameters(1) = CInt(eslTresholdIn.value)
        inkParameters(2) = CInt(eslTresholdOut.value)
        inkParameters(3) = If(chkGrainFilter.Checked, 1, 0)
        inkParameters(4) = CInt(eslGrainFilter.value)
        inkParameters(5) = If(rdZonesContrast.Checked, 1, 0)
        inkParameters(6) = CInt(eslZonesLuminosity.value)
        inkParameters(7) = CInt(eslZonesContrast.value)
        inkParameters(8) = CInt(nudHZones.Value)
        inkParameters(9) = CInt(nudVZones.Value)
        inkParameters(10) = CInt(eslMaxInkLength.value)
        inkParameters(11) = If(chkTopHatFilter.Checked, 1, 0)
        inkParameters(12) = CInt(eslExcludeZone.value)
        inkParameters(13) = CInt(eslOrientation.value)
        inkParameters(14) = If(chkRoundMask.Checked, 1, 0)
        inkParameters(15) = CInt(eslMaskWidth.value)
        inkParameters(16) = CInt(eslMaskHeight.value)
        ControlsEnable()
    End Sub

    ' A round mask uses its width both ways, with no orientation (as InkMapProcessLaunch reads it).
    Private Sub ControlsEnable()
        eslGrainFilter.Enabled = chkGrainFilter.Checked
        eslZonesLuminosity.Enabled = rdZonesContrast.Checked
        eslZonesContrast.Enabled = rdZonesContrast.Checked
        nudHZones.Enabled = rdZonesContrast.Checked
        nudVZones.Enabled = rdZonesContrast.Checked
        eslMaskHeight.Enabled = Not chkRoundMask.Checked
        eslOrientation.Enabled = Not chkRoundMask.Checked
        pctThumbnail.Invalidate()
        pctMask.Invalidate()
    End Sub

    ' Read as the bars move, so the mask and the zones are drawn as they are set.
    Private Sub Slider_valueChanged(sender As Object, e As EventArgs) Handles eslTresholdIn.valueChanged, eslTresholdOut.valueChanged, eslGrainFilter.valueChanged,
            eslZonesLuminosity.valueChanged, eslZonesContrast.valueChanged, eslMaxInkLength.valueChanged, eslExcludeZone.valueChanged,
            eslOrientation.valueChanged, eslMaskWidth.valueChanged, eslMaskHeight.valueChanged
        ParametersRead()
    End Sub

    Private Sub Choice_Changed(sender As Object, e As EventArgs) Handles chkGrainFilter.CheckedChanged, rdZonesContrast.CheckedChanged,
            chkTopHatFilter.CheckedChanged, chkRoundMask.CheckedChanged, nudHZones.ValueChanged, nudVZones.ValueChanged
        ParametersRead()
    End Sub

    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        ResetAllParameters()
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        Dim parameters() As Integer = Nothing
        GetParameters(parameters)
        RaiseEvent Preview(parameters)
    End Sub

    Private Sub btnInkRedo_Click(sender As Object, e As EventArgs) Handles btnInkRedo.Click
        Dim parameters() As Integer = Nothing
        GetParameters(parameters)
        RaiseEvent inkRedo(parameters)
    End Sub

    ''' <summary>The thumbnail, with the grid of the zones when the contrast is set by zones.</summary>
    Private Sub pctThumbnail_Paint(sender As Object, e As PaintEventArgs) Handles pctThumbnail.Paint
        If IsNothing(thumbnail) Then Exit Sub
        Dim ratio As Single = Math.Min(pctThumbnail.ClientSize.Width / thumbnail.Width, pctThumbnail.ClientSize.Height / thumbnail.Height)
        Dim area As New RectangleF(0, 0, thumbnail.Width * ratio, thumbnail.Height * ratio)
        e.Graphics.DrawImage(thumbnail, area)
        If inkParameters(5) = 0 Then Exit Sub
        Using gridPen As New Pen(Color.Red)
            For column As Integer = 1 To inkParameters(8) - 1
                e.Graphics.DrawLine(gridPen, area.Width * column / inkParameters(8), 0, area.Width * column / inkParameters(8), area.Height)
            Next
            For row As Integer = 1 To inkParameters(9) - 1
                e.Graphics.DrawLine(gridPen, 0, area.Height * row / inkParameters(9), area.Width, area.Height * row / inkParameters(9))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The mask at the main view's zoom, turned by its orientation, and the exclusion zone around it
    ''' (dashed).
    ''' </summary>
    Private Sub pctMask_Paint(sender As Object, e As PaintEventArgs) Handles pctMask.Paint
        Dim maskWidth As Single = inkParameters(15) * mediaZoomRatio
        Dim maskHeight As Single = If(inkParameters(14) <> 0, inkParameters(15), inkParameters(16)) * mediaZoomRatio
        Dim exclusion As Single = inkParameters(12) * mediaZoomRatio
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.TranslateTransform(pctMask.ClientSize.Width / 2.0F, pctMask.ClientSize.Height / 2.0F)
        If inkParameters(14) = 0 Then e.Graphics.RotateTransform(inkParameters(13))
        Using maskBrush As New SolidBrush(Color.FromArgb(160, Color.Black)), exclusionPen As New Pen(Color.Red)
            e.Graphics.FillEllipse(maskBrush, -maskWidth / 2, -maskHeight / 2, maskWidth, maskHeight)
            If exclusion > 0 Then
                exclusionPen.DashStyle = DashStyle.Dash
                e.Graphics.DrawEllipse(exclusionPen, -maskWidth / 2 - exclusion, -maskHeight / 2 - exclusion, maskWidth + 2 * exclusion, maskHeight + 2 * exclusion)
            End If
        End Using
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_492
        tabDetection.Text = apiMessages_473
        tabImageQuality.Text = apiMessages_476
        tabTrace.Text = apiMessages_482
        eslTresholdIn.pText = apiMessages_470
        lblTresholdScale.Text = apiMessages_475
        eslTresholdOut.pText = apiMessages_471
        chkGrainFilter.Text = apiMessages_472
        lblGrainScale.Text = apiMessages_481
        rdZonesContrast.Text = apiMessages_479
        rdGlobalContrast.Text = apiMessages_480
        lblLuminosityScale.Text = apiMessages_478
        lblContrastScale.Text = apiMessages_477
        eslMaxInkLength.pText = apiMessages_489
        chkTopHatFilter.Text = apiMessages_486
        eslExcludeZone.pText = apiMessages_488
        eslOrientation.pText = apiMessages_487
        chkRoundMask.Text = apiMessages_485
        btnDefault.Text = apiMessages_474
        btnPreview.Text = apiMessages_491
        btnInkRedo.Text = apiMessages_490
    End Sub

    Private Sub frmInkEstimatorParameters_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Texts are left as designed until the program has chosen its language.
        If Me.Visible And Not IsNothing(apiMessages_492) Then SetLanguage()
    End Sub

    ''' <summary>The main window keeps this window in a field: closing it only hides it.</summary>
    Private Sub frmInkEstimatorParameters_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
