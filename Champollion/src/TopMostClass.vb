''' <summary>
''' The windows that float over the main window (tool windows, dialogs): each is registered with
''' its owner, so it stays above it, and the list serves the skin (toForms) and the main window,
''' which hides them all (HideAll) or hides them for a while and shows them again
''' (HideAllPush, then RestoreAllPop).
''' </summary>
Public Class TopMostClass

    Private hostForm As Form
    Private registered As New List(Of Form)
    Private hiddenSets As New Stack(Of List(Of Form))

    ''' <summary>hostForm is never hidden by this list.</summary>
    Public Sub New(thisHost As Form)
        hostForm = thisHost
    End Sub

    ''' <summary>Registers a window once; name labels it for the reader ("*": its own name).</summary>
    Public Sub topMostAdd(thisForm As Form, owner As Form, name As String)
        If thisForm Is Nothing OrElse registered.Contains(thisForm) Then Return
        registered.Add(thisForm)
        If owner IsNot Nothing AndAlso owner IsNot thisForm AndAlso Not thisForm.Modal Then thisForm.Owner = owner
    End Sub

    Public ReadOnly Property toForms As List(Of Form)
        Get
            Return New List(Of Form)(registered)
        End Get
    End Property

    Public Sub HideAll()
        HideVisible()
    End Sub

    ''' <summary>Hides the shown windows and keeps which they were, for RestoreAllPop.</summary>
    Public Sub HideAllPush()
        hiddenSets.Push(HideVisible())
    End Sub

    ''' <summary>Shows again the windows hidden by the last HideAllPush.</summary>
    Public Sub RestoreAllPop()
        If hiddenSets.Count = 0 Then Return
        For Each thisForm As Form In hiddenSets.Pop()
            If Not thisForm.IsDisposed Then thisForm.Show()
        Next
    End Sub

    Private Function HideVisible() As List(Of Form)
        Dim hidden As New List(Of Form)
        For Each thisForm As Form In registered
            If thisForm IsNot hostForm AndAlso Not thisForm.IsDisposed AndAlso thisForm.Visible Then
                thisForm.Hide()
                hidden.Add(thisForm)
            End If
        Next
        Return hidden
    End Function

End Class
