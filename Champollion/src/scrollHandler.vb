''' <summary>
''' Tells when a ListView scrolls (bar, wheel, keys), so that editors laid over its rows can
''' follow them. The list's first shown row is watched, which works on every platform.
''' </summary>
Public Class scrollHandler

    Public Event usrScroll(sender As Object, e As EventArgs)

    Private WithEvents watchedList As ListView
    Private WithEvents tmrWatch As New Timer With {.Interval = 50}
    Private lastTopIndex As Integer

    Public Sub New(thisList As ListView)
        watchedList = thisList
        lastTopIndex = TopIndex()
        tmrWatch.Enabled = True
    End Sub

    Private Function TopIndex() As Integer
        If watchedList.Items.Count = 0 OrElse watchedList.TopItem Is Nothing Then Return -1
        Return watchedList.TopItem.Index
    End Function

    Private Sub tmrWatch_Tick(sender As Object, e As EventArgs) Handles tmrWatch.Tick
        If Not watchedList.Visible Then Return
        Dim currentTop As Integer = TopIndex()
        If currentTop = lastTopIndex Then Return
        lastTopIndex = currentTop
        RaiseEvent usrScroll(watchedList, EventArgs.Empty)
    End Sub

    Private Sub watchedList_Disposed(sender As Object, e As EventArgs) Handles watchedList.Disposed
        tmrWatch.Dispose()
    End Sub

End Class
