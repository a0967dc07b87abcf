''' <summary>
''' Looks up a row of a dataBaseChunk (the cities) as the user types: the rows whose search column
''' begins with the typed text (capitals, accents and hyphens aside) are listed, and picking one
''' raises dataSelected with its row. The search button, when shown, raises searchRequest with
''' the typed text. selectedItem is the row chosen, or -1 while the text is only typed.
''' </summary>
Public Class usrDatabaseSearch

    Public Event dataSelected(dataIndex As Integer)
    Public Event searchRequest(reqArg As String)

    ''' <summary>Row chosen in the database, -1 when none.</summary>
    Public selectedItem As Integer = -1

    Private database As dataBaseChunk
    Private searchColumn As Integer = 0
    Private maxItems As Integer = 20
    Private foundRows As New List(Of Integer)
    Private inputLock As Boolean = False

    ''' <summary>The search button beside the input.</summary>
    Public Property useSearchButton As Boolean
        Get
            Return btnSearch.Visible
        End Get
        Set(value As Boolean)
            btnSearch.Visible = value
            usrDatabaseSearch_Resize(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The rows to search: column is the one matched and shown (5, the town, for the cities),
    ''' at most maxResults rows are listed, title is the caption. extra is not used here.
    ''' </summary>
    Friend Sub databaseSet(thisDatabase As dataBaseChunk, column As Integer, maxResults As Integer, title As String, extra As Object)
        database = thisDatabase
        searchColumn = column
        maxItems = Math.Max(1, maxResults)
        lblTitle.Text = title
        usrDatabaseSearch_Resize(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Shows a row of the database (its name in the input, its full text below); -1 clears.</summary>
    Public Sub ItemDisplay(index As Integer)
        Dim rowCount As Integer = If(database Is Nothing OrElse database.lines Is Nothing, 0, database.lines.Count)
        If index < 0 OrElse index >= rowCount Then
            ShowInput("", "")
            selectedItem = -1
        Else
            ShowInput(database.lines(index)(searchColumn), RowText(index))
            selectedItem = index
        End If
        HideList()
    End Sub

    ''' <summary>Shows a place that is not a row of the database: its town in the input, its full text below.</summary>
    Public Sub CityDisplay(fullText As String, town As String)
        ShowInput(town, fullText)
        selectedItem = -1
        HideList()
    End Sub

    Public Sub HideList()
        lstResults.Visible = False
    End Sub

    Private Sub ShowInput(inputText As String, infoText As String)
        inputLock = True
        txtInput.Text = inputText
        inputLock = False
        lblInfo.Text = infoText
    End Sub

    ''' <summary>Places give "town, postcode, departement, region, country"; other data their search column.</summary>
    Private Function RowText(index As Integer) As String
        If database.header IsNot Nothing AndAlso database.header.headerType = HEADERTYPE_PLACE Then Return CityFormatString(database, index)
        Return database.lines(index)(searchColumn)
    End Function

    Private Shared Function SearchKey(text As String) As String
        Return CityNameNormalize(If(text, ""))
    End Function

    Private Sub txtInput_TextChanged(sender As Object, e As EventArgs) Handles txtInput.TextChanged
        If inputLock Then Return
        selectedItem = -1
        lblInfo.Text = ""
        foundRows.Clear()
        lstResults.Items.Clear()
        Dim typed As String = SearchKey(txtInput.Text)
        If typed.Length = 0 OrElse database Is Nothing OrElse database.lines Is Nothing Then
            HideList()
            Return
        End If
        For row As Integer = 0 To database.lines.Count - 1
            If SearchKey(database.lines(row)(searchColumn)).StartsWith(typed) Then
                foundRows.Add(row)
                lstResults.Items.Add(RowText(row))
                If foundRows.Count = maxItems Then Exit For
            End If
        Next
        lstResults.Visible = foundRows.Count > 0
        If lstResults.Visible Then lstResults.BringToFront()
    End Sub

    ''' <summary>Down goes into the list, Enter takes the first row found.</summary>
    Private Sub txtInput_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInput.KeyDown
        If Not lstResults.Visible Then Return
        If e.KeyCode = Keys.Down Then
            lstResults.Focus()
            lstResults.SelectedIndex = 0
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Then
            ChooseRow(0)
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub lstResults_MouseClick(sender As Object, e As MouseEventArgs) Handles lstResults.MouseClick
        ChooseRow(lstResults.IndexFromPoint(e.Location))
    End Sub

    Private Sub lstResults_KeyDown(sender As Object, e As KeyEventArgs) Handles lstResults.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChooseRow(lstResults.SelectedIndex)
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub ChooseRow(listIndex As Integer)
        If listIndex < 0 OrElse listIndex >= foundRows.Count Then Return
        Dim row As Integer = foundRows(listIndex)
        ItemDisplay(row)
        RaiseEvent dataSelected(row)
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        RaiseEvent searchRequest(txtInput.Text)
    End Sub

    Private Sub usrDatabaseSearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim left As Integer = If(lblTitle.Text = "", 0, lblTitle.PreferredWidth + 4)
        Dim right As Integer = Width - If(btnSearch.Visible, btnSearch.Width + 2, 0)
        txtInput.SetBounds(left, 0, Math.Max(20, right - left), txtInput.Height)
        btnSearch.Left = right + 2
        lblInfo.SetBounds(left, txtInput.Bottom + 2, Math.Max(20, Width - left), lblInfo.Height)
        lstResults.SetBounds(left, lblInfo.Bottom + 2, Math.Max(20, Width - left), Math.Max(20, Height - lblInfo.Bottom - 2))
    End Sub

End Class
