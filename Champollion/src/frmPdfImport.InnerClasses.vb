' Handles the end of the background image extraction and the form's show/hide settings, and
' declares the nested helper classes the import form passes to its workers and list views. When
' extraction ends, the handler restores the controls, then, unless the run was cancelled, reports
' the count, closes any shell window already showing the output folder, refreshes the file tree,
' clears the batch list and opens that folder. pdfAnalysisItem caches one PDF's image analysis,
' and bgwImageCountArgs carries parallel lists for a counting worker. gridComparer sorts ListView
' rows by column, and ExtractItem/ExtractArgs describe the jobs for the extraction worker.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports ChpExt.ChpExtract
Imports PriviRia.ChpPdfParser
Imports PriviRia.ChpPdfDiagnostics

Partial Public Class frmPdfImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the worker ends, whether it finished or was cancelled, so the shared flags and
    ''' timer are reset and the inputs locked during the run are enabled again before anything else.
    ''' </summary>
    Private Sub bgwImageExtract_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwImageExtract.RunWorkerCompleted
        cancelProcess = False
        tmrMarker.Enabled = False
        extractStatus = False

        pnlProgress.Visible = False

        txtDestinationPath.Enabled = True
        btnChooseDestination.Enabled = True
        chkKeepDestinationPath.Enabled = True
        rdDoNotOverWrite.Enabled = True
        rdOverWrite.Enabled = True
        rdRename.Enabled = True

        btnImport.Enabled = True

        ' A cancelled run only gets the controls back, with no message and no folder handling.
        If Not e.Cancelled Then
            MsgBox(apiMessages_896 & vbCrLf & vbCrLf & vbTab & Format(extractedCount, "# ##0") & apiMessages_895, _
                   MsgBoxStyle.Information, apiMessages_897)


            ' baseName arrives as a file path and is reduced to its folder here, so for example a
            ' path ending in "\out\img1.jpg" becomes the "\out" folder; the field keeps that
            ' folder afterwards.
            Dim fi As New FileInfo(baseName)
            baseName = fi.DirectoryName

            Dim shellApplication As Object
            ' Late-bound COM object, so the member calls below are resolved only at run time.
            shellApplication = CreateObject("shell.application")
            Try
                For Each window In shellApplication.Windows
                    ' Paths are compared in lower case; an exception from any window leaves the
                    ' loop, so later windows are not checked.
                    If window.document.folder.self.Path.ToString.ToLower = baseName.ToLower Then window.Quit()

                Next
            Catch ex As Exception
                Console.WriteLine("Exception in btnImport_Click:{0}", ex.Message)
            End Try

            TrvFilesNodesDisplayRefresh()

            ' Called with Nothing for sender and e, so that handler must not read either argument.
            btnPdfBatchRemove_Click(Nothing, Nothing)
            ' The folder in the system's file manager (Explorer on Windows).
            frmOnlineHelp.ExternalReaderOpen(baseName)
        End If
    End Sub

    ''' <summary>
    ''' Language texts are applied before the saved settings are loaded, and settings are saved each
    ''' time the form is hidden.
    ''' </summary>
    Private Sub frmPdfImport_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            SetLanguage()

            FormLoadSettings(Me)
        Else
            FormSaveSettings(Me, False)
        End If
    End Sub

    ''' <summary>
    ''' One cache entry per analysed PDF; imageSizes stays Nothing until a caller assigns it.
    ''' </summary>
    Private Class pdfAnalysisItem
        Public pdfName As String
        Public imageCount As Integer
        Public imageSizes As List(Of imageShortMetrics)
        Public pages As List(Of PdfPage)

        Public Sub New()

            ' The shared metrics labels are set only while the class's initialized flag is false,
            ' so each new item does not repeat it.
            If Not PriviRia.ChpPdfParser.imageShortMetrics.initialized Then

                PriviRia.ChpPdfParser.imageShortMetrics.SetLanguage(apiMessages_1001, _
                                                            apiMessages_1002, _
                                                            apiMessages_1003, _
                                                            apiMessages_1004)
            End If

            pages = New List(Of PdfPage)
        End Sub
    End Class

    ''' <summary>
    ''' sortOrder True sorts ascending; False reverses the order by swapping the operands or
    ''' negating the result.
    ''' </summary>
    Private Class gridComparer
        Implements IComparer
        Private colNumber As Integer
        Private sortOrder As Boolean

        Public Sub New(ByVal colId As Integer, ByVal sOrder As Boolean)
            colNumber = colId
            sortOrder = sOrder
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare

            Dim retVal As Integer       ' compare result
            Dim xval As Integer
            Dim yval As Integer
            Dim xDateStr As DateTime
            Dim yDateStr As DateTime
            Dim compVal As Integer

            Select Case colNumber
                Case 0 ' names
                    If sortOrder Then
                        ' Both texts are upper-cased, so names that differ only in case compare
                        ' equal.
                        retVal = String.Compare(CType(x, ListViewItem).SubItems(colNumber).Text.ToUpper, CType(y, ListViewItem).SubItems(colNumber).Text.ToUpper)
                    Else
                        retVal = String.Compare(CType(y, ListViewItem).SubItems(colNumber).Text.ToUpper, CType(x, ListViewItem).SubItems(colNumber).Text.ToUpper)
                    End If

                Case 1 ' count 
                    ' Val reads the leading number, so "12 images" gives 12 and text that does not
                    ' start with a number gives 0.
                    xval = Val(CType(x, ListViewItem).SubItems(colNumber).Text)
                    yval = Val(CType(y, ListViewItem).SubItems(colNumber).Text)

                    If sortOrder Then
                        ' Equal counts give 0 in either order.
                        retVal = xval.CompareTo(yval)
                    Else
                        retVal = yval.CompareTo(xval)
                    End If

                Case 2 'date
                    ' DateValue keeps only the day, so rows from the same day fall through to the
                    ' time comparison.
                    xDateStr = DateValue(CType(x, ListViewItem).SubItems(colNumber).Text)
                    yDateStr = DateValue(CType(y, ListViewItem).SubItems(colNumber).Text)
                    compVal = Date.Compare(xDateStr, yDateStr)

                    If sortOrder Then
                        If compVal <> 0 Then 'different day
                            retVal = compVal

                        Else        'same day
                            ' Skips the first ten characters of the text, where the date is
                            ' expected, and parses the remainder as a time.
                            xDateStr = TimeValue(Mid(CType(x, ListViewItem).SubItems(colNumber).Text, 11))
                            yDateStr = TimeValue(Mid(CType(y, ListViewItem).SubItems(colNumber).Text, 11))

                            retVal = Date.Compare(xDateStr, yDateStr)

                        End If

                    Else
                        If compVal <> 0 Then 'different day
                            retVal = -compVal

                        Else        'same day
                            xDateStr = TimeValue(Mid(CType(x, ListViewItem).SubItems(colNumber).Text, 11))
                            yDateStr = TimeValue(Mid(CType(y, ListViewItem).SubItems(colNumber).Text, 11))

                            retVal = -Date.Compare(xDateStr, yDateStr)

                        End If

                    End If

                Case 3 ' filesize 
                    ' The sort uses the numeric value stored in the Tag, not the displayed text,
                    ' so formatted sizes still sort by number.
                    xval = CType(CType(x, ListViewItem).SubItems(colNumber).Tag, Integer)
                    yval = CType(CType(y, ListViewItem).SubItems(colNumber).Tag, Integer)
                    If sortOrder Then
                        retVal = xval.CompareTo(yval)
                    Else
                        retVal = yval.CompareTo(xval)
                    End If

                Case Else
                    ' Columns beyond the fourth compare equal, which leaves the row order to the
                    ' ListView's sort.
                    retVal = 0

            End Select

            Return retVal

        End Function
    End Class


    ''' <summary>
    ''' The lists are parallel, so the same index refers to one file in each; positionInCache points
    ''' into lastAnalyzedPDF, which the constructor leaves Nothing.
    ''' </summary>
    Private Class bgwImageCountArgs

        Public lastAnalyzedPDF As List(Of pdfAnalysisItem)  ' the cache

        Public fileNames As List(Of String)
        Public imageCount As List(Of Integer)
        Public positionInCache As List(Of Integer)
        Public sizeLists As List(Of List(Of imageShortMetrics))

        Public Sub New()

            fileNames = New List(Of String)
            imageCount = New List(Of Integer)
            positionInCache = New List(Of Integer)
            sizeLists = New List(Of List(Of imageShortMetrics))

        End Sub

    End Class

    ''' <summary>
    ''' Describes one extraction job: read fileLoad, write to fileSave, and take the images whose
    ''' indices are in imageList.
    ''' </summary>
    Private Class ExtractItem
        Public pageMode As Boolean
        ' WARNING only one of the two following is used but not both
        Public page As PdfPage
        Public pageIndex As Integer

        Public fileLoad As String
        Public fileSave As String
        Public imageList As List(Of Integer)
    End Class

    ''' <summary>
    ''' The extractions list is not created here, so the caller must assign it before the worker
    ''' reads it.
    ''' </summary>
    Private Class ExtractArgs
        Public extractions As List(Of ExtractItem)
    End Class
End Class
