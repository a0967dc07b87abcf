''' <summary>Where the user is in drawing or editing a graphicSelector.</summary>
Public Enum graphicSelectorStatus
    waitfirstpoint          ' nothing drawn yet
    stretchingRectangle     ' first corner placed, the opposite one follows the pointer
    addingVertices          ' free outline, a vertex at each move
    draggingVertex          ' outline closed: a press picks a vertex to move
    draggingPoly            ' the whole outline follows the pointer
End Enum

''' <summary>How the vertices of a selector are marked.</summary>
Public Enum vertexShape
    none
    square
End Enum

''' <summary>
''' A zone drawn on an image: a rectangle or a free outline (polygon) in image coordinates, that
''' the user stretches, edits vertex by vertex or moves whole.
''' </summary>
Public Class graphicSelector
    Public vertices As New List(Of Point)
    Public status As graphicSelectorStatus = graphicSelectorStatus.waitfirstpoint
    Public vertexStyle As vertexShape = vertexShape.none
    Public vertexColor As Color = Color.Blue

    ''' <summary>Distance (screen pixels) within which a press picks a vertex.</summary>
    Private Const PICK_DISTANCE As Integer = 4

    ''' <summary>The rectangle of two opposite corners, as four vertices.</summary>
    Public Sub SetRectangle(corner1 As Point, corner2 As Point)
        vertices = New List(Of Point) From {corner1, New Point(corner2.X, corner1.Y), corner2, New Point(corner1.X, corner2.Y)}
    End Sub

    Public Sub AddVertex(thisPoint As Point)
        vertices.Add(thisPoint)
    End Sub

    ''' <summary>The index of the vertex at that point (within 4 screen pixels at that zoom), or -1.</summary>
    Public Function WhichVertexSelected(thisPoint As Point, zoom As Single) As Integer
        For i As Integer = 0 To vertices.Count - 1
            If Math.Abs(vertices(i).X - thisPoint.X) * zoom <= PICK_DISTANCE AndAlso Math.Abs(vertices(i).Y - thisPoint.Y) * zoom <= PICK_DISTANCE Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Even-odd rule: a point is inside when a ray from it crosses the outline an odd number of times.</summary>
    Public Function IsPointInside(thisPoint As Point) As Boolean
        Dim inside As Boolean = False
        Dim j As Integer = vertices.Count - 1
        For i As Integer = 0 To vertices.Count - 1
            Dim a As Point = vertices(i), b As Point = vertices(j)
            If (a.Y > thisPoint.Y) <> (b.Y > thisPoint.Y) AndAlso
                thisPoint.X < (b.X - a.X) * (thisPoint.Y - a.Y) / (b.Y - a.Y) + a.X Then inside = Not inside
            j = i
        Next
        Return inside
    End Function

    ''' <summary>
    ''' Moves the whole outline by the pointer's move from fromPoint to toPoint, no further than the
    ''' image's top and left margins: with a vertex at x 3, a move of -10 in x becomes -3.
    ''' </summary>
    Public Sub move(fromPoint As Point, toPoint As Point)
        If vertices.Count = 0 Then Return
        Dim dx As Integer = Math.Max(toPoint.X - fromPoint.X, -vertices.Min(Function(v) v.X))
        Dim dy As Integer = Math.Max(toPoint.Y - fromPoint.Y, -vertices.Min(Function(v) v.Y))
        For i As Integer = 0 To vertices.Count - 1
            vertices(i) = New Point(vertices(i).X + dx, vertices(i).Y + dy)
        Next
    End Sub
End Class
