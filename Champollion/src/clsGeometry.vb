Imports System.Drawing.Imaging

''' <summary>
''' Quadrilatère posé sur l'image (coins haut gauche, haut droit, bas droit, bas gauche) ;
''' TrapezeCorrect le redresse en rectangle (correction de perspective).
''' </summary>
Public Class quadrilateralSelection
    Public vertices(3) As Point

    ''' <summary>
    ''' The quadrilateral of source brought back to a rectangle whose sides are the means of the
    ''' opposite sides ; each target pixel reads the source through the projective map, bilinearly.
    ''' </summary>
    Public Function TrapezeCorrect(ByVal source As Bitmap) As Bitmap
        Dim tw As Integer = CInt(Math.Max(1, (Length(vertices(0), vertices(1)) + Length(vertices(3), vertices(2))) / 2))
        Dim th As Integer = CInt(Math.Max(1, (Length(vertices(0), vertices(3)) + Length(vertices(1), vertices(2))) / 2))
        Dim m() As Double = SquareToQuad()
        Dim result As New Bitmap(tw, th, PixelFormat.Format24bppRgb)

        Dim sw As Integer = source.Width, sh As Integer = source.Height
        Dim srcData As BitmapData = source.LockBits(New Rectangle(0, 0, sw, sh), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        Dim dstData As BitmapData = result.LockBits(New Rectangle(0, 0, tw, th), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
        Dim src(srcData.Stride * sh - 1) As Byte, dst(dstData.Stride * th - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(srcData.Scan0, src, 0, src.Length)

        For y As Integer = 0 To th - 1
            Dim v As Double = (y + 0.5) / th
            For x As Integer = 0 To tw - 1
                Dim u As Double = (x + 0.5) / tw
                Dim z As Double = m(6) * u + m(7) * v + 1
                Dim sx As Double = (m(0) * u + m(1) * v + m(2)) / z - 0.5
                Dim sy As Double = (m(3) * u + m(4) * v + m(5)) / z - 0.5
                Dim x0 As Integer = CInt(Math.Floor(sx)), y0 As Integer = CInt(Math.Floor(sy))
                Dim fx As Double = sx - x0, fy As Double = sy - y0
                For c As Integer = 0 To 2
                    Dim top As Double = Sample(src, srcData.Stride, sw, sh, x0, y0, c) * (1 - fx) + Sample(src, srcData.Stride, sw, sh, x0 + 1, y0, c) * fx
                    Dim bottom As Double = Sample(src, srcData.Stride, sw, sh, x0, y0 + 1, c) * (1 - fx) + Sample(src, srcData.Stride, sw, sh, x0 + 1, y0 + 1, c) * fx
                    dst(y * dstData.Stride + x * 3 + c) = CByte(Math.Max(0, Math.Min(255, top * (1 - fy) + bottom * fy)))
                Next
            Next
        Next

        Runtime.InteropServices.Marshal.Copy(dst, 0, dstData.Scan0, dst.Length)
        source.UnlockBits(srcData)
        result.UnlockBits(dstData)
        Return result
    End Function

    ' Projective map of the unit square onto the vertices (Heckbert) : x = (a u + b v + c) / (g u + h v + 1)
    Friend Function SquareToQuad() As Double()
        Dim x0 As Double = vertices(0).X, y0 As Double = vertices(0).Y, x1 As Double = vertices(1).X, y1 As Double = vertices(1).Y
        Dim x2 As Double = vertices(2).X, y2 As Double = vertices(2).Y, x3 As Double = vertices(3).X, y3 As Double = vertices(3).Y
        Dim sx As Double = x0 - x1 + x2 - x3, sy As Double = y0 - y1 + y2 - y3
        Dim g As Double = 0, h As Double = 0
        If sx <> 0 Or sy <> 0 Then
            Dim dx1 As Double = x1 - x2, dx2 As Double = x3 - x2, dy1 As Double = y1 - y2, dy2 As Double = y3 - y2
            Dim det As Double = dx1 * dy2 - dx2 * dy1
            g = (sx * dy2 - dx2 * sy) / det
            h = (dx1 * sy - sx * dy1) / det
        End If
        Return {x1 - x0 + g * x1, x3 - x0 + h * x3, x0, y1 - y0 + g * y1, y3 - y0 + h * y3, y0, g, h}
    End Function

    Private Shared Function Sample(ByVal buffer() As Byte, ByVal stride As Integer, ByVal w As Integer, ByVal h As Integer, ByVal x As Integer, ByVal y As Integer, ByVal c As Integer) As Double
        x = Math.Max(0, Math.Min(w - 1, x))
        y = Math.Max(0, Math.Min(h - 1, y))
        Return buffer(y * stride + x * 3 + c)
    End Function

    Private Shared Function Length(ByVal a As Point, ByVal b As Point) As Double
        Return Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2)
    End Function
End Class

''' <summary>Réglages de l'onglet géométrie : redressement, symétries et rotation (en degrés).</summary>
Public Class geometryProcessParameters
    Public trapeze As quadrilateralSelection
    Public symetryH As Boolean
    Public symetryV As Boolean
    Public rotation As Single
End Class
