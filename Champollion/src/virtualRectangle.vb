''' <summary>
''' A rectangle that is drawn, not a control: the frame of the shown part of the image over the
''' preview thumbnail.
''' </summary>
Public Class virtualRectangle
    Public left As Integer
    Public top As Integer
    Public width As Integer
    Public height As Integer
    Public color As Color = Color.Red
    Public visible As Boolean = False

    Public ReadOnly Property right As Integer
        Get
            Return left + width
        End Get
    End Property

    Public ReadOnly Property bottom As Integer
        Get
            Return top + height
        End Get
    End Property
End Class
