Imports System.ComponentModel

''' <summary>
''' How an extSlider shows its caption and value. The files name it formatMode, and the older
''' designers write its members as ucEasySlider.DisplayMode (the old name of extSlider).
''' </summary>
Public Enum formatMode
    none = 0        ' the bar alone
    valueAtLeft = 1 ' the value box, then the caption, above the bar
    only = 1        ' same as valueAtLeft
    textOnly = 2    ' the caption alone above the bar, e.g. "Original          encre"
End Enum

''' <summary>
''' Slider with a caption, a value box and ticks. The bar moves by steps of increment between
''' minimum and maximum. valueChanged is raised each time the value moves (user or code),
''' ValueChosen once the user lets go of the bar, of a key or of the value box.
''' </summary>
Public Class extSlider

    Public Event valueChanged(sender As Object, e As EventArgs)
    Public Event ValueChosen(sender As Object, e As EventArgs)

    Private currentValue As Decimal = 0
    Private chosenValue As Decimal = 0      ' value at the last ValueChosen (or last set by code)
    Private minValue As Integer = 0
    Private maxValue As Integer = 100
    Private stepValue As Decimal = 1
    Private decimals As Integer = 0
    Private mode As formatMode = formatMode.valueAtLeft
    Private trackLock As Boolean = False    ' True while the code moves the bar itself

    Public Sub New()
        InitializeComponent()
        SyncTrack()
        ShowValue()
        LayoutParts()
    End Sub

#Region "Properties"
    <DefaultValue(GetType(Decimal), "0")>
    Public Property value As Decimal
        Get
            Return currentValue
        End Get
        Set(newValue As Decimal)
            ' A value written by the code is not a choice; the same value (written back by a valueChanged
            ' handler) leaves the user's choice to come
            Dim before As Decimal = currentValue
            SetValue(newValue)
            If currentValue <> before Then chosenValue = currentValue
        End Set
    End Property

    Public Property minimum As Integer
        Get
            Return minValue
        End Get
        Set(newValue As Integer)
            minValue = newValue
            If maxValue < minValue Then maxValue = minValue
            SyncTrack()
            SetValue(currentValue)
        End Set
    End Property

    Public Property maximum As Integer
        Get
            Return maxValue
        End Get
        Set(newValue As Integer)
            maxValue = newValue
            If minValue > maxValue Then minValue = maxValue
            SyncTrack()
            SetValue(currentValue)
        End Set
    End Property

    ''' <summary>Value of one step of the bar (0.1 with decimalPoint 1 gives tenths).</summary>
    Public Property increment As Decimal
        Get
            Return stepValue
        End Get
        Set(newValue As Decimal)
            If newValue > 0 Then stepValue = newValue
            SyncTrack()
            SetValue(currentValue)
        End Set
    End Property

    Public Property decimalPoint As Integer
        Get
            Return decimals
        End Get
        Set(newValue As Integer)
            decimals = Math.Max(0, Math.Min(newValue, 6))
            SetValue(currentValue)
            ShowValue()
        End Set
    End Property

    Public Property displayMode As formatMode
        Get
            Return mode
        End Get
        Set(newValue As formatMode)
            mode = newValue
            LayoutParts()
        End Set
    End Property

    ''' <summary>The caption.</summary>
    Public Property pText As String
        Get
            Return lblText.Text
        End Get
        Set(newValue As String)
            lblText.Text = newValue
            LayoutParts()
        End Set
    End Property

    ''' <summary>When True, a click on the caption puts the value back to ResetValue.</summary>
    Public Property ResetByClick As Boolean = False
    Public Property ResetValue As Decimal = 0

    ''' <summary>Steps moved by an arrow key.</summary>
    Public Property smallChange As Integer
        Get
            Return trbValue.SmallChange
        End Get
        Set(newValue As Integer)
            trbValue.SmallChange = Math.Max(1, newValue)
            trbValue.LargeChange = Math.Max(1, newValue * 2)
        End Set
    End Property

    ''' <summary>Steps between two ticks.</summary>
    Public Property tickFrequency As Integer
        Get
            Return trbValue.TickFrequency
        End Get
        Set(newValue As Integer)
            trbValue.TickFrequency = Math.Max(1, newValue)
        End Set
    End Property

    Public Property tickStyle As TickStyle
        Get
            Return trbValue.TickStyle
        End Get
        Set(newValue As TickStyle)
            trbValue.TickStyle = newValue
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Clamps and rounds the new value, moves the bar and the box, and raises valueChanged when
    ''' the value moved. For example with minimum -5, maximum 5 and decimalPoint 1, 7.26 gives 5.0
    ''' and 1.26 gives 1.3.
    ''' </summary>
    Private Sub SetValue(newValue As Decimal)
        newValue = Math.Round(newValue, decimals, MidpointRounding.AwayFromZero)
        If newValue < minValue Then newValue = minValue
        If newValue > maxValue Then newValue = maxValue
        If newValue = currentValue Then Return
        currentValue = newValue
        trackLock = True
        trbValue.Value = Math.Max(trbValue.Minimum, Math.Min(trbValue.Maximum, CInt(Math.Round(currentValue / stepValue))))
        trackLock = False
        ShowValue()
        RaiseEvent valueChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>The bar counts steps: minimum -5 and increment 0.1 give a bar from -50 to 50.</summary>
    Private Sub SyncTrack()
        trackLock = True
        trbValue.SetRange(CInt(Math.Ceiling(minValue / stepValue)), CInt(Math.Floor(maxValue / stepValue)))
        trbValue.Value = Math.Max(trbValue.Minimum, Math.Min(trbValue.Maximum, CInt(Math.Round(currentValue / stepValue))))
        trackLock = False
    End Sub

    Private Sub ShowValue()
        txtValue.Text = currentValue.ToString("F" & decimals)
    End Sub

    ''' <summary>Raises ValueChosen when the value differs from the one last chosen.</summary>
    Private Sub CommitChoice()
        If currentValue = chosenValue Then Return
        chosenValue = currentValue
        RaiseEvent ValueChosen(Me, EventArgs.Empty)
    End Sub

    Private Sub LayoutParts()
        Dim topRow As Integer = If(mode = formatMode.none, 0, 16)
        txtValue.Visible = (mode = formatMode.valueAtLeft)
        lblText.Visible = (mode <> formatMode.none)
        lblText.Left = If(txtValue.Visible, txtValue.Right + 4, 2)
        trbValue.SetBounds(0, topRow, ClientSize.Width, Math.Max(16, ClientSize.Height - topRow))
    End Sub

    Private Sub extSlider_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        LayoutParts()
    End Sub

    Private Sub trbValue_ValueChanged(sender As Object, e As EventArgs) Handles trbValue.ValueChanged
        If trackLock Then Return
        SetValue(trbValue.Value * stepValue)
    End Sub

    ' The user lets go of the bar, of an arrow key or of the wheel.
    Private Sub trbValue_MouseUp(sender As Object, e As MouseEventArgs) Handles trbValue.MouseUp
        CommitChoice()
    End Sub

    Private Sub trbValue_KeyUp(sender As Object, e As KeyEventArgs) Handles trbValue.KeyUp
        CommitChoice()
    End Sub

    Private Sub trbValue_MouseWheel(sender As Object, e As MouseEventArgs) Handles trbValue.MouseWheel
        ' The bar may take the wheel step after this event, so the choice is checked once it has.
        If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf CommitChoice)) Else CommitChoice()
    End Sub

    ''' <summary>A number typed in the box is taken on Enter or when the box loses focus.</summary>
    Private Sub txtValue_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValue.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtValue_Validated(sender, e)
        End If
    End Sub

    Private Sub txtValue_Validated(sender As Object, e As EventArgs) Handles txtValue.Validated
        Dim typed As Decimal
        If Decimal.TryParse(txtValue.Text.Replace(",", "."), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, typed) Then
            SetValue(typed)
            CommitChoice()
        End If
        ShowValue()
    End Sub

    Private Sub lblText_Click(sender As Object, e As EventArgs) Handles lblText.Click
        If Not ResetByClick Then Return
        SetValue(ResetValue)
        CommitChoice()
    End Sub

End Class
