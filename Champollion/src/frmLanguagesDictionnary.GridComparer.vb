' Orders ListView rows for sorting by one column, reading the shared colNumber and sortOrder
' fields, which must be set before a sort runs. Column 0 sorts on a hidden value stored in each
' row's Tag, columns 1 to 6 on the visible subitem text.
Partial Class frmLanguagesDictionnary
    Inherits System.Windows.Forms.Form

    Partial Private Class gridComparer
        Implements System.Collections.IComparer

#Disable Warning IDE1006 ' Naming Styles
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
#Enable Warning IDE1006 ' Naming Styles
            Dim lvi1 As ListViewItem
            Dim lvi2 As ListViewItem
            lvi1 = DirectCast(x, ListViewItem)
            lvi2 = DirectCast(y, ListViewItem)
            Try
                Select Case colNumber
                    Case 0
                        ' Each row's Tag is expected to hold a List(Of String) with at least seven
                        ' entries, and entry 6 is the sort key.
                        Dim l1 As List(Of String) = DirectCast(lvi1.Tag, List(Of String))
                        Dim l2 As List(Of String) = DirectCast(lvi2.Tag, List(Of String))
                        ' A row without a Tag list counts as equal to any other row.
                        If IsNothing(l1) Or IsNothing(l2) Then Return 0
                        If l1(6) = l2(6) Then Return 0
                        If l1(6) > l2(6) Then
                            ' sortOrder True sorts ascending, so "b" against "a" returns 1 and "b"
                            ' goes after "a".
                            If sortOrder Then
                                Return 1
                            Else
                                Return -1
                            End If
                        Else
                            If sortOrder Then
                                Return -1
                            Else
                                Return 1
                            End If
                        End If
                    Case 1 To 6
                        If lvi1.SubItems(colNumber).Text = lvi2.SubItems(colNumber).Text Then Return 0
                        If lvi1.SubItems(colNumber).Text > lvi2.SubItems(colNumber).Text Then
                            If sortOrder Then
                                Return 1
                            Else
                                Return -1
                            End If
                        Else
                            If sortOrder Then
                                Return -1
                            Else
                                Return 1
                            End If
                        End If

                End Select
            Catch ex As Exception
            End Try
            ' Reached for columns outside 0 to 6 or after any exception, such as a short list or a
            ' missing subitem, so those rows count as equal.
            Return 0
        End Function

    End Class

End Class
