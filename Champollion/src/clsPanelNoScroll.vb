''' <summary>
''' Panel that reports mouse-wheel input through UsrMouseWheel instead of scrolling.
''' </summary>
Public Class clsPanelNoScroll
    Inherits Panel

    Public Event UsrMouseWheel(e As MouseEventArgs)

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        ' Not calling MyBase.OnMouseWheel stops the panel scrolling and raising MouseWheel.
        RaiseEvent UsrMouseWheel(e)
    End Sub
End Class
