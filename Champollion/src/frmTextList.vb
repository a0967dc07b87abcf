Imports System.IO

''' <summary>
''' La liste des transcriptions : l'arbre des dossiers (usrFolders) et les textes (RTF, TXT) du
''' dossier ouvert, à l'ouverture celui de la transcription en cours ou du média. Le texte choisi
''' revient à frmMain par LoadText.
''' </summary>
Public Class frmTextList

    ''' <summary>
    ''' Lists the RTF and TXT files of one folder, sorted by name ignoring case, with their date and
    ''' type, and passes the chosen file's full path out through LoadText. The folder is the node
    ''' picked in usrFolders or, each time the window is shown, that of the open transcription, else
    ''' that of the last loaded media; the folder tree is filled only on the first showing.
    ''' </summary>
    Public Event LoadText(fileName As String)

    Private Sub TextListFill(folder As String)
        lvTexts.BeginUpdate()
        lvTexts.Items.Clear()
        If Directory.Exists(folder) Then
            For Each fileName As String In Directory.GetFiles(folder).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase)
                Dim fileType As String = Path.GetExtension(fileName).ToUpperInvariant
                ' Upper-cased first, so any case of .rtf or .txt passes.
                If fileType <> ".RTF" And fileType <> ".TXT" Then Continue For
                Dim row As ListViewItem = lvTexts.Items.Add(Path.GetFileName(fileName))
                row.SubItems.Add(File.GetLastWriteTime(fileName).ToString("g"))
                row.SubItems.Add(fileType)
                ' The full path, sent by LoadText; the row shows only the name.
                row.Tag = fileName
            Next
        End If
        lblFolder.Text = apiMessages_1255 & folder & " : " & lvTexts.Items.Count & " " & If(lvTexts.Items.Count > 1, apiMessages_1253, apiMessages_1254)
        lvTexts.EndUpdate()
    End Sub

    Private Sub usrFolders_selectedFolder(thisNode As TreeNode) Handles usrFolders.selectedFolder
        TextListFill(thisNode.Name)
    End Sub

    Private Sub btnLoadText_Click(sender As Object, e As EventArgs) Handles btnLoadText.Click, lvTexts.ItemActivate
        ' The button and item activation share this; only the first selected row counts.
        If lvTexts.SelectedItems.Count > 0 Then RaiseEvent LoadText(CStr(lvTexts.SelectedItems(0).Tag))
    End Sub

    Private Sub frmTextList_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        SetLanguage()
        If usrFolders.trvFolders.Nodes.Count = 0 Then usrFolders.populate()
        Dim current As String = If(rtfFileName <> noTranscription, rtfFileName, lastLoadedMedia)
        ' With both empty, the list keeps its previous content.
        If current <> "" Then TextListFill(Path.GetDirectoryName(current))
    End Sub

    Private Sub SetLanguage()
        Text = apiMessages_1252 ' Liste des transcriptions disponibles
        btnLoadText.Text = apiMessages_1077
        clnName.Text = apiMessages_1237
        clnDate.Text = apiMessages_1239
        clnType.Text = apiMessages_1240
    End Sub

End Class
