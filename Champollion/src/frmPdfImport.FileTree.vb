' Keeps a tree of source files and their extractable items in step with the chosen destination,
' and drives the preview panes from the tree's selection. TrvFilesNodesDisplayRefresh walks every
' file node, its item groups and their children. It recolours each node and sets its icon and
' tooltip, checks the disk for each target JPEG name, counts selections and conflicts, then
' updates the labels, buttons and conflict radios. The destination checkbox, chooser button,
' destination text box and tree check handlers all end by calling it, and so does the selection
' handler. The text box colour is shared state: the TextChanged handler sets it black or red, and
' the refresh reads it back to decide whether the typed path is usable.
Imports System.IO
Imports System.Threading
Partial Public Class frmPdfImport
    Inherits System.Windows.Forms.Form

    'Colors used in treeview
    Private colorWarning As Color

    ''' <summary>
    ''' Given to checked nodes that have no conflict on disk, alongside colorWarning for conflicts
    ''' and colorUnselected for nodes that will not be extracted.
    ''' </summary>
    Private colorStandard As Color

    'Marker Data
    Private markerMustRefresh As Boolean

    ''' <summary>
    ''' Key made of a file node's Name followed by a page node's Name, for example "C:\a.pdf" plus
    ''' "?PP003" gives "C:\a.pdf?PP003"; the selection handler compares against it to decide between
    ''' redrawing the whole page and only moving the marker.
    ''' </summary>
    Private lastSeenPage As String


    ''' <summary>
    ''' Recomputes every node's look and every counter from scratch on each call, so callers can
    ''' invoke it after any change; the returned Point is always (0,0) and carries no information.
    ''' </summary>
    Private Function TrvFilesNodesDisplayRefresh() As Point
        ' When the flag is set the method returns before touching any button, label or node, so
        ' whatever state was shown before stays on screen.
        If doNotUpdateTreeviewStatus Then
            Return New Point(0, 0)
        End If

        'Used to disable buttons and update counters
        Dim bWarningsPresent As Boolean = False
        'Reinitialize counters
        Dim SelectedDocuments As Integer
        Dim SelectedImages As Integer
        Dim SelectedPages As Integer
        Dim OverwritesImage As Integer
        Dim RenameImage As Integer
        Dim sDestFile As String
        Dim bContigousImagesPossible As Boolean
        Dim bDestinationChoiceMade As Boolean
        ' Becomes True only inside the file loop, so with no file nodes it stays False and import
        ' is disabled even if the path is valid.
        bDestinationChoiceMade = False

        'Enable or disable the left hand side menu
        If trvFilesToBeExtracted.Nodes.Count > 0 Then 'Nodes are present
            btnPdfBatchRemove.Enabled = True
            btnSelectAllNode.Enabled = True
            btnToggleNode.Enabled = True
            btnUnselectNode.Enabled = True
            btnSingleImagesToggle.Enabled = True
        Else ' No nodes
            btnPdfBatchRemove.Enabled = False
            btnSelectAllNode.Enabled = False
            btnToggleNode.Enabled = False
            btnUnselectNode.Enabled = False
            btnSingleImagesToggle.Enabled = False
        End If

        'Enable or disable removal of selected document
        If Not IsNothing(trvFilesToBeExtracted.SelectedNode) Then
            btnPdfRemove.Enabled = True
            btnRemoveDocument.Enabled = True
        Else
            btnPdfRemove.Enabled = False
            btnRemoveDocument.Enabled = False
        End If

        'Initialize variables
        SelectedDocuments = 0
        SelectedImages = 0
        SelectedPages = 0
        OverwritesImage = 0
        RenameImage = 0
        bContigousImagesPossible = False

        'Parse the file
        For Each nodFile As TreeNode In trvFilesToBeExtracted.Nodes
            'Initialize variables from fileinfo
            Dim fInfo As New FileInfo(nodFile.Name)
            ' Strips the extension but keeps the folder, e.g. "C:\docs\report.pdf" becomes
            ' "C:\docs\report", the stem from which the "_012.jpg" and "_P007.jpg" target names
            ' are built.
            Dim sDestPath As String = fInfo.FullName.Substring(0, Len(fInfo.FullName) - Len(fInfo.Extension)) 'Remove file extension

            'Handle special paths
            If Not chkKeepDestinationPath.Checked Then
                'We test if the destination text box has its text entered in black or red
                Dim RequiredRed As Color = txtDestinationPath.ForeColor
                ' GetBrightness is 0 only for black, while Color.Red gives 0.5, so a path the
                ' TextChanged handler marked red falls to the Else and yields an empty stem.
                If RequiredRed.GetBrightness() = 0 And txtDestinationPath.Text.Length > 0 Then 'text is black: the path is valid
                    sDestPath = Path.Combine(Me.txtDestinationPath.Text, fInfo.Name.Substring(0, Len(fInfo.Name) - Len(fInfo.Extension)))
                    bDestinationChoiceMade = True
                Else
                    sDestPath = ""
                End If
            Else
                bDestinationChoiceMade = True
            End If

            ' Only checked file nodes count towards SelectedDocuments; the child loops below split
            ' on this same check state.
            If nodFile.Checked Then
                nodFile.ImageIndex = 0
                nodFile.ForeColor = colorStandard
                nodFile.ToolTipText = apiMessages_1079
                SelectedDocuments += 1
            Else
                nodFile.ImageIndex = 3
                nodFile.ForeColor = colorUnselected
                nodFile.ToolTipText = apiMessages_1080
            End If

            'Process child nodes
            If nodFile.Checked Then
                For Each nodItem As TreeNode In nodFile.Nodes
                    ' A child named exactly "?I1" is handled as an image group; every other child
                    ' of a checked file goes to the page-group branch and makes the
                    ' contiguous-images button available.
                    If nodItem.Name = "?I1" Then
                        If nodItem.Checked = False Then
                            nodItem.ForeColor = colorUnselected
                            nodItem.ImageIndex = 3
                            nodItem.ToolTipText = apiMessages_1087
                            'Disable all child nodes
                            For Each nodThumbnail As TreeNode In nodItem.Nodes
                                nodThumbnail.ImageIndex = 3
                                nodThumbnail.ForeColor = colorUnselected
                                nodThumbnail.ToolTipText = apiMessages_1090
                            Next
                        Else
                            nodItem.ForeColor = colorStandard
                            nodItem.ImageIndex = 1
                            nodItem.ToolTipText = apiMessages_1104
                            For Each nodThumbnail As TreeNode In nodItem.Nodes
                                If nodThumbnail.Checked Then
                                    ' Must now check
                                    sDestFile = sDestPath & "_" & Format(Val(nodThumbnail.Name.Substring(3)), "000") & ".jpg"
                                    fInfo = New FileInfo(sDestFile)
                                    ' Records any existing target whatever the chosen mode,
                                    ' because this flag alone decides whether the three conflict
                                    ' radios are shown.
                                    bWarningsPresent = bWarningsPresent Or fInfo.Exists
                                    ' Overwrite and rename still count the image but flag it,
                                    ' while do-not-overwrite greys it out and leaves it out of
                                    ' SelectedImages. If the file exists but no radio is checked,
                                    ' the Else treats it as a normal, counted image.
                                    If fInfo.Exists And rdOverWrite.Checked Then
                                        nodThumbnail.ImageIndex = 2
                                        nodThumbnail.ForeColor = colorWarning
                                        nodThumbnail.ToolTipText = apiMessages_1151
                                        SelectedImages += 1
                                        OverwritesImage += 1
                                    ElseIf fInfo.Exists And rdRename.Checked Then
                                        nodThumbnail.ImageIndex = 2
                                        nodThumbnail.ForeColor = colorWarning
                                        nodThumbnail.ToolTipText = apiMessages_1224
                                        SelectedImages += 1
                                        RenameImage += 1
                                    ElseIf fInfo.Exists And rdDoNotOverWrite.Checked Then
                                        nodThumbnail.ImageIndex = 3
                                        nodThumbnail.ForeColor = colorUnselected
                                        nodThumbnail.ToolTipText = apiMessages_1225
                                    Else 'No warning
                                        nodThumbnail.ImageIndex = 1
                                        nodThumbnail.ForeColor = colorStandard
                                        nodThumbnail.ToolTipText = apiMessages_1226
                                        SelectedImages += 1
                                    End If
                                Else
                                    nodThumbnail.ImageIndex = 3
                                    nodThumbnail.ForeColor = colorUnselected
                                    nodThumbnail.ToolTipText = apiMessages_1090
                                End If
                            Next
                        End If
                    Else
                        ' Set by any non-"?I1" child under a checked file; it is never reset
                        ' inside the loop, so one such group anywhere enables the
                        ' contiguous-images button.
                        bContigousImagesPossible = True

                        If nodItem.Checked = False Then
                            nodItem.ForeColor = colorUnselected
                            nodItem.ImageIndex = 3
                            nodItem.ToolTipText = apiMessages_1227
                            For Each nodPageContent As TreeNode In nodItem.Nodes
                                nodPageContent.ForeColor = colorUnselected
                                nodPageContent.ImageIndex = 3
                                nodPageContent.ToolTipText = apiMessages_1229
                                For Each nodPageThumbnail As TreeNode In nodPageContent.Nodes
                                    nodPageThumbnail.ImageIndex = 3
                                    nodPageThumbnail.ForeColor = colorUnselected
                                    nodPageThumbnail.ToolTipText = apiMessages_1230
                                Next
                            Next
                        Else
                            nodItem.ForeColor = colorStandard
                            nodItem.ImageIndex = 4
                            nodItem.ToolTipText = apiMessages_1231
                            For Each nodPageContent As TreeNode In nodItem.Nodes
                                If nodPageContent.Checked Then
                                    ' Must check if we have to overwrite
                                    sDestFile = sDestPath & "_P" & Format(Val(nodPageContent.Name.Substring(3)), "000") & ".jpg"
                                    fInfo = New FileInfo(sDestFile)
                                    bWarningsPresent = bWarningsPresent Or fInfo.Exists
                                    If fInfo.Exists And rdOverWrite.Checked Then
                                        nodPageContent.ForeColor = colorWarning
                                        nodPageContent.ImageIndex = 2
                                        nodPageContent.ToolTipText = apiMessages_1249
                                        SelectedPages += 1
                                        OverwritesImage += 1
                                    ElseIf fInfo.Exists And rdDoNotOverWrite.Checked Then
                                        nodPageContent.ForeColor = colorUnselected
                                        nodPageContent.ImageIndex = 3
                                        nodPageContent.ToolTipText = apiMessages_1251
                                    ElseIf fInfo.Exists And rdRename.Checked Then
                                        nodPageContent.ForeColor = colorWarning
                                        nodPageContent.ImageIndex = 2
                                        nodPageContent.ToolTipText = apiMessages_1256
                                        SelectedPages += 1
                                        RenameImage += 1
                                    Else
                                        nodPageContent.ForeColor = colorStandard
                                        nodPageContent.ImageIndex = 4
                                        nodPageContent.ToolTipText = apiMessages_1257
                                        SelectedPages += 1
                                    End If
                                    ' Thumbnails under a checked page are only recoloured by their
                                    ' own check box; they add nothing to the counters and no file
                                    ' is checked for them.
                                    For Each nodPagethumbnail As TreeNode In nodPageContent.Nodes
                                        If nodPagethumbnail.Checked Then
                                            nodPagethumbnail.ImageIndex = 1
                                            nodPagethumbnail.ForeColor = colorStandard
                                            nodPagethumbnail.ToolTipText = apiMessages_1258
                                        Else
                                            nodPagethumbnail.ImageIndex = 3
                                            nodPagethumbnail.ForeColor = colorUnselected
                                            nodPagethumbnail.ToolTipText = apiMessages_1230
                                        End If
                                    Next
                                Else
                                    nodPageContent.ForeColor = colorUnselected
                                    nodPageContent.ImageIndex = 3
                                    nodPageContent.ToolTipText = apiMessages_1229
                                    For Each nodPagethumbnail As TreeNode In nodPageContent.Nodes
                                        nodPagethumbnail.ImageIndex = 3
                                        nodPagethumbnail.ForeColor = colorUnselected
                                        nodPagethumbnail.ToolTipText = apiMessages_1230
                                    Next
                                End If


                            Next
                        End If
                    End If
                Next

            Else 'File deselected
                ' A deselected file greys out every descendant whatever its own check state, and
                ' nothing is added to the counters. Here groups are told apart by the "?P" prefix
                ' rather than the exact "?I1" name used above.
                For Each nodItem As TreeNode In nodFile.Nodes
                    nodItem.ForeColor = colorUnselected
                    nodItem.ImageIndex = 3
                    If nodItem.Name.StartsWith("?P") Then
                        nodItem.ToolTipText = apiMessages_1259
                        For Each nodPageContent As TreeNode In nodItem.Nodes
                            nodPageContent.ForeColor = colorUnselected
                            nodPageContent.ImageIndex = 3
                            nodPageContent.ToolTipText = apiMessages_1260
                            'Disable all child nodes
                            For Each nodPagethumbnail As TreeNode In nodPageContent.Nodes

                                nodPagethumbnail.ForeColor = colorUnselected
                                nodPagethumbnail.ImageIndex = 3
                                nodPagethumbnail.ToolTipText = apiMessages_1230
                            Next
                        Next
                    Else
                        nodItem.ToolTipText = apiMessages_1261
                        For Each nodThumbnail As TreeNode In nodItem.Nodes
                            nodThumbnail.ForeColor = colorUnselected
                            nodThumbnail.ImageIndex = 3
                            nodThumbnail.ToolTipText = apiMessages_1090
                        Next
                    End If
                Next
            End If
        Next
        'Update the contiguous images menu
        If bContigousImagesPossible Then
            btnContigousImages.Enabled = True
        Else
            btnContigousImages.Enabled = False
        End If
        'Update text
        If SelectedDocuments = 0 Then
            lblTotalDocuments.Text = apiMessages_1263
        ElseIf SelectedDocuments = 1 Then
            lblTotalDocuments.Text = apiMessages_1265
        Else
            ' The custom format puts a space before the last three digits, so 12345 shows as "12
            ' 345".
            lblTotalDocuments.Text = Format(SelectedDocuments, "### ##0") & apiMessages_1286
        End If
        'Images
        Select Case SelectedImages + SelectedPages
            Case 0
                lblTotalImages.Text = apiMessages_1290
            Case 1
                lblTotalImages.Text = apiMessages_1298
            Case Else
                lblTotalImages.Text = Format(SelectedImages + SelectedPages, "### ##0") & apiMessages_1300
        End Select
        'Overwrite?
        If rdOverWrite.Checked Then
            If OverwritesImage = 0 Then
                lblTotalImages.Text &= "."
            ElseIf OverwritesImage = 1 Then
                lblTotalImages.Text &= apiMessages_1302
            Else
                lblTotalImages.Text &= apiMessages_1326 & Format(OverwritesImage, "### ##0") & apiMessages_1341
            End If
        End If
        'Rename?
        If rdRename.Checked Then
            If RenameImage = 0 Then
                lblTotalImages.Text &= "."
            ElseIf RenameImage = 1 Then
                lblTotalImages.Text &= apiMessages_1366
            Else
                lblTotalImages.Text &= apiMessages_1326 & Format(RenameImage, "### ##0") & apiMessages_1344
            End If
        End If
        'Do not overwrite ?
        If rdDoNotOverWrite.Checked Then lblTotalImages.Text &= "."

        'Enable or disable import
        If SelectedPages + SelectedImages > 0 And bDestinationChoiceMade Then
            btnImport.Enabled = True
        Else
            btnImport.Enabled = False
        End If

        'Display or not a warning
        If OverwritesImage + RenameImage > 0 Then  ' overwrites
            pnlWarning.Visible = True
        Else
            pnlWarning.Visible = False
        End If

        'Update Radio buttons
        rdOverWrite.Visible = bWarningsPresent
        rdDoNotOverWrite.Visible = bWarningsPresent
        rdRename.Visible = bWarningsPresent

        Return New Point(0, 0)

    End Function


    Private Sub chkKeepDestinationPath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKeepDestinationPath.CheckedChanged
        ' Static keeps the typed path between calls, so unchecking the box brings back what the
        ' user had before the placeholder text replaced it. Each Text assignment also raises
        ' TextChanged, which refreshes the tree as well.
        Static chkText As String = ""
        If chkKeepDestinationPath.Checked Then
            chkText = txtDestinationPath.Text
            txtDestinationPath.Text = apiMessages_852
            txtDestinationPath.Enabled = False
        Else
            txtDestinationPath.Text = chkText
            txtDestinationPath.Enabled = True
        End If

        TrvFilesNodesDisplayRefresh()

    End Sub

    Private Sub btnChooseDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChooseDestination.Click
        Dim ret As DialogResult = dlgChooseDestination.ShowDialog()
        If ret = DialogResult.OK Then
            ' This must come before the new path is set: unchecking restores the remembered text,
            ' which would otherwise overwrite the folder just chosen.
            chkKeepDestinationPath.Checked = False 'Needed to enable the setting for the destination path
            My.Application.DoEvents()
            txtDestinationPath.Text = dlgChooseDestination.SelectedPath

        End If
    End Sub

    Private Sub txtDestinationPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDestinationPath.TextChanged
        Dim userPath As DirectoryInfo
        Try
            ' The DirectoryInfo constructor throws on an empty string or invalid characters, and a
            ' well-formed path that does not exist only gives Exists = False.
            userPath = New DirectoryInfo(txtDestinationPath.Text)
            If userPath.Exists Then 'If the user has selected a legal path 
                txtDestinationPath.ForeColor = System.Drawing.Color.Black
                btnImport.Enabled = True
            Else
                txtDestinationPath.ForeColor = System.Drawing.Color.Red 'Else the textbox shows the user in red that there is something wrong
                btnImport.Enabled = False
            End If
        Catch 'Will catch "Access denied" for C:\ and other errors
            ' While the box is checked the text is the placeholder message, so a parse failure is
            ' expected and import stays enabled.
            If Not chkKeepDestinationPath.Checked Then
                txtDestinationPath.ForeColor = System.Drawing.Color.Red 'Else the textbox shows the user in red that there is something wrong
                btnImport.Enabled = False
            Else
                btnImport.Enabled = True
            End If
        End Try

        TrvFilesNodesDisplayRefresh()

    End Sub

    Private Sub trvFiles_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvFilesToBeExtracted.AfterCheck

        ' Lets bulk check changes skip the full tree walk that would otherwise run once per node.
        If doNotUpdateCheckStatus Then Exit Sub
        TrvFilesNodesDisplayRefresh()

    End Sub


    Private Sub trvFiles_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvFilesToBeExtracted.AfterSelect
        ' Returns before the cursor is changed, so nothing needs restoring on this path.
        If Me.doNotPreview Then Exit Sub
        Dim oldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        My.Application.DoEvents()
        'Refresh marker
        previewMarker.visible = False
        tmrMarker.Enabled = False

        Dim nodeType As String
        Dim machineName As String
        Dim pageNumber As Integer
        nodeType = e.Node.Name 'Type of node

        ' Item nodes have names starting with "?"; any other node is a file node whose Name is the
        ' file path handed to SetPDFPreview.
        If nodeType.StartsWith("?") Then
            'We are at a PDF, image or page type
            'Update partial bitmaps if needed
            If nodeType.StartsWith("?PPI") Then

                ' An embedded image sits under a page, under a page group, under the file, so
                ' Parent.Parent.Parent is the file. If its page is already the one shown, only the
                ' marker is moved.
                If Me.lastSeenPage <> e.Node.Parent.Parent.Parent.Name & e.Node.Parent.Name Then

                    'Prepare marker
                    Me.lastSeenPage = e.Node.Parent.Parent.Parent.Name & e.Node.Parent.Name 'Store page
                    previewMarker.visible = True
                    tmrMarker.Enabled = True
                    'Collect the selected embedded images of the page
                    Dim pageItems As New List(Of Integer)
                    ' Collects the indices of all checked siblings, including the clicked node if
                    ' checked, so SetPagePreview can mark every selected image on the page.
                    For index As Integer = 0 To e.Node.Parent.Nodes.Count - 1
                        If e.Node.Parent.Nodes(index).Checked Then
                            pageItems.Add(index)
                        End If
                    Next
                    'Display the reference page with markers around the selected images
                    SetPDFPreview(e.Node.Parent.Parent.Parent.Name)
                    Me.tabPreview.SelectedIndex = 1
                    My.Application.DoEvents()
                    ' Skips the four-character "?PPI" prefix, e.g. "?PPI2" gives image index 2;
                    ' Val yields a Double that is implicitly narrowed to Integer.
                    pageNumber = Val(e.Node.Name.Substring(4))

                    SetPagePreview(e.Node.Parent.Parent.Parent.Name, e.Node.Tag, pageItems, pageNumber)
                    ' Format "0" drops the padding of the page number, so a page node named
                    ' "?PP007" is labelled as page 7.
                    Me.lblJPGPreview.Text = apiMessages_1023 & Format(Val(e.Node.Parent.Name.Substring(3)), "0") & apiMessages_1024 & e.Node.Parent.Parent.Parent.Name
                    Me.markerMustRefresh = True
                Else 'Just update the marker
                    Me.tmrMarker.Enabled = True
                    SetMarkerPreview(Val(e.Node.Name.Substring(4)))
                    Me.tabPreview.SelectedIndex = 1
                    My.Application.DoEvents()
                    Me.markerMustRefresh = True
                    pnlMedia.Refresh()

                End If

            ElseIf nodeType.StartsWith("?PP") Then
                ' Storing the key here means a later click on an embedded image of this same page
                ' takes the marker-only branch instead of redrawing.
                Me.lastSeenPage = e.Node.Parent.Parent.Name & e.Node.Name
                'Retrieve all images selected for this page
                Dim pageItems As New List(Of Integer)
                For index As Integer = 0 To e.Node.Nodes.Count - 1
                    If e.Node.Nodes(index).Checked Then
                        pageItems.Add(index)
                    End If
                Next
                'Display the PDF preview with the page
                SetPDFPreview(e.Node.Parent.Parent.Name)
                Me.tabPreview.SelectedIndex = 1
                My.Application.DoEvents()
                ' Passes -1 where the embedded-image branch passes the clicked image's index.
                SetPagePreview(e.Node.Parent.Parent.Name, e.Node.Tag, pageItems, -1)
                Me.lblJPGPreview.Text = apiMessages_1023 & Format(Val(nodeType.Substring(3)), "0") & apiMessages_1024 & e.Node.Parent.Parent.Name
            ElseIf nodeType.StartsWith("?P") Then
                SetPDFPreview(e.Node.Parent.Name)

            End If
            ' This chain is separate from the one above, but a name starting with "?P" never
            ' starts with "?I", so at most one preview call runs for a given node.
            If nodeType.StartsWith("?II") Then
                lastSeenPage = "" 'blank this value for recalculation not to jump
                machineName = e.Node.Parent.Parent.Name
                ' Uses an implicit String-to-Integer conversion, which throws if the text after
                ' "?II" is not numeric, unlike the Val calls used elsewhere.
                pageNumber = nodeType.Substring(3)
                SetImagePreview(machineName, pageNumber)
            ElseIf nodeType.StartsWith("?I") Then
                SetPDFPreview(e.Node.Parent.Name)
            End If


        Else
            SetPDFPreview(e.Node.Name)
        End If

        'Specify that the file to be saved or not saved
        TrvFilesNodesDisplayRefresh()

        Me.Cursor = oldCursor
    End Sub

    ''' <summary>
    ''' Builds a rectangle around one embedded image, with Top flipped from counting upward from
    ''' miny to image rows counting down. With mainImage height 1000, miny 0, Top 300 and Height
    ''' 100: y1 = 1000-300-100+1 = 601 and y2 = 699. With Left 50, minx 10 and Width 80: x1 = 41 and
    ''' x2 = 119. Each edge is pulled in by one pixel, and the four points run round the rectangle
    ''' in order.
    ''' </summary>
    Private Sub SetMarkerPreview(ByVal Index As Integer)
        ' When there is no partial image at this index, the previous marker points and visibility
        ' are left unchanged.
        If Not IsNothing(partialImages(Index)) Then
            Dim x1 As Integer = bmpLocation(Index).Left - minx + 1
            Dim y1 As Integer = mainImage.Height - (bmpLocation(Index).Top - miny) - bmpLocation(Index).Height + 1
            Dim x2 As Integer = x1 + bmpLocation(Index).Width - 2
            Dim y2 As Integer = y1 + bmpLocation(Index).Height - 2
            previewMarker.points = New List(Of Point)
            previewMarker.points.Add(New Point(x1, y1))
            previewMarker.points.Add(New Point(x1, y2))
            previewMarker.points.Add(New Point(x2, y2))
            previewMarker.points.Add(New Point(x2, y1))
            previewMarker.visible = True
        End If
    End Sub


End Class
