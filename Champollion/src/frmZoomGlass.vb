Imports System.Drawing.Drawing2D

''' <summary>
''' La loupe : une fenêtre qui montre, agrandie, la partie de l'image autour du pointeur. frmMain
''' (frmMain.PanelMouse.vb, pnlMain_MouseHovered) cache son panneau à chaque mouvement puis le redessine.
''' </summary>
Public Class frmZoomGlass

    ''' <summary>Each image pixel shows as zoomRatio x zoomRatio pixels of the glass.</summary>
    Public zoomRatio As Integer = 2

    Public Sub HideZoomPanel()
        pctZoom.Visible = False
    End Sub

    ''' <summary>Shows the part of source around center (a point of the image), magnified.</summary>
    Public Sub ZoomDisplay(source As Image, center As Point)
        Dim glass As New Bitmap(Math.Max(1, pctZoom.Width), Math.Max(1, pctZoom.Height))
        Using g As Graphics = Graphics.FromImage(glass)
            g.Clear(pctZoom.BackColor)
            g.InterpolationMode = InterpolationMode.NearestNeighbor
            g.PixelOffsetMode = PixelOffsetMode.Half
            g.ScaleTransform(zoomRatio, zoomRatio)
            ' The image is placed so that center lands in the middle of the glass.
            g.DrawImage(source, New Rectangle(CInt(glass.Width / zoomRatio / 2) - center.X, CInt(glass.Height / zoomRatio / 2) - center.Y, source.Width, source.Height))
        End Using
        Dim previous As Image = pctZoom.Image
        pctZoom.Image = glass
        If Not IsNothing(previous) Then previous.Dispose()
        pctZoom.Visible = True
    End Sub

    Private Sub frmZoomGlass_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then Text = apiMessages_2107 ' Loupe
    End Sub

End Class
