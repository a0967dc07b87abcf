Imports System.IO

''' <summary>
''' Restauration d'une image : l'utilisateur choisit l'ensemble de repères à garder (les fichiers de
''' repères donnés par AddEntry, montrés sur l'image), aucun repère, ou annule la restauration.
''' answer vaut Ok (chosenMarkers est alors le fichier choisi), No ou Cancel.
''' </summary>
Partial Public Class frmMarkersSetChoose
    Inherits System.Windows.Forms.Form

    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    Public chosenMarkers As String = ""

    Private markersFiles As New List(Of String)
    Private markersSets As New List(Of markerItem())
    Private shownMarkers() As markerItem

    Public Sub ListClear()
        markersFiles.Clear()
        markersSets.Clear()
        lvMarkersSets.Items.Clear()
        shownMarkers = Nothing
    End Sub

    ''' <summary>Adds a marker file to choose from (a file that does not read gives a set of no markers).</summary>
    Public Sub AddEntry(markersFile As String)
        Dim markers() As markerItem = Nothing
        MarkersReadFromFile(markers, markersFile, True)
        markersFiles.Add(markersFile)
        markersSets.Add(markers)
    End Sub

    ''' <summary>Lists the sets added (number, date of the file, markers shown) and shows the first.</summary>
    Public Sub ListSetup()
        lvMarkersSets.Items.Clear()
        For index As Integer = 0 To markersFiles.Count - 1
            Dim shownCount As Integer = 0
            If Not IsNothing(markersSets(index)) Then shownCount = markersSets(index).Count(Function(marker) marker.visible)
            Dim item As ListViewItem = lvMarkersSets.Items.Add(Format(index + 1, "0"))
            item.SubItems.Add(File.GetLastWriteTime(markersFiles(index)).ToString("g"))
            item.SubItems.Add(Format(shownCount, "0"))
        Next
        answer = MsgBoxResult.Cancel
        chosenMarkers = ""
        If lvMarkersSets.Items.Count > 0 Then lvMarkersSets.Items(0).Selected = True
        SetShow()
    End Sub

    Private Function SelectedSet() As Integer
        If lvMarkersSets.SelectedIndices.Count = 0 Then Return -1
        Return lvMarkersSets.SelectedIndices(0)
    End Function

    Private Sub SetShow()
        Dim index As Integer = SelectedSet()
        shownMarkers = If(index < 0, Nothing, markersSets(index))
        btnChoose.Enabled = index >= 0
        pnlMediaView.ImgRefresh()
    End Sub

    Private Sub lvMarkersSets_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvMarkersSets.SelectedIndexChanged
        SetShow()
    End Sub

    ''' <summary>Draws the markers of the chosen set over the image, as the filters let them.</summary>
    Private Sub pnlMediaView_Refreshed() Handles pnlMediaView.Refreshed
        If IsNothing(shownMarkers) Then Exit Sub
        Using g As Graphics = pnlMediaView.cGraphics
            For Each marker As markerItem In shownMarkers
                If IsNothing(marker) Then Continue For
                If marker.isLineNumber > 0 And Not chkShowLineMarkers.Checked Then Continue For
                If marker.isLineNumber <= 0 And Not chkShowGenericMarkers.Checked Then Continue For
                marker.Render(g, pnlMediaView.GetZoomRatio(), pnlMediaView.GetAutoZoomOffset())
            Next
        End Using
    End Sub

    Private Sub Filter_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowGenericMarkers.CheckedChanged, chkShowLineMarkers.CheckedChanged
        pnlMediaView.ImgRefresh()
    End Sub

    ' The whole image, or its pixels one to one.
    Private Sub rdAutoZoom_CheckedChanged(sender As Object, e As EventArgs) Handles rdAutoZoom.CheckedChanged
        If rdAutoZoom.Checked Then
            pnlMediaView.SetZoomMode(ZoomModes.zoomModeOptimal)
        Else
            pnlMediaView.SetZoomMode(ZoomModes.manualZoom)
            pnlMediaView.SetZoomRatio(1)
        End If
    End Sub

    Private Sub btnChoose_Click(sender As Object, e As EventArgs) Handles btnChoose.Click
        If SelectedSet() < 0 Then Exit Sub
        chosenMarkers = markersFiles(SelectedSet())
        answer = MsgBoxResult.Ok
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnNoMarkers_Click(sender As Object, e As EventArgs) Handles btnNoMarkers.Click
        answer = MsgBoxResult.No
        Me.DialogResult = DialogResult.No
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        answer = MsgBoxResult.Cancel
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmMarkersSetChoose_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Texts are left as designed until the program has chosen its language.
        If Me.Visible And Not IsNothing(apiMessages_1062) Then
            Me.Text = apiMessages_1062
            lblChoose.Text = apiMessages_1062
            colNumber.Text = apiMessages_1054
            colDate.Text = apiMessages_1055
            colCount.Text = apiMessages_1056
            chkShowGenericMarkers.Text = apiMessages_1057
            chkShowLineMarkers.Text = apiMessages_1058
            btnChoose.Text = apiMessages_1059
            btnNoMarkers.Text = apiMessages_1060
            btnCancel.Text = apiMessages_1061
        End If
    End Sub

End Class
