Imports System.IO
Imports PriviRia.ChpPdfParser

Partial Public Class frmPdfImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the folder of a PDF and keeps its name in selectFile: once the images of the folder
    ''' are counted (bgwImageCount_RunWorkerCompleted) the file is checked and queued.
    ''' </summary>
    Public Sub SelectPdfFile(fileName As String)
        selectFile = fileName
        Dim folder As String = Path.GetDirectoryName(fileName)
        Dim shown() As TreeNode = usrFolders.trvFolders.Nodes.Find(folder, True)
        usrFolders_selectedFolder(If(shown.Length > 0, shown(0), New TreeNode With {.Name = folder}))
    End Sub

    ''' <summary>
    ''' Without a PDF reader for the browser (Mono has none), a document is previewed by its first
    ''' page, composed from its images by the parser as the page previews are.
    ''' </summary>
    Private Sub PdfFirstPagePreview(item As ListViewItem)
        Dim pages As List(Of PdfPage) = TryCast(item.SubItems(2).Tag, List(Of PdfPage))
        If IsNothing(pages) OrElse pages.Count = 0 Then Exit Sub
        SetPagePreview(CStr(item.Tag), pages(0), Enumerable.Range(0, pages(0).imagesList.Count).ToList(), -1)
        lblJPGPreview.Text = apiMessages_1023 & "1" & apiMessages_1024 & CStr(item.Tag)
    End Sub

End Class
