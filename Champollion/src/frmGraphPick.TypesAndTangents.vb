' Holds the node, undo and brush types for the form's ink editing, together with the ellipse
' geometry that joins nodes. Each node is a rotated ellipse. Dragging on pctEllipse sets the size,
' orientation and aspect controls, and NodesUpdate copies those values onto every selected node.
' GetEllipseTangent links two node ellipses by their outer common tangents: it loops through
' AdjustPointOutsideEllipsis to push a seed point out of an ellipse, GetEllipsePointTangent to
' find the tangent points seen from that seed, and ChooseSameSide to keep one of them. The
' geometry reads a quarter of a node's width and height as its semi-axes, and a toolbar handler
' writes the gExtract state and the ink trajectory out as name=value text.
Partial Public Class frmGraphPick
    Inherits Form

    Public Delegate Sub frmClosedEventHandler()
    Public Delegate Sub MemorizeEventHandler()
    Public Delegate Sub StartSelectionEventHandler()


#Region "Pen"


    ''' <summary>
    ''' Records a hit on the ink path, which is either a node or the segment between two nodes.
    ''' Stroke and node indices of -1 mean none, and both distances start at Single.MaxValue, the
    ''' largest Single, as the no-hit value.
    ''' </summary>
    Private Class selectedInkItem
        Public Sub New()

        End Sub

        Public firstNode As inkPathItem = Nothing
        Public secondNode As inkPathItem = Nothing
        Public nodeIsSelected As Boolean = False
        Public segmentIsSelected As Boolean = False
        Public inkStrokeIndex As Integer = -1
        Public inkFirstNodeIndex As Integer = -1
        Public inkSecondNodeIndex As Integer = -1

        Public segmentIsPrefered As Boolean = False
        Public distanceFromSegment As Single = Single.MaxValue
        Public distanceFromPoint As Single = Single.MaxValue
        Public refPoint As PointF = New PointF(Single.MaxValue, Single.MaxValue)          'used when a point has been clicked on a segment but near segment start or end (less than its distance from point
        Public Overrides Function ToString() As String
            Dim result As String

            result = "FirstNode:"
            If IsNothing(firstNode) Then result &= "<none>" Else result = result & firstNode.GetPoint.ToString
            result &= vbCrLf
            result &= "SecondNode:"
            If IsNothing(secondNode) Then result &= "<none>" Else result = result & secondNode.GetPoint.ToString
            result &= vbCrLf
            result &= "Distance (point/segment)" & distanceFromPoint.ToString & " / " & distanceFromSegment.ToString
            result &= vbCrLf
            result &= "Ref:" & refPoint.ToString
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Bit flags, each a distinct power of two, so a node's status can combine its place in the
    ''' stroke (start, middle, end) with the selection and the moving, stretching or rotating states
    ''' through Or, and be tested with And.
    ''' </summary>
    Private Class inkPathStatus
        Public Const inkStart As Integer = &H1
        Public Const inkMiddle As Integer = &H2
        Public Const inkEnd As Integer = &H4
        Public Const inkSelectedNode As Integer = &H8
        Public Const inkSelecteStroke As Integer = &H10
        Public Const inkMovingNode As Integer = &H20
        Public Const inkStretchingNode As Integer = &H40
        Public Const inkRotatingNode As Integer = &H80
    End Class

    ''' <summary>
    ''' One node of an ink stroke: a rotated ellipse with centre x, y, full width and height, and an
    ''' angle in degrees. The tangent code uses width / 4 and height / 4 as its semi-axes.
    ''' </summary>
    Private Class inkPathItem
        ''' <summary>
        ''' Circular node: height copies the width, angle stays 0 and status is inkMiddle alone, so
        ''' the node starts unselected.
        ''' </summary>
        Public Sub New(xx As Double, yy As Double, ww As Double)
            x = xx
            y = yy
            width = ww
            height = ww
            status = inkPathStatus.inkMiddle
        End Sub
        ''' <summary>
        ''' Same as above but with an explicit status; the width arrives as an Integer.
        ''' </summary>
        Public Sub New(xx As Double, yy As Double, ww As Integer, st As Integer)
            x = xx
            y = yy
            width = ww
            height = ww
            status = st
        End Sub

        Public Sub New(xx As Double, yy As Double, ww As Double, hh As Double, a As Double, st As Integer)
            Me.x = xx
            Me.y = yy
            Me.width = ww
            Me.height = hh
            Me.angle = a
            status = st
        End Sub

        Public x As Double
        Public y As Double
        Public width As Double
        Public height As Double
        Public angle As Double
        Public status As Integer

        ''' <summary>
        ''' Only the centre is returned, narrowed from Double to Single; size and angle are dropped.
        ''' </summary>
        Public Function GetPoint() As PointF
            Return New PointF(Me.x, Me.y)

        End Function

        Public Sub NodeSelect()
            ' Or sets the selection bit and leaves the position and action bits as they are, so
            ' calling it twice changes nothing more.
            status = status Or inkPathStatus.inkSelectedNode
        End Sub

        Public Sub NodeUnselect()
            ' And Not clears only the selection bit; the other flags survive.
            status = status And Not inkPathStatus.inkSelectedNode
        End Sub

        Public Overrides Function ToString() As String
            ' Prints the quarter width and height, the semi-axes the tangent code works with, not
            ' the stored sizes; a width of 20 shows as 5.
            Dim w1 As Double = width / 4
            Dim h1 As Double = height / 4
            Return x.ToString & vbTab & y.ToString & vbCrLf & w1.ToString & vbCrLf & h1.ToString & vbCrLf & angle.ToString
        End Function

        ''' <summary>
        ''' Trivial copy
        ''' </summary>
        Public Function Clone() As inkPathItem
            Dim result As New inkPathItem(Me.x, Me.y, Me.width, Me.height, Me.angle, Me.status)
            Return result
        End Function

        ' Place of a node in its stroke, as the start, middle and end bits of inkPathStatus
        Public Enum pointStatus
            start = inkPathStatus.inkStart
            medium = inkPathStatus.inkMiddle
            finish = inkPathStatus.inkEnd
        End Enum
    End Class


    Private Enum actionList
        inkRestore
        inkDelete
        inkFade
        inkRefill
        inkTrace
        inkSetTrajectory
        draggingVertex
        none
    End Enum

    ' Ink levels of gExtract.inkWorkSpace (low bits): boundary, edge and plain ink
    Private Enum pixelStatus
        start = &H1
        medium = &H2
        finish = &H4
    End Enum
#End Region

#Region "UNDO related"

    ''' <summary>
    ''' One undo step in one of two forms: a single pixel with its previous value (isAWholeData
    ''' False), or a whole snapshot of the image, both ink bitmaps and the offset (isAWholeData
    ''' True). clientRectangle starts empty in both.
    ''' </summary>
    Private Class undoItem
        Public Sub New(ByVal xx As Integer, ByVal yy As Integer, ByVal vv As Integer)
            x = xx
            y = yy
            preValue = vv
            isAWholeData = False

            clientRectangle = New Rectangle(0, 0, 0, 0)
        End Sub

        Public Sub New(ByVal thisImage As Bitmap, ByVal sourceInk As GreyBitmap, ByVal workingInk As GreyBitmap, ByVal thisOffset As Point)
            isAWholeData = True

            ' Bitmap.Clone copies the pixels, so later edits to the live image leave the snapshot
            ' intact; the two ink bitmaps go through their own clone method.
            image = thisImage.Clone()
            inkWorkspace = workingInk.clone
            inkSource = sourceInk.clone
            offset = thisOffset

            clientRectangle = New Rectangle(0, 0, 0, 0)
        End Sub

        Public isAWholeData As Boolean

        Public x As Integer
        Public y As Integer
        Public preValue As Integer

        Public offset As Point
        ''' <summary>
        ''' Neither constructor sets these, so they stay 0 until assigned.
        ''' </summary>
        Public newWidth As Integer
        Public newHeight As Integer
        Public inkWorkspace As GreyBitmap
        Public inkSource As GreyBitmap
        Public image As Bitmap

        Public clientRectangle As Rectangle
    End Class
#End Region

#Region "Brush Tool"

    ''' <summary>
    ''' A brush as a 2-D integer pattern plus an offset; the array is kept by reference, not copied.
    ''' </summary>
    Private Class brushItem

        Public Sub New(ByVal thisPattern As Integer(,), ByVal thisOffset As Integer)
            brushPattern = thisPattern
            brushOffset = thisOffset
        End Sub
        Public brushPattern As Integer(,)
        Public brushOffset As Integer
    End Class
#End Region



    Private Enum ellipseStatus
        noAction = 0
        rotating
        resizing
        stretching
    End Enum

    ''' <summary>
    ''' Turns a drag on pctEllipse into ellipse settings measured from the picture's centre, with
    ''' elStatus choosing the mode. Resizing sets eslEllipseSize, rotating sets
    ''' eslEllipseOrientation and stretching sets eslEllipseAspect, each clamped to its control's
    ''' range.
    ''' </summary>
    Private Sub pctEllipse_MouseMove(sender As Object, e As MouseEventArgs) Handles pctEllipse.MouseMove
        Dim centerPoint, vector As PointF
        Dim angle As Single
        Dim ratio As Single

        Select Case elStatus
            Case ellipseStatus.resizing
                'calculates the new diameter
                centerPoint = New PointF(Me.pctEllipse.Width / 2, Me.pctEllipse.Height / 2)
                vector = New PointF(e.X - centerPoint.X, e.Y - centerPoint.Y)
                ' Distance from the centre in units of half eslElScale. For example, on a 100 by
                ' 100 picture with eslElScale at 20, a pointer at (80, 50) is 30 from (50, 50) and
                ' gives a ratio of 3. A pointer exactly at the centre gives 0 and is clamped to
                ' the minimum.
                ratio = Math.Sqrt(vector.X * vector.X + vector.Y * vector.Y) / CDbl(Me.eslElScale.value / 2)

                'check it is between 1 and ...
                If ratio < eslEllipseSize.minimum Then ratio = eslEllipseSize.minimum
                If ratio > eslEllipseSize.maximum Then ratio = eslEllipseSize.maximum
                eslEllipseSize.value = CDec(ratio)

            Case ellipseStatus.rotating
                'calculates angle
                centerPoint = New PointF(Me.pctEllipse.Width / 2, Me.pctEllipse.Height / 2)
                vector = New PointF(e.X - centerPoint.X, e.Y - centerPoint.Y)
                ' Atan2 gives the pointer direction in degrees with y growing downwards. Adding 90
                ' makes straight up 0 and straight right 90; a pointer below and to the left (135
                ' degrees) becomes 225.
                angle = 90 + Math.Atan2(vector.Y, vector.X) / Math.PI * 180

                'check it is between -90 and +90
                Do While angle > 90
                    angle -= 180
                Loop
                Do While angle < -90
                    angle += 180
                Loop
                eslEllipseOrientation.value = CDec(angle)

            Case ellipseStatus.stretching
                'calculate amount of stretching
                'calculates the new diameter
                centerPoint = New PointF(Me.pctEllipse.Width / 2, Me.pctEllipse.Height / 2)
                vector = New PointF(e.X - centerPoint.X, e.Y - centerPoint.Y)
                ratio = Math.Sqrt(vector.X * vector.X + vector.Y * vector.Y) / CDbl(Me.eslElScale.value / 2)
                ' Dividing by the current size makes the ratio relative to the ellipse, so 1 means
                ' the pointer sits exactly at the current size.
                ratio /= eslEllipseSize.value

                ' Maps the ratio onto an aspect value that is 0 at ratio 1. Outside gives a
                ' negative value (ratio 2 gives -10) and inside a positive one (ratio 0.5 gives
                ' +10). A pointer at the centre makes 1 / 0 infinite, which the clamp below turns
                ' into the maximum.
                If ratio > 1 Then
                    ratio = (1 - ratio) * 10
                Else
                    ratio = ((1 / ratio) - 1) * 10
                End If

                'check it is between 1 and ...
                If ratio > eslEllipseAspect.maximum Then ratio = eslEllipseAspect.maximum
                If ratio < eslEllipseAspect.minimum Then ratio = eslEllipseAspect.minimum
                eslEllipseAspect.value = CDec(ratio)
            Case ellipseStatus.noAction
        End Select
    End Sub

    ''' <summary>
    ''' Releasing the button ends the drag and sets elMustUpdate. Leaving the picture does the same,
    ''' so moves after the pointer comes back change nothing until a new mode is set.
    ''' </summary>
    Private Sub pctEllipse_MouseUp(sender As Object, e As MouseEventArgs) Handles pctEllipse.MouseUp
        elStatus = ellipseStatus.noAction
        elMustUpdate = True
    End Sub


    Private Sub pctEllipse_Leave(sender As Object, e As EventArgs) Handles pctEllipse.MouseLeave
        elStatus = ellipseStatus.noAction
        elMustUpdate = True
    End Sub

    ''' <summary>
    ''' Copies the current orientation, size and aspect controls onto every selected node of every
    ''' stroke. Nodes that are Nothing or lack the inkSelectedNode bit are skipped, and with no
    ''' trajectory nothing is redrawn.
    ''' </summary>
    Private Sub NodesUpdate()
        Dim radiusRatio As Single

        If Not IsNothing(Me.inkTrajectory) Then
            For Each uStroke In inkTrajectory
                For Each uNode In uStroke
                    If Not IsNothing(uNode) Then
                        If uNode.status And inkPathStatus.inkSelectedNode Then
                            uNode.angle = Me.eslEllipseOrientation.value
                            uNode.width = Me.eslEllipseSize.value
                            uNode.height = Me.eslEllipseSize.value

                            ' Aspect shrinks one side only. Aspect 5 divides the width by 1.5, so
                            ' size 8 gives width 5.33 and height 8; aspect -10 divides the height
                            ' by 2, giving height 4. Aspect 0 takes the Else branch with a divisor
                            ' of 1 and leaves a circle.
                            If Me.eslEllipseAspect.value > 0 Then
                                radiusRatio = CSng(1 + Me.eslEllipseAspect.value / 10)
                                uNode.width /= radiusRatio
                            Else
                                radiusRatio = CSng(1 - Me.eslEllipseAspect.value / 10)
                                uNode.height /= radiusRatio
                            End If
                        End If
                    End If
                Next uNode
            Next uStroke
            pnlExtractView.Refresh()
            inkPathMustRefresh = True
        End If

    End Sub

    ''' <summary>
    ''' Tells on which side of the line from t1 to e1 the two candidate points lie, and returns 1 or
    ''' 2 to pick one. With leftright True it returns 1 when p1 gives a positive cross product, else
    ''' 2; with leftright False it returns 1 when p2 does, else 2.
    ''' </summary>
    Private Function ChooseSameSide(e1 As PointF, p1 As PointF, p2 As PointF, leftright As Boolean, t1 As PointF) As Integer
        Dim result As Integer = 1
        Dim ep1, ep2, ct1, ct As PointF

        Dim r1, r2 As Double

        ' After subtracting ct1, ep1 and ep2 equal p1 - t1 and p2 - t1, and ct is e1 - t1, so r1
        ' and r2 are cross products against the t1-to-e1 direction. For example, e1 (0, 0), t1
        ' (10, 0), p1 (10, 5) and p2 (10, -5) give r1 = 50 and r2 = -50, so leftright True returns
        ' 1.
        ep1 = New PointF(p1.X - e1.X, p1.Y - e1.Y)
        ep2 = New PointF(p2.X - e1.X, p2.Y - e1.Y)
        ct1 = New PointF(t1.X - e1.X, t1.Y - e1.Y)
        ep1.X -= ct1.X
        ep1.Y -= ct1.Y
        ep2.X -= ct1.X
        ep2.Y -= ct1.Y

        ct = New PointF(-ct1.X, -ct1.Y)
        r1 = (ep1.X * ct.Y - ep1.Y * ct.X)
        r2 = (ep2.X * ct.Y - ep2.Y * ct.X)

        ' Tangent points seen from t1 normally lie on opposite sides of the line through t1 and
        ' the centre. If both are on one side, the case is only logged and the default 1 is
        ' returned; a zero product goes to the Else branch.
        If r1 * r2 > 0 Then
            Console.WriteLine("Assertion failed")
        Else
            If leftright Then
                If r1 > 0 Then result = 1 Else result = 2
            Else
                If r2 > 0 Then result = 1 Else result = 2
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Builds each ellipse as a general conic A x² + B xy + C y² + D x + E y + F = 0, negative
    ''' inside and positive outside, and derives a quartic in the slope m of their common tangent
    ''' lines y = m x + t. The quartic coefficients and the slopes from FerrariSolve are written to
    ''' the console, and the result is Nothing.
    ''' </summary>
    Private Function newGetEllipseTangent(e1 As inkPathItem, e2 As inkPathItem) As List(Of PointF)
        Dim a, b, c, d As Double

        Console.WriteLine("------------------------------------------------------------")
        Console.WriteLine("{0}" & vbCrLf, e1.ToString)
        Console.WriteLine("{0}", e2.ToString)


        Dim deg11 As Double = Math.Sin(e1.angle / 180.0 * Math.PI)
        Dim deg12 As Double = Math.Sin(e2.angle / 180.0 * Math.PI)
        Dim deg21 As Double = Math.Cos(e1.angle / 180.0 * Math.PI)
        Dim deg22 As Double = Math.Cos(e2.angle / 180.0 * Math.PI)

        a = e1.width / 4
        c = e1.height / 4
        b = e2.width / 4
        d = e2.height / 4

        ' ellipse 1
        Dim A_E1 = a * a * deg11 * deg11 + c * c * deg21 * deg21
        Dim B_E1 = 2 * (c * c - a * a) * deg11 * deg21
        Dim C_E1 = a * a * deg21 * deg21 + c * c * deg11 * deg11
        Dim D_E1 = -2 * A_E1 * e1.x - B_E1 * e1.y
        Dim E_E1 = -B_E1 * e1.x - 2 * C_E1 * e1.y
        Dim F_E1 = A_E1 * e1.x * e1.x + B_E1 * e1.x * e1.y + C_E1 * e1.y * e1.y - a * a * c * c

        ' ellipse 2
        Dim A_E2 = b * b * deg12 * deg12 + d * d * deg22 * deg22
        Dim B_E2 = 2 * (d * d - b * b) * deg12 * deg22
        Dim C_E2 = b * b * deg22 * deg22 + d * d * deg12 * deg12
        Dim D_E2 = -2 * A_E2 * e2.x - B_E2 * e2.y
        Dim E_E2 = -B_E2 * e2.x - 2 * C_E2 * e2.y
        Dim F_E2 = A_E2 * e2.x * e2.x + B_E2 * e2.x * e2.y + C_E2 * e2.y * e2.y - b * b * d * d

        '
        ' Ok, now the magic begins
        '

        Dim u_0 = E_E1 * E_E1 - 4 * C_E1 * F_E1
        Dim u_1 = 4 * D_E1 * C_E1 - 2 * B_E1 * E_E1
        Dim u_2 = B_E1 * B_E1 - 4 * A_E1 * C_E1
        Dim u_3 = 2 * D_E1 * E_E1 - 4 * B_E1 * F_E1
        Dim u_4 = 2 * B_E1 * D_E1 - 4 * A_E1 * E_E1
        Dim u_6 = D_E1 * D_E1 - 4 * A_E1 * F_E1

        Dim v_0 = E_E2 * E_E2 - 4 * C_E2 * F_E2
        Dim v_1 = 4 * D_E2 * C_E2 - 2 * B_E2 * E_E2
        Dim v_2 = B_E2 * B_E2 - 4 * A_E2 * C_E2
        Dim v_3 = 2 * D_E2 * E_E2 - 4 * B_E2 * F_E2
        Dim v_4 = 2 * B_E2 * D_E2 - 4 * A_E2 * E_E2
        Dim v_6 = D_E2 * D_E2 - 4 * A_E2 * F_E2

        ' Taking v_2 times the first condition minus u_2 times the second removes t². What remains
        ' is (w_0 m + w_1) t + (w_2 m² + w_3 m + w_4) = 0, which gives t as a function of m.
        Dim w_0 = v_2 * u_1 - v_1 * u_2
        Dim w_1 = v_2 * u_4 - v_4 * u_2
        Dim w_2 = v_2 * u_0 - v_0 * u_2
        Dim w_3 = v_2 * u_3 - v_3 * u_2
        Dim w_4 = v_2 * u_6 - v_6 * u_2

        ' This is w_2 m² + w_3 m + w_4 evaluated at m = -w_1 / w_0, the slope where the
        ' coefficient of t vanishes. When it is zero, the linear relation holds for any t at that
        ' slope, and the method stops there.
        If w_2 * w_1 * w_1 / (w_0 * w_0) - w_3 * w_1 / w_0 + w_4 = 0 Then
            Console.WriteLine(vbTab & vbTab & "Two bitangents are parallels")
            Return Nothing
        End If

        Dim slopes As List(Of Double)
        Dim c4, c3, c2, c1 As Double
        ' Putting t back into the first condition and clearing the denominator (w_0 m + w_1)²
        ' gives c4 m⁴ + c3 m³ + c2 m² + c1 m + c0 = 0.
        c4 = u_0 * w_0 * w_0 + u_2 * w_2 * w_2 - u_1 * w_2 * w_0
        c3 = -u_1 * w_2 * w_1 - u_1 * w_3 * w_0 + w_0 * w_0 * u_3 + 2 * u_0 * w_0 * w_1 + 2 * u_2 * w_2 * w_3 - u_4 * w_2 * w_0
        c2 = 2 * w_0 * w_1 * u_3 + u_2 * w_3 * w_3 - u_4 * w_2 * w_1 - u_1 * w_4 * w_0 + w_0 * w_0 * u_6 - u_4 * w_3 * w_0 + u_0 * w_1 * w_1 - u_1 * w_3 * w_1 + 2 * u_2 * w_2 * w_4
        c1 = -u_1 * w_4 * w_1 - u_4 * w_4 * w_0 + 2 * u_2 * w_3 * w_4 + 2 * w_0 * w_1 * u_6 + w_1 * w_1 * u_3 - u_4 * w_3 * w_1
        Dim c0 As Double = -u_4 * w_4 * w_1 + u_2 * w_4 * w_4 + w_1 * w_1 * u_6

        slopes = FerrariSolve(c4, c3, c2, c1, c0)
        Dim g1 As Integer = 1
        Console.WriteLine("slopes")
        For Each slope In slopes
            Console.WriteLine("{0}", slope)
            g1 += 1
        Next slope

        ' Commas become dots so the polynomial reads with a dot decimal separator under locales
        ' that write decimals with commas.
        Dim formstring As String = c4.ToString & "*x^4 + " & c3.ToString & "*x^3 + " & c2.ToString & "*x^2 + " & c1.ToString & "*x + " & c0.ToString & "=0"
        formstring = formstring.Replace(",", ".")
        Console.WriteLine(vbCrLf & formstring)

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns p unchanged when it already lies outside e1 (conic value above 0) or when no
    ''' crossing is found. Otherwise it slides p along the perpendicular to the line from e1's
    ''' centre to e2 until p lies just past the ellipse edge.
    ''' </summary>
    Private Function AdjustPointOutsideEllipsis(e1 As inkPathItem, p As PointF, e2 As PointF) As PointF
        Dim result As PointF

        Dim a1, c1 As Double
        Dim deg11 As Double = Math.Sin(e1.angle / 180.0 * Math.PI)
        Dim deg21 As Double = Math.Cos(e1.angle / 180.0 * Math.PI)

        a1 = e1.width / 4
        c1 = e1.height / 4

        ' ellipse 1
        Dim A_E1 = a1 * a1 * deg11 * deg11 + c1 * c1 * deg21 * deg21
        Dim B_E1 = 2 * (c1 * c1 - a1 * a1) * deg11 * deg21
        Dim C_E1 = a1 * a1 * deg21 * deg21 + c1 * c1 * deg11 * deg11
        Dim D_E1 = -2 * A_E1 * e1.x - B_E1 * e1.y
        Dim E_E1 = -B_E1 * e1.x - 2 * C_E1 * e1.y
        Dim F_E1 = A_E1 * e1.x * e1.x + B_E1 * e1.x * e1.y + C_E1 * e1.y * e1.y - a1 * a1 * c1 * c1

        If A_E1 * p.X * p.X + B_E1 * p.X * p.Y + C_E1 * p.Y * p.Y + D_E1 * p.X + E_E1 * p.Y + F_E1 > 0 Then result = p : Return result

        'p is inside, so we move it perpendicularly to e1-e2, just outside the ellipse with some safety margin
        Dim v As PointF = New PointF(e2.X - e1.x, e2.Y - e1.y)
        Dim w As PointF = New PointF(-v.Y, v.X)
        ' A, B and C are the conic evaluated along p + t·w as a quadratic in t. Here w = (e1.y -
        ' e2.Y, e2.X - e1.x) is v turned by a right angle, so the roots t1 and t2 mark where that
        ' line crosses the ellipse.
        Dim A As Double = A_E1 * (e1.y - e2.Y) * (e1.y - e2.Y) + B_E1 * (e2.X - e1.x) * (e1.y - e2.Y) + C_E1 * (e2.X - e1.x) * (e2.X - e1.x)
        Dim B As Double = (e1.y - e2.Y) * (2 * A_E1 * p.X + B_E1 * p.Y + D_E1) + (e2.X - e1.x) * (B_E1 * p.X + 2 * C_E1 * p.Y + E_E1)
        Dim C As Double = A_E1 * p.X * p.X + B_E1 * p.X * p.Y + C_E1 * p.Y * p.Y + D_E1 * p.X + E_E1 * p.Y + F_E1

        Dim Delta As Double = B * B - 4 * A * C

        If Delta < 0 Then result = p : Return result

        Dim t1 As Double = (-B + Math.Sqrt(Delta)) / (2 * A)
        Dim t2 As Double = (-B - Math.Sqrt(Delta)) / (2 * A)

        Dim inter1 As PointF = New PointF(p.X + t1 * w.X, p.Y + t1 * w.Y)
        Dim inter2 As PointF = New PointF(p.X + t2 * w.X, p.Y + t2 * w.Y)

        ' These cross products tell which side of the line through e1 along v each point lies on;
        ' p leaves through the crossing on its own side of that line.
        Dim pSign1 As Double = (v.X * (e1.y - p.Y) - v.Y * (e1.x - p.X))
        Dim inter1Sign1 As Double = (v.X * (e1.y - inter1.Y) - v.Y * (e1.x - inter1.X))

        Dim k As Double

        If pSign1 * inter1Sign1 > 0 Then
            'result is in first directed half line
            k = -1
            p = inter1
        Else
            k = 1
            p = inter2
        End If

        ' The step beyond the edge is 1% of the chord between the two crossings, outwards: k = -1
        ' moves past inter1 away from inter2, and k = 1 moves past inter2. A chord of length 10
        ' pushes the point 0.1 further out.
        Dim m1m2 As PointF = New PointF(inter2.X - inter1.X, inter2.Y - inter1.Y)
        p = New PointF(p.X + 0.01 * k * m1m2.X, p.Y + 0.01 * k * m1m2.Y)
        result = p
        Return result
    End Function

    ''' <summary>
    ''' Given 2 ellipses E1 and E2 defined by their envelopping rectangles, find the two common segments between their tangents
    ''' </summary>
    ''' <param name="e1">first ellipse envelopping rectangle</param>
    ''' <param name="e2">second ellipse envelopping rectangle</param>
    ''' <returns>A list of the segment adjacent to E1 first, then segment adjacent to E2, so each segment goes from E1 to E2</returns>
    Private Function GetEllipseTangent(e1 As inkPathItem, e2 As inkPathItem) As List(Of PointF)
        Dim ppBprox As PointF

        ' ppA is the first point on E1
        Dim ppA As PointF = New PointF(e1.x, e1.y)
        ' ppB is the first point on E2
        Dim ppB As PointF = New PointF(e2.x, e2.y)

        '------------------------------------------------------------------
        ' First segment AB where AB at right rotation of E1 -> E2 
        '------------------------------------------------------------------
        ' Aprox = the other point on the tangent, initialised to rotation of E1E2
        Dim ppAprox As PointF = New PointF(e1.y - e2.y, e2.x - e1.x)
        ' length is half the norm of ppAprox
        Dim length As Double = Math.Sqrt(ppAprox.X * ppAprox.X + ppAprox.Y * ppAprox.Y) / 2
        ' ppAprox is then moved away from E2 center in that direction
        ppAprox = New PointF(e2.x + e2.width * ppAprox.X / length, e2.y + e2.height * ppAprox.Y / length)

        ' Example seed: with e1 at (0, 0) and e2 at (100, 0), both 20 wide and high, the turned
        ' vector (0, 100) has length 50, so the seed is (100, 40). That is well outside e2, whose
        ' semi-axes are 5.
        Dim pointTangentOK As Boolean = False
        Dim ptangentList As List(Of PointF)
        Dim counter As Integer = 0
        ' Alternates between the ellipses: from a point near e2 it takes a tangent point on e1,
        ' then from that a tangent point on e2, and repeats until the e2 point moves by less than
        ' 1 (squared distance below 1). After 100 passes it gives up with Nothing.
        While Not pointTangentOK
            'in order to have a better accuracy, ppAprox must not be inside E1.
            ppAprox = AdjustPointOutsideEllipsis(e1, ppAprox, New PointF(e2.x, e2.y))

            ' tangent points on E1 seen from ppAprox
            ptangentList = GetEllipsePointTangent(e1, ppAprox)
            If IsNothing(ptangentList) Then Return Nothing

            ppA = ptangentList(0)
            ppB = ptangentList(1)

            ' With leftright True, the candidate on the positive side of the line from the seed to
            ' e1's centre is kept, so each pass follows the same side.
            If ChooseSameSide(New PointF(e1.x, e1.y), ppA, ppB, True, ppAprox) = 1 Then
                ppBprox = ppA
            Else
                ppBprox = ppB
            End If

            ' tangent points on E2 seen from ppBprox
            ppBprox = AdjustPointOutsideEllipsis(e2, ppBprox, New PointF(e1.x, e1.y))
            ptangentList = GetEllipsePointTangent(e2, ppBprox)
            If IsNothing(ptangentList) Then
                Return Nothing
            End If

            ppA = ptangentList(0)
            ppB = ptangentList(1)

            If ChooseSameSide(New PointF(e2.x, e2.y), ppA, ppB, True, ppBprox) = 2 Then
                ' Convergence compares the new tangent point on e2 with the previous one; either
                ' way, it becomes the seed of the next pass.
                If SegmentSquaredLength(ppAprox, ppA) < 1 Then
                    ' no change from previous point on E2
                    pointTangentOK = True
                End If
                ppAprox = ppA
            Else
                If SegmentSquaredLength(ppAprox, ppB) < 1 Then
                    ' no change from previous point on E2
                    pointTangentOK = True
                End If
                ppAprox = ppB
            End If

            counter += 1
            If counter = 100 Then Return Nothing
        End While
        ' The first pair is the e1 tangent point (after any push out of e2), then the e2 point. If
        ' the second search fails or reaches 100 passes, the list is returned with only these two
        ' points, so callers get Nothing, two points or four.
        Dim tangent As List(Of PointF) = New List(Of PointF)
        tangent.Add(New PointF(ppBprox.X, ppBprox.Y))
        tangent.Add(New PointF(ppAprox.X, ppAprox.Y))

        '------------------------------------------------------------------
        ' second segment C1C2 where C1C2 at left rotation of E1 E2
        '------------------------------------------------------------------

        pointTangentOK = False
        counter = 0
        ' Mirrors the first search: the vector is turned the other way and the seed starts from
        ' e1, e.g. (0, -40) with the sizes above. The roles of e1 and e2 are swapped, and
        ' ChooseSameSide gets leftright False.
        ppAprox = New PointF(e2.y - e1.y, e1.x - e2.x)
        length = Math.Sqrt(ppAprox.X * ppAprox.X + ppAprox.Y * ppAprox.Y) / 2
        ppAprox = New PointF(e1.x + e1.width * ppAprox.X / length, e1.y + e1.height * ppAprox.Y / length)

        While Not pointTangentOK

            ppAprox = AdjustPointOutsideEllipsis(e2, ppAprox, New PointF(e1.x, e1.y))

            ptangentList = GetEllipsePointTangent(e2, ppAprox)
            If IsNothing(ptangentList) Then
                Return tangent
            End If
            ppA = ptangentList(0)
            ppB = ptangentList(1)

            If ChooseSameSide(New PointF(e2.x, e2.y), ppA, ppB, False, ppAprox) = 2 Then
                ppBprox = ppA
            Else
                ppBprox = ppB
            End If

            ppBprox = AdjustPointOutsideEllipsis(e1, ppBprox, New PointF(e2.x, e2.y))

            ptangentList = GetEllipsePointTangent(e1, ppBprox)
            If IsNothing(ptangentList) Then
                Return tangent
            End If
            ppA = ptangentList(0)
            ppB = ptangentList(1)

            If ChooseSameSide(New PointF(e1.x, e1.y), ppA, ppB, False, ppBprox) = 1 Then
                If SegmentSquaredLength(ppAprox, ppA) < 1 Then
                    pointTangentOK = True
                End If
                ppAprox = ppA
            Else
                If SegmentSquaredLength(ppAprox, ppB) < 1 Then
                    pointTangentOK = True
                End If
                ppAprox = ppB
            End If
            counter += 1

            If counter = 100 Then
                Return tangent
            End If
        End While
        tangent.Add(New PointF(ppBprox.X, ppBprox.Y))
        tangent.Add(New PointF(ppAprox.X, ppAprox.Y))

        Return tangent
    End Function


    ''' <summary>
    ''' Squared distance, enough for the moved-less-than-1 test without a square root.
    ''' </summary>
    Private Function SegmentSquaredLength(p1 As PointF, p2 As PointF) As Single
        Return (p1.X - p2.X) * (p1.X - p2.X) + (p1.Y - p2.Y) * (p1.Y - p2.Y)
    End Function

    ''' <summary>
    ''' Finds the two points of e1 touched by the tangent lines through p1. p1 is moved into the
    ''' ellipse's own frame (centre at the origin, axes unrotated), the tangent slopes are solved
    ''' there, and the touch points are turned and moved back. Returns Nothing when p1 is inside, or
    ''' when a = 0 and x4·y4 = 0.
    ''' </summary>
    Private Function GetEllipsePointTangent(e1 As inkPathItem, p1 As PointF) As List(Of PointF)
        Dim x1, y1, x2, y2 As Single

        Dim cos1 As Single = Math.Cos(e1.angle / 180.0 * Math.PI)
        Dim sin1 As Single = Math.Sin(e1.angle / 180.0 * Math.PI)
        Dim cos2 As Single = Math.Cos(-e1.angle / 180.0 * Math.PI)
        Dim sin2 As Single = Math.Sin(-e1.angle / 180.0 * Math.PI)
        Dim x0 As Single = e1.x
        Dim y0 As Single = e1.y
        Dim x3 As Single = p1.X - x0
        Dim y3 As Single = p1.Y - y0
        Dim x4, y4, a, b, c, d, e, f, g, h As Single


        h = e1.width / 4
        g = e1.height / 4
        ' rotate into the ellipse axes:
        x4 = x3 * cos2 - y3 * sin2
        y4 = x3 * sin2 + y3 * cos2
        ' A line through (x4, y4) with slope m touches x²/h² + y²/g² = 1 when (y4 - m x4)² = h² m²
        ' + g², which is a m² + b m + c = 0 with these a, b and c. d < 0 exactly when x4²/h² +
        ' y4²/g² < 1, that is, when the point is inside.
        a = h * h - x4 * x4
        b = 2 * x4 * y4
        c = g * g - y4 * y4
        d = b * b - 4 * a * c

        ' With a = 0 (x4 = ±h), one tangent is the vertical line x = x4, touching at (x4, 0), and
        ' the quadratic drops to b m + c = 0 for the other slope.
        If a = 0 Then
            'p1 is vertical
            If x4 * y4 = 0 Then
                'p1 = 0
                Return Nothing
            End If
            e = (y4 * y4 - g * g) / (2 * x4 * y4)
            f = e
        Else
            If d < 0 Then
                ' p1 is inside ellipse
                Return Nothing
            End If
            e = (-b + Math.Sqrt(d)) / (2 * a)
            f = (-b - Math.Sqrt(d)) / (2 * a)
        End If
        ' Touch point for slope e: with intercept q = y4 - e x4, x = -h² e q / (h² e² + g²), and y
        ' comes from the line through (x4, y4). For a circle with h = g = 5 seen from (10, 0), the
        ' slopes are ±1/√3 and the touch points are (2.5, ±4.33).
        x1 = e * (x4 * e - y4) * h * h / (g * g + h * h * e * e)
        y1 = y4 + e * (x1 - x4)

        If a <> 0 Then
            x2 = f * (x4 * f - y4) * h * h / (g * g + h * h * f * f)
            y2 = y4 + f * (x2 - x4)
        Else
            x2 = x4
            y2 = 0
        End If

        ' rotate
        PointRotate(x1, y1, cos1, sin1)
        PointRotate(x2, y2, cos1, sin1)

        x1 += x0
        y1 += y0
        x2 += x0
        y2 += y0
        Return New List(Of PointF) From {New PointF(x1, y1), New PointF(x2, y2)}

    End Function

    ''' <summary>
    ''' Writes the extraction state into one text block of name=value lines: the image size and
    ''' every pixel as hex colour (columns outer, rows inner), both ink bitmaps, the offset, the
    ''' client rectangle as top, left, width, height, the optional boundaries and field lists, the
    ''' dealer and place strings, and one inktrajectory line per stroke. Lists end with -1, and
    ''' ChronoStart/ChronoStop(10) bracket the sections.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim i, j As Integer
        Dim uc As Color
        Dim str As String
        Console.WriteLine("------------------------------------------------")
        ChronoStart(10)

        str = ""
        str &= "image.width=" & gExtract.image.Width.ToString & vbCrLf
        str &= "image.height=" & gExtract.image.Height.ToString & vbCrLf
        str &= "image.image="
        For i = 0 To Me.gExtract.image.Width - 1
            For j = 0 To Me.gExtract.image.Height - 1
                uc = Me.gExtract.image.GetPixel(i, j)

                str &= ColorSerializeHexa(uc) & ","
            Next
        Next
        str &= "-1" & vbCrLf
        ChronoStop(10)
        ChronoStart(10)
        str &= "inkworksource.width=" & Me.gExtract.inkSource.width.ToString & vbCrLf
        str &= "inkworksource.height=" & Me.gExtract.inkSource.height.ToString & vbCrLf
        str &= "inkworksource.pixels=" & Me.gExtract.inkSource.serializedPixels & vbCrLf
        ChronoStop(10)
        ChronoStart(10)
        str &= "inkworkspace.width=" & Me.gExtract.inkWorkSpace.width.ToString & vbCrLf
        str &= "inkworkspace.height=" & Me.gExtract.inkWorkSpace.height.ToString & vbCrLf
        str &= "inkworkspace.pixels=" & Me.gExtract.inkWorkSpace.serializedPixels & vbCrLf
        ChronoStop(10)
        ChronoStart(10)
        str &= "offset.x=" & Me.gExtract.offset.X.ToString & vbCrLf
        str &= "offset.y=" & Me.gExtract.offset.Y.ToString & vbCrLf

        str &= "clientrectangle=" & Me.gExtract.clientRectangle.Top.ToString & "," & Me.gExtract.clientRectangle.Left.ToString & "," & Me.gExtract.clientRectangle.Width.ToString & "," & Me.gExtract.clientRectangle.Height.ToString & vbCrLf

        If Not IsNothing(Me.gExtract.boundaries) Then
            str &= "boundaries="
            For Each uPoint As PointF In Me.gExtract.boundaries
                ' Decimal commas become dots because the comma already separates values, so the
                ' numbers stay splittable under any locale.
                str &= uPoint.X.ToString.Replace(",", ".") & "," & uPoint.Y.ToString.Replace(",", ".") & ","
            Next
            str &= "-1" & vbCrLf
        End If
        If Not IsNothing(Me.gExtract.fieldDisplayName) Then
            str &= "fielddisplayName="
            For Each ustr In Me.gExtract.fieldDisplayName
                str &= ustr & ","
            Next
            str &= "-1" & vbCrLf
        End If
        If Not IsNothing(Me.gExtract.fieldsAlias) Then
            str &= "fieldalias="
            For Each ustr In Me.gExtract.fieldsAlias
                str &= ustr & ","
            Next
            str &= "-1" & vbCrLf
        End If

        If Not IsNothing(Me.gExtract.fieldsContent) Then
            str &= "fieldsContent="
            For Each ustr In Me.gExtract.fieldsContent
                ' Contents go through StringEncodeHexa, unlike display names and aliases, which
                ' are written raw between commas.
                str &= StringEncodeHexa(ustr) & ","
            Next
            str &= "-1" & vbCrLf
        End If


        If Not IsNothing(Me.gExtract.fieldsStatus) Then
            str &= "fieldstatus="
            For Each ustr In Me.gExtract.fieldsStatus
                str &= ustr.ToString & ","
            Next
            str &= "-1" & vbCrLf
        End If

        str &= "serializeddealer=" & Me.gExtract.serializedDealer & vbCrLf
        str &= "serializedplace=" & Me.gExtract.serializedPlace & vbCrLf

        If Not IsNothing(Me.inkTrajectory) Then
            For Each uStroke In Me.inkTrajectory
                str &= "inktrajectory="
                ' Each node adds five values (x, y, width, height, angle); status is not written.
                For Each uNode In uStroke
                    str &= uNode.x.ToString.Replace(",", ".") & "," & uNode.y.ToString.Replace(",", ".") & "," & uNode.width.ToString.Replace(",", ".") & "," & uNode.height.ToString.Replace(",", ".") & "," & uNode.angle.ToString.Replace(",", ".") & ","
                Next uNode
                str &= "-1" & vbCrLf
            Next uStroke
        End If
        ChronoStop(10)

    End Sub



End Class
