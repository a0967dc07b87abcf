' Shows one graphic extract as an image cropped to its boundary polygon, with an adjustable ink
' tint, next to a list view of the extract's fields that the user edits in place. SetExtract
' attaches gExtract, masks pixels outside the polygon with a checkerboard and rebuilds the list
' through FieldsDisplay. SetPolygon swaps only the image and geometry, then redraws through the
' ink-mix handler. While doNotUpate is set, that handler draws nothing. A left click on the list
' places an editor over the clicked row (rtbInput, usrPersonCoordinates or usrCitySearch) and
' records the row in selectedItem. The value is written back to gExtract.fieldsContent when
' rtbInput loses focus, or on the next click for the other two editors, while scroll and resize
' handlers keep the editors aligned with their rows.
Partial Public Class frmGraphPick
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds lvFields from gExtract with one row per entry of fieldDisplayName, in field order,
    ''' so a row's position equals its field index. Column 0 holds a "-" placeholder, column 1 the
    ''' name and column 2 the content, coloured by status. The lists fieldsAlias, fieldsStatus and
    ''' fieldsContent must hold at least as many entries as fieldDisplayName.
    ''' </summary>
    Public Sub FieldsDisplay()
        Dim doItem As Integer
        Dim displayName As String

        lvFields.Items.Clear()

        For doItem = 0 To gExtract.fieldDisplayName.Count - 1

            lvFields.Items.Add("-")
            ' Without this the item's own font and colour would override the per-subitem Font and
            ' BackColor set below.
            lvFields.Items(doItem).UseItemStyleForSubItems = False
            lvFields.Items(doItem).StateImageIndex = 0
            ' Other handlers reach fieldsStatus and fieldsContent through this Tag rather than
            ' through the row position.
            lvFields.Items(doItem).Tag = doItem

            ' A field of the user's own (no known alias) shows the title it was given.
            displayName = GetFieldDisplayName(gExtract.fieldsAlias(doItem))
            If Len(displayName) = 0 Then
                displayName = gExtract.fieldDisplayName(doItem)
            End If

            lvFields.Items(doItem).SubItems.Add(displayName)

            ' Content colours: alreadyKnown is green when filled and orange when empty, mandatory
            ' is green or pink, calculated and unlisted statuses are light cyan, and fixed and
            ' user fields keep the default background (fixed shows its name in bold).
            Select Case gExtract.fieldsStatus(doItem)
                Case GraphicExtractFieldStatus.alreadyKnown
                    lvFields.Items(doItem).SubItems(1).Font = New Font("Courrier New", 12, FontStyle.Regular)

                    lvFields.Items(doItem).SubItems.Add(gExtract.fieldsContent(doItem))
                    ' Len serves as a Boolean here, so "1850" gives 4 (green) and an empty string
                    ' gives 0 (orange).
                    If Len(gExtract.fieldsContent(doItem)) Then
                        lvFields.Items(doItem).SubItems(2).BackColor = Color.LightGreen
                    Else
                        lvFields.Items(doItem).SubItems(2).BackColor = Color.Orange
                    End If
                    lvFields.Items(doItem).SubItems(2).Font = New Font("Courrier New", 12, FontStyle.Regular)
                Case GraphicExtractFieldStatus.calculated
                    lvFields.Items(doItem).SubItems(1).Font = New Font("Courrier New", 12, FontStyle.Regular)

                    lvFields.Items(doItem).SubItems.Add(gExtract.fieldsContent(doItem))
                    lvFields.Items(doItem).SubItems(2).BackColor = Color.LightCyan
                    lvFields.Items(doItem).SubItems(2).Font = New Font("Courrier New", 12, FontStyle.Regular)
                Case GraphicExtractFieldStatus.mandatory
                    lvFields.Items(doItem).SubItems(1).Font = New Font("Courrier New", 12, FontStyle.Regular)

                    lvFields.Items(doItem).SubItems.Add(gExtract.fieldsContent(doItem))
                    If Len(gExtract.fieldsContent(doItem)) Then
                        lvFields.Items(doItem).SubItems(2).BackColor = Color.LightGreen
                    Else
                        lvFields.Items(doItem).SubItems(2).BackColor = Color.LightPink
                    End If
                    lvFields.Items(doItem).SubItems(2).Font = New Font("Courrier New", 12, FontStyle.Regular)
                Case GraphicExtractFieldStatus.fixed
                    lvFields.Items(doItem).SubItems(1).Font = New Font("Courrier New", 12, FontStyle.Bold)

                    lvFields.Items(doItem).SubItems.Add(gExtract.fieldsContent(doItem))
                    lvFields.Items(doItem).SubItems(2).Font = New Font("Courrier New", 12, FontStyle.Regular)
                Case GraphicExtractFieldStatus.user
                    lvFields.Items(doItem).SubItems(1).Font = New Font("Courrier New", 12, FontStyle.Regular)

                    lvFields.Items(doItem).SubItems.Add(gExtract.fieldsContent(doItem))
                    lvFields.Items(doItem).SubItems(2).Font = New Font("Courrier New", 12, FontStyle.Regular)
                Case Else
                    lvFields.Items(doItem).SubItems(1).Font = New Font("Courrier New", 12, FontStyle.Regular)

                    lvFields.Items(doItem).SubItems.Add(gExtract.fieldsContent(doItem))
                    lvFields.Items(doItem).SubItems(2).BackColor = Color.LightCyan
                    lvFields.Items(doItem).SubItems(2).Font = New Font("Courrier New", 12, FontStyle.Regular)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Replaces the current extract with ptExtract, assigned to gExtract from Object, and redraws
    ''' its image without ink tint. Boundary points are shifted by the extract's offset into image
    ''' coordinates: with offset (100, 50), the point (120, 80) becomes (20, 30).
    ''' </summary>
    Public Sub SetExtract(ByRef ptExtract As Object)

        Dim doWidth As Integer
        Dim doHeigth As Integer
        Dim doPoint As Integer
        Dim boundaryPath As graphicSelector
        Dim tmpImage As Bitmap

        ' hScrInkMix_ValueChosen returns at once while this is True, so no ink-mix redraw runs
        ' while the extract is being loaded.
        doNotUpate = True

        ClearExtract()

        gExtract = ptExtract


        ' check if extract is within a boundary or subject to Ink Pick
        boundaryPath = New graphicSelector

        ' When boundaries is Nothing or empty the polygon has no vertices, and IsPointInside alone
        ' decides which pixels count as inside.
        boundaryPath.vertices = New List(Of Point)

        If Not (IsNothing(gExtract.boundaries)) AndAlso gExtract.boundaries.Count <> 0 Then
            For doPoint = 0 To gExtract.boundaries.Count - 1
                boundaryPath.vertices.Add(New Point(gExtract.boundaries(doPoint).X - gExtract.offset.X, gExtract.boundaries(doPoint).Y - gExtract.offset.Y))
            Next
        End If

        If Not (IsNothing(gExtract.image)) Then

            ' The shown bitmap is a new copy built pixel by pixel, so gExtract.image itself is
            ' never altered here; the cost is one GetPixel or SetPixel per pixel.
            tmpImage = New Bitmap(gExtract.image.Width, gExtract.image.Height)

            For doWidth = 0 To gExtract.image.Width - 1
                For doHeigth = 0 To gExtract.image.Height - 1

                    ' check if point is inside region
                    If Not boundaryPath.IsPointInside(New Point(doWidth, doHeigth)) Then

                        ' Integer division by 5 gives the 5-pixel cell, and the parity of x-cell
                        ' Xor y-cell picks the colour: (7, 2) gives 1 Xor 0 = 1, white; (7, 6)
                        ' gives 1 Xor 1 = 0, light grey.
                        If (doWidth \ 5 Xor doHeigth \ 5) And 1 Then
                            tmpImage.SetPixel(doWidth, doHeigth, Color.White)
                        Else
                            tmpImage.SetPixel(doWidth, doHeigth, Color.LightGray)
                        End If
                        ' Pixels outside the boundary lose their ink class in inkWorkSpace, which
                        ' must be at least as large as the image and is indexed (x, y).
                        gExtract.inkWorkSpace(doWidth, doHeigth) = 0
                    Else
                        ' Inside pixels are copied unchanged, matching the slider being reset to 0
                        ' just below.
                        tmpImage.SetPixel(doWidth, doHeigth, gExtract.image.GetPixel(doWidth, doHeigth))
                    End If
                Next
            Next
            pnlExtractView.SetImageFromBitmap(tmpImage)
        End If
        hScrInkMix.value = 0

        FieldsDisplay()
        doNotUpate = False

    End Sub


    ''' <summary>
    ''' Keeps the current gExtract and its fields but takes the image, ink buffers, offset and
    ''' boundaries from ptExtract, stamps field 14 with the current time, then redraws the list and
    ''' the tinted image at the current slider value. gExtract must already be attached by
    ''' SetExtract.
    ''' </summary>
    Public Sub SetPolygon(ByRef ptExtract As Object)
        Dim tmpExtract As GraphicExtract

        tmpExtract = ptExtract
        ' The undo sets of the ink replaced would apply to the new one.
        UndoClear()
        gExtract.inkWorkSpace = tmpExtract.inkWorkSpace
        gExtract.inkSource = tmpExtract.inkSource
        gExtract.image = tmpExtract.image
        gExtract.offset = tmpExtract.offset
        gExtract.boundaries = tmpExtract.boundaries
        ' Hours are not padded, but minutes and seconds are: at 9:05:07 the text ends in
        ' "9:05:07". The field list must hold at least 15 entries.
        gExtract.fieldsContent(14) = (DateTime.Today.ToShortDateString() & " " & DateTime.Now.TimeOfDay.Hours.ToString & ":" & Format(DateTime.Now.TimeOfDay.Minutes, "00") & ":" & Format(DateTime.Now.TimeOfDay.Seconds, "00"))

        FieldsDisplay()
        ' Called directly with Nothing arguments; the handler uses neither, and it draws only when
        ' doNotUpate is False.
        hScrInkMix_ValueChosen(Nothing, Nothing)
    End Sub

    Private Sub frmGraphPick_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Assigning the scroll listener hooks its usrScroll event to lvFields_MyScroll, which
        ' re-places the editors when the list scrolls.
        lvInfoScrollListener = New scrollHandler(lvFields)

        pnlSettings.Location = New Point(398, 74)

        ' A small image list of ITEM_HEIGHT pixels sets the list's row height to ITEM_HEIGHT; the
        ' click and scroll code places editors by multiplying row heights.
        HeightControlImageList = New ImageList
        HeightControlImageList.ImageSize = New Size(ITEM_HEIGHT, ITEM_HEIGHT)
        HeightControlImageList.TransparentColor = Color.Transparent
        HeightControlImageList.Images.Add(My.Resources.grp_arrow_down_green)
        lvFields.SmallImageList = HeightControlImageList

        ' The font list offers the installed fonts
        If cmbFontName.Items.Count = 0 Then
            For Each family As FontFamily In FontFamily.Families
                cmbFontName.Items.Add(family.Name)
            Next
        End If
        If cmbFontName.SelectedIndex = -1 Then
            cmbFontName.SelectedIndex = 0
        End If

        If cmbFontSize.SelectedIndex = -1 Then
            ' Index 2 is the default size, so the size list must already hold at least three
            ' entries.
            cmbFontSize.SelectedIndex = 2
        End If

        selectedStroke = Nothing
        selectedNode = Nothing
        selectedInkMenuOpen = False

        btnGraphMemorize.Enabled = False

        ' The ellipse panel overlays the information tab; Resize keeps it the same size as the
        ' tab.
        pnlEllipse.Location = tabInfo.Location

    End Sub

    ''' <summary>
    ''' Cascades sizes from the form to the splitter panels and on to their children, using fixed
    ''' pixel margins. SplitterMoved also calls it, so moving the splitter relays out the same way.
    ''' </summary>
    Private Sub frmGraphPick_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        splMain.Width = Me.Width - 24
        splMain.Height = Me.Height - 94
        ' The split panels take the new size (Mono sizes them only when it lays the split out).
        splMain.PerformLayout()

        grpExtract.Width = splMain.Panel1.Width - 8
        grpExtract.Height = splMain.Panel1.Height - 8

        pnlExtractView.Width = grpExtract.Width - 8
        ' The view leaves room below it for the ink-mix slider, the tool strip and one row of
        ' ITEM_HEIGHT.
        pnlExtractView.Height = grpExtract.Height - hScrInkMix.Height - tStripMain.Height - ITEM_HEIGHT

        tabInfo.Width = splMain.Panel2.Width - 8
        tabInfo.Height = splMain.Panel2.Height - 8
        lvFields.Width = tabInfo.Width - btnFieldAdd.Width - 24
        lvFields.Height = tabInfo.Height - 40
        ' Columns are only present once the list is set up; column 2 then takes the remaining
        ' width, for example 500 - 150 - 24 = 326.
        If lvFields.Columns.Count <> 0 Then
            lvFields.Columns(2).Width = lvFields.Width - lvFields.Columns(1).Width - 24
        End If

        rtbNotes.Width = splMain.Panel2.Width - 8
        rtbNotes.Height = splMain.Panel2.Height - tStripDoc.Height - 16

        If lvFields.Columns.Count <> 0 Then

            ' Open editors are resized to the new content column width.
            If rtbInput.Visible Then
                rtbInput.Width = lvFields.Columns(2).Width
            End If

            If lblConvertedDate.Visible Then
                lblConvertedDate.Width = lvFields.Columns(2).Width
                lblUnderstoodDate.Width = lvFields.Columns(2).Width
            End If
            If usrCitySearch.Visible Then
                usrCitySearch.Width = lvFields.Columns(2).Width - txtActPlaceSubdivision.Width - 4
            End If
        End If

        ' Row positions change with the layout, so the open editor is moved back onto its row.
        lvFields_MyScroll(sender, e)

        inkPathMustRefresh = True

        pnlEllipse.Size = tabInfo.Size
    End Sub

    Private Sub splMain_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles splMain.SplitterMoved
        frmGraphPick_Resize(sender, e)
    End Sub

    Private Sub rdAutoZoom_CheckedChanged(sender As Object, e As EventArgs) Handles rdAutoZoom.CheckedChanged
        ' Auto zoom (mode 0) hides the ratio slider; manual zoom (mode 1) reads the slider as a
        ' percentage, so 150 gives a ratio of 1.5.
        If rdAutoZoom.Checked Then
            hScrZoomRatio.Visible = False
            pnlExtractView.SetZoomMode(0)
        Else
            hScrZoomRatio.Visible = True
            pnlExtractView.SetZoomMode(1)
            pnlExtractView.SetZoomRatio(hScrZoomRatio.value / 100)
        End If

        inkPathMustRefresh = True
    End Sub

    Private Sub hScrZoomRatio_valueChanged(sender As Object, e As EventArgs) Handles hScrZoomRatio.valueChanged
        pnlExtractView.SetZoomRatio(hScrZoomRatio.value / 100)
        pnlExtractView.Refresh()
    End Sub

    ''' <summary>
    ''' Redraws the extract with each pixel inside the boundary blended between its image colour and
    ''' the colour of its ink class, weighted by the slider percentage. Pixels outside the boundary
    ''' get the same checkerboard as SetExtract, but inkWorkSpace is left untouched. At 25, with an
    ''' ink colour red of 255 and an image red of 100, the result is CInt(0.25 × 255 + 0.75 × 100) =
    ''' CInt(138.75) = 139.
    ''' </summary>
    Private Sub hScrInkMix_ValueChosen(sender As Object, e As EventArgs) Handles hScrInkMix.ValueChosen
        Dim inkRatio As Single
        Dim doWidth As Integer
        Dim doHeigth As Integer
        Dim tmpImage As Bitmap
        Dim tmpColor As Color

        Dim boundaryPath As graphicSelector
        Dim doPoint As Integer
        Dim pRed As Integer
        Dim pGreen As Integer
        Dim pBlue As Integer


        ' As in SetExtract, an extract without an image draws nothing.
        If Not (doNotUpate) AndAlso Not (IsNothing(gExtract.image)) Then

            inkRatio = hScrInkMix.value / 100

            ' check if extract is within a boundary or subject to Ink Pick
            boundaryPath = New graphicSelector

            boundaryPath.vertices = New List(Of Point)

            If Not (IsNothing(gExtract.boundaries)) Then
                For doPoint = 0 To gExtract.boundaries.Count - 1
                    boundaryPath.vertices.Add(New Point(gExtract.boundaries(doPoint).X - gExtract.offset.X, gExtract.boundaries(doPoint).Y - gExtract.offset.Y))
                Next
            End If


            tmpImage = New Bitmap(gExtract.image.Width, gExtract.image.Height)

            For doWidth = 0 To gExtract.image.Width - 1
                For doHeigth = 0 To gExtract.image.Height - 1

                    ' check if point is inside region
                    If Not boundaryPath.IsPointInside(New Point(doWidth, doHeigth)) Then
                        If (doWidth \ 5 Xor doHeigth \ 5) And 1 Then
                            tmpImage.SetPixel(doWidth, doHeigth, Color.White)
                        Else
                            tmpImage.SetPixel(doWidth, doHeigth, Color.LightGray)
                        End If
                    Else

                        ' Only the low three bits of the ink cell choose the colour: 0 is support,
                        ' 1 is boundary, 2 is edge and 4 is inner.
                        Select Case gExtract.inkWorkSpace(doWidth, doHeigth) And &H7
                            Case 0
                                tmpColor = supportColor
                            Case 1
                                tmpColor = inkBoundaryColor
                            Case 2
                                tmpColor = inkEdgeColor
                            Case 4
                                tmpColor = inkInnerColor
                        End Select

                        ' For ratios between 0 and 1, each channel stays within 0 to 255; CInt
                        ' rounds half to even.
                        pRed = CInt(inkRatio * tmpColor.R + (1 - inkRatio) * (gExtract.image.GetPixel(doWidth, doHeigth).R))
                        pGreen = CInt(inkRatio * tmpColor.G + (1 - inkRatio) * (gExtract.image.GetPixel(doWidth, doHeigth).G))
                        pBlue = CInt(inkRatio * tmpColor.B + (1 - inkRatio) * (gExtract.image.GetPixel(doWidth, doHeigth).B))
                        tmpImage.SetPixel(doWidth, doHeigth, Color.FromArgb(255, pRed, pGreen, pBlue))
                    End If

                Next

            Next
            pnlExtractView.SetImageFromBitmap(tmpImage)

            ' The image has changed, so the ink path drawn over it must be redrawn too.
            inkPathMustRefresh = True
        End If
    End Sub

    Private Sub lvFields_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles lvFields.DrawItem
        ' Only the focus rectangle of the selected row is drawn here; the cells themselves are
        ' painted in DrawSubItem.
        If Not (IsNothing(lvFields.SelectedIndices)) AndAlso (lvFields.SelectedIndices.Count <> 0) AndAlso (lvFields.SelectedIndices(0) = e.ItemIndex) Then
            e.DrawFocusRectangle()
        End If
    End Sub


    ''' <summary>
    ''' Commits any open person or place editor first. On a left click it finds the row and column
    ''' under the pointer and opens the editor that the field's status calls for. A click on the row
    ''' of a person or place field while its editor was open only closes that editor.
    ''' </summary>
    Private Sub lvFields_MouseDown(sender As Object, e As MouseEventArgs) Handles lvFields.MouseDown
        Dim totalHeight As Integer
        Dim doItem As Integer
        Dim xPos As Integer
        Dim subItem As Integer
        Dim isSelectable As Boolean
        Dim quitPreviousUserControl As Boolean
        Dim quitPreviousCitySearch As Boolean

        tStripInputFont.Visible = False

        quitPreviousUserControl = False
        If (usrPersonCoordinates.Visible) Then
            quitPreviousUserControl = True
            usrPersonCoordinates.Visible = False
            If selectedItem > -1 Then
                ' The person editor's full state goes to the extract's single serializedDealer,
                ' and only its short text goes to the cell and the field.
                gExtract.serializedDealer = usrPersonCoordinates.serialize()
                lvFields.Items(selectedItem).SubItems(2).Text = usrPersonCoordinates.shortTextContent
                gExtract.fieldsContent(lvFields.Items(selectedItem).Tag) = usrPersonCoordinates.shortTextContent
            End If
        End If

        quitPreviousCitySearch = False
        If (usrCitySearch.Visible) Then
            quitPreviousCitySearch = True

            usrCitySearch.Visible = False
            txtActPlaceSubdivision.Visible = False
            lblSubdivision.Visible = False
            If Len(txtActPlaceSubdivision.Text.Trim) > 0 Then
                ' The place text joins the town, the subdivision when one was typed, then the zip
                ' code, department, region and country. It is stored by row index, which equals
                ' the field index because FieldsDisplay adds rows in field order.
                lvFields.Items(lastClickedItem).SubItems(2).Text = usrActPLace.txtNewTown.Text & ", " & txtActPlaceSubdivision.Text & "," & usrActPLace.txtNewZipCode.Text & ", " & usrActPLace.txtNewDepartement.Text & ", " & usrActPLace.txtNewRegion.Text & ", " & usrActPLace.txtNewCountry.Text
            Else
                lvFields.Items(lastClickedItem).SubItems(2).Text = usrActPLace.txtNewTown.Text & ", " & usrActPLace.txtNewZipCode.Text & ", " & usrActPLace.txtNewDepartement.Text & ", " & usrActPLace.txtNewRegion.Text & ", " & usrActPLace.txtNewCountry.Text
            End If
            gExtract.fieldsContent(lastClickedItem) = lvFields.Items(lastClickedItem).SubItems(2).Text
        End If

        isSelectable = False

        If e.Button = MouseButtons.Left Then
            totalHeight = 0

            doItem = 0
            ' Sums row heights from the first row until the total passes e.Y; with 20-pixel rows
            ' and Y = 45 the loop stops at 60, so doItem is 3. Past the last row one more row
            ' height is allowed, and a click below that gives -1.
            While totalHeight <= e.Y
                If (doItem < lvFields.Items.Count) Then
                    totalHeight += lvFields.GetItemRect(doItem).Height
                    doItem += 1
                Else
                    totalHeight += lvFields.GetItemRect(doItem - 1).Height
                    If e.Y < totalHeight Then
                        doItem += 1
                        Exit While
                    Else
                        doItem = -1
                        Exit While
                    End If
                End If
            End While

            lastClickedItem = -1
            If doItem > -1 Then
                doItem -= 1
                ' Converts the visible position to an absolute index, which assumes every row has
                ' the same height: the 3 above becomes 2, plus the index of the top item.
                doItem += lvFields.TopItem.Index
                lastClickedItem = doItem

                ' xPos is measured from the right edge of column 1: with column 1 at 150 and
                ' column 2 at 326, X = 200 gives xPos 50 and subItem 1, the only value that opens
                ' rtbInput.
                xPos = e.X - lvFields.Columns(1).Width
                subItem = 0
                If xPos > lvFields.Columns(2).Width Then
                    subItem = 2
                Else
                    If xPos > 0 Then
                        subItem = 1
                    End If
                End If

                If (doItem < lvFields.Items.Count) And (doItem > -1) Then
                    ' The field status selects the editor: person and place fields use their own
                    ' controls, calculated fields open nothing, and every other status opens
                    ' rtbInput.
                    Select Case gExtract.fieldsStatus(lvFields.Items(doItem).Tag)
                        Case GraphicExtractFieldStatus.alreadyKnown
                            isSelectable = True
                        Case GraphicExtractFieldStatus.special_PersonId
                            If quitPreviousUserControl Then
                                selectedItem = -1
                            Else
                                usrPersonCoordinates.unserialize(gExtract.serializedDealer)
                                usrPersonCoordinates.Left = lvFields.Columns(1).Width + lvFields.Left + 4
                                ' The editor sits one row below the clicked row's visible position
                                ' plus INPUT_TOP_OFFSET: for row 7 with top item 5 and 20-pixel
                                ' rows, that is 60 plus the offset. It is moved up if it would
                                ' extend past the list.
                                usrPersonCoordinates.Top = (doItem - lvFields.TopItem.Index + 1) * lvFields.GetItemRect(doItem).Height + INPUT_TOP_OFFSET
                                If (usrPersonCoordinates.Bottom > lvFields.Bottom) Then
                                    usrPersonCoordinates.Top = lvFields.Bottom - usrPersonCoordinates.Height
                                End If

                                usrPersonCoordinates.Visible = True
                                selectedItem = doItem
                            End If
                        Case GraphicExtractFieldStatus.special_Place
                            If quitPreviousCitySearch Then
                                selectedItem = -1
                            Else
                                usrCitySearch.databaseSet(cities, 5, 20, apiMessages_327, Nothing)
                                usrCitySearch.ItemDisplay(-1)
                                usrCitySearch.Left = lvFields.Columns(1).Width + lvFields.Left + 4
                                usrCitySearch.Top = (doItem - lvFields.TopItem.Index + 1) * lvFields.GetItemRect(doItem).Height + INPUT_TOP_OFFSET
                                ' The subdivision box sits 16 pixels below the city search and its
                                ' label 8 pixels above it.
                                txtActPlaceSubdivision.Top = usrCitySearch.Top + 16
                                lblSubdivision.Top = usrCitySearch.Top - 8
                                usrCitySearch.Width = lvFields.Columns(2).Width - txtActPlaceSubdivision.Width - 4
                                usrCitySearch.Visible = True
                                lblSubdivision.Visible = True
                                txtActPlaceSubdivision.Visible = True
                                selectedItem = doItem
                            End If
                        Case GraphicExtractFieldStatus.special_date
                            ' The date labels are shown first so the editor code below can place
                            ' them around rtbInput.
                            lblConvertedDate.Visible = True
                            lblUnderstoodDate.Visible = True
                            selectedItem = doItem
                            isSelectable = True
                        Case GraphicExtractFieldStatus.special_rtf
                            ' The font strip's visibility marks the editor as being in RTF mode
                            ' for the placement code below and for LostFocus.
                            tStripInputFont.Visible = True
                            isSelectable = True

                        Case GraphicExtractFieldStatus.calculated
                        Case Else
                            isSelectable = True
                    End Select

                    If isSelectable Then
                        Select Case subItem
                            Case 0
                                ' nothing to do
                            Case 1
                                rtbInput.Left = lvFields.Columns(1).Width + lvFields.Left + 4
                                rtbInput.Height = 32
                                rtbInput.Width = lvFields.Columns(2).Width
                                rtbInput.Top = (doItem - lvFields.TopItem.Index + 1) * lvFields.GetItemRect(doItem).Height + INPUT_TOP_OFFSET
                                rtbInput.Visible = True
                                If (lblConvertedDate.Visible) Then
                                    lblConvertedDate.Top = rtbInput.Top - lblConvertedDate.Height
                                    lblUnderstoodDate.Top = rtbInput.Top + rtbInput.Height
                                    lblConvertedDate.Left = rtbInput.Left
                                    lblUnderstoodDate.Left = rtbInput.Left
                                    lblConvertedDate.Width = lvFields.Columns(2).Width
                                    lblUnderstoodDate.Width = lvFields.Columns(2).Width
                                    ' The labels are filled from the current editor text at once;
                                    ' setting the text below raises TextChanged again if the text
                                    ' changes.
                                    rtbInput_TextChanged(sender, e)
                                End If
                                If (tStripInputFont.Visible) Then
                                    ' RTF fields load the stored RTF on the cell's colour; other
                                    ' fields load the cell's plain text on the button face colour.
                                    rtbInput.BackColor = lvFields.Items(doItem).SubItems(2).BackColor
                                    tStripInputFont.Top = rtbInput.Bottom
                                    tStripInputFont.Left = rtbInput.Left
                                    rtbInput.Rtf = gExtract.fieldsContent(lvFields.Items(doItem).Tag)
                                Else
                                    rtbInput.Text = lvFields.Items(doItem).SubItems(2).Text
                                    rtbInput.BackColor = SystemPens.ButtonFace.Color
                                End If
                                selectedItem = doItem
                            Case 2

                            Case Else

                        End Select
                    End If
                End If
            Else
                ' A click below the rows deselects and hides the text editor.
                selectedItem = -1
                rtbInput.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves only one editor: the person editor if visible, otherwise the city search, otherwise
    ''' rtbInput, using the same row formula as the click handler. rtbInput and its font strip are
    ''' hidden while the row is scrolled outside the list and shown again when it returns.
    ''' </summary>
    Private Sub lvFields_MyScroll(sender As Object, e As EventArgs) Handles lvInfoScrollListener.usrScroll
        If selectedItem > -1 Then
            If (usrPersonCoordinates.Visible) Then
                usrPersonCoordinates.Top = (selectedItem - lvFields.TopItem.Index + 1) * lvFields.GetItemRect(selectedItem).Height + INPUT_TOP_OFFSET
                If (usrPersonCoordinates.Bottom > lvFields.Bottom) Then
                    usrPersonCoordinates.Top = lvFields.Bottom - usrPersonCoordinates.Height
                End If
            Else
                If (usrCitySearch.Visible) Then
                    usrCitySearch.Top = (selectedItem - lvFields.TopItem.Index + 1) * lvFields.GetItemRect(selectedItem).Height + INPUT_TOP_OFFSET
                    txtActPlaceSubdivision.Top = usrCitySearch.Top + 16
                    lblSubdivision.Top = usrCitySearch.Top - 8
                Else
                    rtbInput.Top = (selectedItem - lvFields.TopItem.Index + 1) * lvFields.GetItemRect(selectedItem).Height + INPUT_TOP_OFFSET
                    If (rtbInput.Bottom > lvFields.Bottom) Or (rtbInput.Top < lvFields.Top + INPUT_TOP_OFFSET) Then
                        rtbInput.Visible = False
                        tStripInputFont.Visible = False
                    Else
                        rtbInput.Visible = True
                        tStripInputFont.Top = rtbInput.Bottom
                        tStripInputFont.Left = rtbInput.Left
                    End If
                End If
            End If
        End If

        ' The date labels follow rtbInput whether or not a row is selected.
        If (lblConvertedDate.Visible) Then
            lblConvertedDate.Top = rtbInput.Top - lblConvertedDate.Height
            lblUnderstoodDate.Top = rtbInput.Top + rtbInput.Height
            lblConvertedDate.Left = rtbInput.Left
            lblUnderstoodDate.Left = rtbInput.Left
        End If
    End Sub

    ''' <summary>
    ''' Writes rtbInput back to the field found through the row's Tag, as RTF in RTF mode or as
    ''' plain text otherwise, then closes the editor. The date labels are hidden even when no row
    ''' was selected.
    ''' </summary>
    Private Sub txtInput_LostFocus(sender As Object, e As EventArgs) Handles rtbInput.LostFocus
        Dim curTopItem As Integer

        If selectedItem > -1 Then
            curTopItem = lvFields.TopItem.Index
            If (tStripInputFont.Visible) Then
                ' The field keeps the RTF, which DrawSubItem renders into its cell.
                gExtract.fieldsContent(lvFields.Items(selectedItem).Tag) = rtbInput.Rtf
            Else
                lvFields.Items(selectedItem).SubItems(2).Text = rtbInput.Text

                gExtract.fieldsContent(lvFields.Items(selectedItem).Tag) = rtbInput.Text
            End If

            rtbInput.Visible = False
            tStripInputFont.Visible = False
            selectedItem = -1

            ' FieldsDisplay clears and re-adds every row, so the top item saved before the rebuild
            ' is restored afterwards to keep the scroll position.
            FieldsDisplay()

            lvFields.TopItem = lvFields.Items(curTopItem)

        End If

        lblConvertedDate.Visible = False
        lblUnderstoodDate.Visible = False

    End Sub

    Private Sub lvFields_MouseUp(sender As Object, e As MouseEventArgs) Handles lvFields.MouseUp

        If rtbInput.Visible Then
            ' The editor takes focus once the click on the list is done, so typing goes to it and
            ' its LostFocus later commits the value.
            rtbInput.Select()
        End If
    End Sub


    Private Sub lvFields_DrawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) Handles lvFields.DrawSubItem
        Dim rtfOrig As Point

        ' Rich-text cells are painted as a bitmap of ITEM_HEIGHT pixels rendered from rtbCopy,
        ' which takes the field's own content (empty until the field is first entered).
        ' When no bitmap is produced, only the background is drawn.
        If (gExtract.fieldsStatus(lvFields.Items(e.ItemIndex).Tag) = GraphicExtractFieldStatus.special_rtf) And (e.ColumnIndex = 2) Then
            e.DrawBackground()

            rtfOrig = lvFields.Items(e.ItemIndex).SubItems(e.ColumnIndex).Bounds.Location
            ' The copy is as wide as the form so the text is rendered on one wide line, which is
            ' then cut to one row height.
            rtbCopy.Width = Me.Width
            rtbCopy.Rtf = gExtract.fieldsContent(lvFields.Items(e.ItemIndex).Tag)
            rtbCopy.BackColor = lvFields.Items(e.ItemIndex).SubItems(e.ColumnIndex).BackColor
            rtfTobmp = RtbToBitmap(rtbCopy, rtbCopy.Width, ITEM_HEIGHT)

            If Not (IsNothing(rtfTobmp)) Then
                ' The bitmap is drawn at the cell's top-left corner at its full rendered size.
                e.Graphics.DrawImage(rtfTobmp, rtfOrig.X, rtfOrig.Y, rtfTobmp.Width, rtfTobmp.Height)
            End If
        Else
            e.DrawBackground()
            e.DrawText()
        End If
    End Sub

    Private Sub lvFields_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lvFields.DrawColumnHeader
        ' Column headers are drawn with the default look, as owner drawing requires.
        e.DrawBackground()
        e.DrawText()
    End Sub

    ''' <summary>
    ''' Toggles superscript on the selection. The font is read from a one-character selection, which
    ''' is then restored to its original length. Raised text goes back to the baseline at 12 points;
    ''' baseline text is raised by half the font size at 10 points, so 12 points gives an offset of
    ''' 6. The new font keeps only the family, so bold or italic on the selection is lost.
    ''' </summary>
    Private Sub btnInputExponent_Click(sender As Object, e As EventArgs) Handles btnInputExponent.Click
        Dim initialLen As Integer
        Dim TmpFont As Font

        initialLen = rtbInput.SelectionLength
        rtbInput.SelectionLength = 1
        TmpFont = rtbInput.SelectionFont
        rtbInput.SelectionLength = initialLen
        If Not (rtbInput.SelectionCharOffset = 0) Then
            rtbInput.SelectionCharOffset = 0
            rtbInput.SelectionFont = New Font(TmpFont.FontFamily.Name, 12)
        Else
            rtbInput.SelectionCharOffset = TmpFont.Size / 2
            rtbInput.SelectionFont = New Font(TmpFont.FontFamily.Name, 10)
        End If
    End Sub

    ''' <summary>
    ''' Toggles subscript the same way with a negative offset; since any non-zero offset counts as
    ''' set, pressing it on superscript text returns the text to the baseline.
    ''' </summary>
    Private Sub btnInputIndex_Click(sender As Object, e As EventArgs) Handles btnInputIndex.Click
        Dim initialLen As Integer
        Dim TmpFont As Font

        initialLen = rtbInput.SelectionLength
        rtbInput.SelectionLength = 1
        TmpFont = rtbInput.SelectionFont
        rtbInput.SelectionLength = initialLen
        If Not (rtbInput.SelectionCharOffset = 0) Then
            rtbInput.SelectionCharOffset = 0
            rtbInput.SelectionFont = New Font(TmpFont.FontFamily.Name, 12)
        Else
            rtbInput.SelectionCharOffset = -TmpFont.Size / 2
            rtbInput.SelectionFont = New Font(TmpFont.FontFamily.Name, 10)
        End If
    End Sub

    Private Sub btnInputStrikethru_Click(sender As Object, e As EventArgs) Handles btnInputStrikethru.Click
        ' Strike-through and underline are toggled on the selection by the shared helper.
        RtfSelectionStyleToggle(rtbInput, FontStyle.Strikeout)
    End Sub

    Private Sub btnInputUnderline_Click(sender As Object, e As EventArgs) Handles btnInputUnderline.Click
        RtfSelectionStyleToggle(rtbInput, FontStyle.Underline)
    End Sub

    ''' <summary>
    ''' Only for the selected date field, this reparses the editor text on every change and shows
    ''' how the date was understood, plus its converted form when one applies. Both labels are
    ''' cleared first, so text that is empty or only spaces leaves them blank.
    ''' </summary>
    Private Sub rtbInput_TextChanged(sender As Object, e As EventArgs) Handles rtbInput.TextChanged
        Dim tmpDate As historicDate
        Dim calDate As historicDate
        Dim tmpCal As Calendar

        If (selectedItem > -1) AndAlso (gExtract.fieldsStatus(lvFields.Items(selectedItem).Tag) = GraphicExtractFieldStatus.special_date) Then
            lblConvertedDate.Text = ""
            lblUnderstoodDate.Text = ""

            If Len(Trim(rtbInput.Text)) Then

                tmpDate = New historicDate(rtbInput.Text)
                lblUnderstoodDate.Text = tmpDate.DateToText()

                tmpCal = tmpDate.calendar
                ' The Gregorian conversion is shown for another calendar (tmpCal tests True) when
                ' IsValidDate does not find the date invalid in it.
                If tmpCal Then
                    ' IsValidDate returns flags, and only the DATE_ISINVALID bit blocks the
                    ' conversion.
                    If (tmpDate.IsValidDate() And DATE_ISINVALID) = 0 Then
                        calDate = New historicDate
                        ' The date is converted through its Julian day number into a new
                        ' historicDate, whose DateToText gives the converted text.
                        calDate.SetDateFromJulianDay(tmpDate.ToJulianDay())
                        lblConvertedDate.Text = calDate.DateToText()
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Only records the chosen city in the control; the place text reaches the cell and the field
    ''' on the next mouse-down over the list.
    ''' </summary>
    Private Sub usrCitySearch_dataSelected(dataIndex As Integer) Handles usrCitySearch.dataSelected
        usrCitySearch.HideList()
        usrCitySearch.selectedItem = dataIndex
    End Sub
End Class
