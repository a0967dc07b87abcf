' Holds helper types nested in the file manager form: an enum of sort keys, a bag of option values
' describing one rename, move, copy or delete run, and a comparer that orders RenameItem objects
' by one chosen key. The comparer turns an integer code into a key once, in its constructor, and
' keeps it read-only. Each later Compare call switches on that key to compare either the old
' file's name, dates or length, or the planned new name. The option bag has no methods and only
' carries values from one place to another.
Partial Public Class frmFileManager
    Inherits Form

    ''' <summary>
    ''' Sort keys for RenameItem List
    ''' </summary>
    Private Enum RenameItemSortMethod
        ''' <summary>
        ''' Marks a comparer that reports every pair as equal, so a sort leaves no ordering by key.
        ''' </summary>
        none
        preAlpha
        preAlphaReverse
        postAlpha
        postAlphaReverse
        creationDate
        creationDateReverse
        saveDate
        saveDateReverse
        size
        sizeReverse
    End Enum
    ''' <summary>
    ''' Arguments transmission object for async processing
    ''' </summary>
    Private Class ProcessArguments
        ''' <summary>
        ''' renameList, replaceFrom and replaceBy start as empty lists, whereas fileList starts as
        ''' Nothing until something assigns it.
        ''' </summary>
        Public renameList As New List(Of RenameItem)
        Public moveFile As Boolean
        Public renameFile As Boolean
        Public copyFile As Boolean
        Public newDirectory As String
        Public deleteFile As Boolean
        Public keepLinks As Boolean
        Public replaceFrom As New List(Of String)
        Public replaceBy As New List(Of String)
        Public fileList As List(Of String)
        ''' <summary>
        ''' Fields below are named after form controls but hold plain strings, integers and
        ''' booleans, so reading them does not touch any control.
        ''' </summary>
        Public cmbThousandSeparator As String
        Public numMinDigits As Integer
        Public txtNumberPrefix As String
        Public numNumberFrom As Integer
        Public txtNumberSuffix As String
        Public txtPrefix As String
        Public txtSuffix As String
        Public chkUseFileName As Boolean
        Public chkReplace As Boolean
        Public chkToUpperCase As Boolean
        Public chkToLowerCase As Boolean
        Public chkNoAccent As Boolean
        Public chkDeleteCharacters As Boolean
        Public txtDeleteCharacters As String
        Public rdTruncate As Boolean
        Public numTruncate As Integer
        Public rdForceLength As Boolean
        Public numForceLength As Integer
        Public cmbCompleteWith As String
        Public chkTruncateFirst As Boolean
        Public numTruncateFirst As Integer
        Public chkTruncateLast As Boolean
        Public numTruncateLast As Integer
        Public chkDeleteFrom As Boolean
        Public numDeleteFrom As Integer
        Public numDeleteLength As Integer
        Public chkReplaceFrom As Boolean
        Public numReplaceFrom As Integer
        Public txtReplaceBy As String
        Public chkReplaceKeepSameLength As Boolean
        Public chkReplaceFillWith As Boolean
        Public cmbReplaceFillWith As String
        Public chkInsertFrom As Boolean
        Public numInsertFrom As Integer
        Public txtInsertFrom As String
        Public chkExtentionReplace As Boolean
        Public txtNewExtension As String
        Public chkExtensionLowerCase As Boolean
        Public chkExtensionUpperCase As Boolean
        Public rdNumberBeforePrefix As Boolean
        Public rdNumberAfterPrefix As Boolean
        Public rdNumberBeforeSuffix As Boolean
        Public rdNumberAfterSuffix As Boolean
        Public maskNumber As Boolean
        Public cmbSortOrder As Integer
    End Class
    ''' <summary>
    ''' Comparer class to sort RenameItems by selected sort key
    ''' </summary>
    Private Class rItemComparer
        Implements IComparer(Of RenameItem)
        ''' <summary>
        ''' Set only in the constructor, so one comparer instance always sorts by a single key.
        ''' </summary>
        Private ReadOnly sortMethod As RenameItemSortMethod

        ''' <summary>
        ''' The integer codes do not follow the enum's declaration order. Code 2 selects postAlpha
        ''' and code 3 selects preAlphaReverse, while the enum declares preAlphaReverse before
        ''' postAlpha.
        ''' </summary>
        Sub New(ByVal compareMethod As Integer)
            Select Case compareMethod
                Case 1
                    sortMethod = frmFileManager.RenameItemSortMethod.preAlpha
                Case 2
                    sortMethod = frmFileManager.RenameItemSortMethod.postAlpha
                Case 3
                    sortMethod = frmFileManager.RenameItemSortMethod.preAlphaReverse
                Case 4
                    sortMethod = frmFileManager.RenameItemSortMethod.postAlphaReverse
                Case 5
                    sortMethod = frmFileManager.RenameItemSortMethod.creationDate
                Case 6
                    sortMethod = frmFileManager.RenameItemSortMethod.creationDateReverse
                Case 7
                    sortMethod = frmFileManager.RenameItemSortMethod.saveDate
                Case 8
                    sortMethod = frmFileManager.RenameItemSortMethod.saveDateReverse
                Case 9
                    sortMethod = frmFileManager.RenameItemSortMethod.size
                Case 10
                    sortMethod = frmFileManager.RenameItemSortMethod.sizeReverse
                ' Any other code, including 0 and negative values, falls back to none.
                Case Else
                    sortMethod = frmFileManager.RenameItemSortMethod.none
            End Select
        End Sub

        Public Function Compare(ByVal x As RenameItem, ByVal y As RenameItem) As Integer Implements IComparer(Of RenameItem).Compare

            ' If either item is Nothing, the pair is treated as equal rather than placing nulls
            ' first or last.
            If IsNothing(x) Or IsNothing(y) Then Return 0

            Select Case sortMethod
                Case frmFileManager.RenameItemSortMethod.none
                    Return 0
                Case frmFileManager.RenameItemSortMethod.preAlpha
                    ' Both full paths are upper-cased before comparing, so paths that differ only
                    ' in letter case return 0. For example, "a.txt" and "A.TXT" compare equal.
                    If x.oldFile.FullName.ToUpper > y.oldFile.FullName.ToUpper Then
                        Return 1
                    ElseIf x.oldFile.FullName.ToUpper = y.oldFile.FullName.ToUpper Then
                        Return 0
                    Else
                        Return -1
                    End If
                ' Runs the same tests as preAlpha with the signs swapped, which gives descending
                ' path order.
                Case frmFileManager.RenameItemSortMethod.preAlphaReverse
                    If x.oldFile.FullName.ToUpper > y.oldFile.FullName.ToUpper Then
                        Return -1
                    ElseIf x.oldFile.FullName.ToUpper = y.oldFile.FullName.ToUpper Then
                        Return 0
                    Else
                        Return 1
                    End If
                Case frmFileManager.RenameItemSortMethod.postAlpha
                    ' Compares the planned new name string instead of the old file, so the order
                    ' follows the names the rename would produce.
                    If x.virtualNewFile.ToUpper > y.virtualNewFile.ToUpper Then
                        Return 1
                    ElseIf x.virtualNewFile.ToUpper = y.virtualNewFile.ToUpper Then
                        Return 0
                    Else
                        Return -1
                    End If
                Case frmFileManager.RenameItemSortMethod.postAlphaReverse
                    If x.virtualNewFile.ToUpper > y.virtualNewFile.ToUpper Then
                        Return -1
                    ElseIf x.virtualNewFile.ToUpper = y.virtualNewFile.ToUpper Then
                        Return 0
                    Else
                        Return 1
                    End If
                Case frmFileManager.RenameItemSortMethod.creationDate
                    ' Dates defer to CompareTo, which already returns negative, zero or positive.
                    Return x.oldFile.CreationTime.CompareTo(y.oldFile.CreationTime)
                Case frmFileManager.RenameItemSortMethod.creationDateReverse
                    ' The reverse order swaps the operands instead of negating the result.
                    Return y.oldFile.CreationTime.CompareTo(x.oldFile.CreationTime)
                Case frmFileManager.RenameItemSortMethod.saveDate
                    Return x.oldFile.LastWriteTime.CompareTo(y.oldFile.LastWriteTime)
                Case frmFileManager.RenameItemSortMethod.saveDateReverse
                    Return y.oldFile.LastWriteTime.CompareTo(x.oldFile.LastWriteTime)
                Case frmFileManager.RenameItemSortMethod.size
                    ' A larger length returns 1, so smaller files come first. For example, lengths
                    ' 100 and 250 give -1, which puts the 100-byte file before the 250-byte one.
                    If x.oldFile.Length > y.oldFile.Length Then
                        Return 1
                    ElseIf x.oldFile.Length = y.oldFile.Length Then
                        Return 0
                    Else
                        Return -1
                    End If
                Case frmFileManager.RenameItemSortMethod.sizeReverse
                    ' Mirror of the size case. With lengths 100 and 250 this returns 1, so the
                    ' larger file sorts first.
                    If x.oldFile.Length > y.oldFile.Length Then
                        Return -1
                    ElseIf x.oldFile.Length = y.oldFile.Length Then
                        Return 0
                    Else
                        Return 1
                    End If
                ' All eleven enum values have their own case, so this branch is reached only if
                ' sortMethod holds a value outside the enum.
                Case Else
                    Return 0
            End Select

        End Function
    End Class

End Class
