' Draws a line-number ruler for a RichTextBox into a bitmap that becomes a panel's background
' image, and scans an ink map for vertical bands of ink to group them into text lines. The ruler
' is redrawn through LineCounterDisplay when the ruler button, the editor's scroll event or the
' context-menu entries change state. The display choices are held as bit flags in vRullerMode, and
' the visibility is mirrored in pnlVRullerVisible. The ink scan first profiles every column
' position with a sliding window, then 40 fixed strips whose bands become subSlices, followed by a
' stage, guarded by islice being nonzero, that resizes those bands and chains them strip to strip
' into scriptedLines. Pressing the scan button while subSlices exists clears the results instead
' of scanning again, and each scan logs its findings to a text file.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Line counter support"


    '---------------------------------------------------------------------------
    ' Title: DoLineCounterDisplay
    ' Purpose: This method creates and displayes a vertical ruller that shows
    '          the lines count in a standard RichTextBox.
    ' Inputs: thisEditor - the associated RichTextBox
    '         thisPanel - this Panel should be overlayed on top of thisEditor
    '         countMode - Can be one or a combination (sum) of:
    '                     1 = Show every line's count. If both 1 and 2
    '                         are selected, 2 is ignored.
    '                     2 = Show the count only every 5 lines
    '                     4 = Show the count only every 10 lines (default)
    '                     8 = Combined with 2, shows a " 5" between the
    '                         counts of every 10 lines
    '                    16 = Show tick marks
    '---------------------------------------------------------------------------
    Private Sub DoLineCounterDisplay(ByRef thisEditor As RichTextBox, ByRef thisPanel As Panel, countMode As Integer)

        Dim doBreak As Boolean
        Dim firstLine As Integer
        Dim thisPoint As Point
        Dim thisBitmap As Bitmap
        Dim graphPen As Pen
        Dim textPen As Brush
        Dim longPen As Pen
        Dim firstChar As Integer
        Dim thisStringSize As SizeF
        Dim showDisplay As Boolean
        Dim thisString As String
        Dim yOffs As Integer
        Dim yDif As Integer
        Dim plim As Integer
        Dim testLine As Integer
        Dim checkLine As Integer
        Dim longCounter As Integer
        Dim vrOffs As Integer
        Dim isNewLine As Boolean
        Dim thisLine As Integer
        Dim p1 As Integer
        Dim refVal As Integer
        Dim addlen As Integer
        Dim gmode As String
        Dim doGap As Boolean
        Dim ypos As Integer


        ' Nothing is drawn without both controls, and the panel keeps its previous image.
        If IsNothing(thisEditor) Then Return
        If IsNothing(thisPanel) Then Return

        ' A panel under 10 pixels in either dimension is skipped, which also keeps the Bitmap
        ' constructor from receiving a zero size.
        If thisPanel.Width < 10 Then Return
        If thisPanel.Height < 10 Then Return

        ' While rtfDoNotUpdate is set, the ruler keeps its last image.
        If rtfDoNotUpdate Then Return

        ' When tick marks are on (bit 16), the numbers are shifted 18 pixels left so they clear
        ' the longest tick, which is 16 pixels long.
        vrOffs = 0
        If countMode And 16 Then vrOffs = 18

        ' A fresh bitmap the size of the panel is drawn on each call and swapped in only at the
        ' end, so a partly drawn ruler is never shown.
        thisBitmap = New Bitmap(thisPanel.Width, thisPanel.Height)

        ' Colours follow the brightness of pnlVRuller's background: below 0.5 the ruler is drawn
        ' in white, otherwise in black. The 2-pixel pen is used for the 5- and 10-line ticks.
        If pnlVRuller.BackColor.GetBrightness < 0.5 Then
            graphPen = New Pen(Color.White, 1)
            longPen = New Pen(Color.White, 2)
            textPen = New SolidBrush(Color.White)
        Else
            graphPen = New Pen(Color.Black, 1)
            longPen = New Pen(Color.Black, 2)
            textPen = New SolidBrush(Color.Black)
        End If

        Dim lcnt As Integer

        refVal = 0
        ' Integer.MinValue marks that no line has been positioned yet, so the first pass through
        ' the loop takes the branch that has no previous line to measure against.
        yDif = Integer.MinValue

        ' theList is indexed by editor line. Each entry is subtracted from the line index to give
        ' the number shown, and a change in the entry from one line to the next suppresses that
        ' line. Lines at or past the list's end use their raw index.
        Dim theList As List(Of Integer) = BuildObjectList(thisEditor, False)

        Dim isPresent As Boolean

        Using thisGraphics As Graphics = Graphics.FromImage(thisBitmap)

            firstLine = 1
            doBreak = False
            thisPoint = New Point(-1, -1)
            firstChar = thisEditor.GetFirstCharIndexFromLine(firstLine)
            ' The displayed range starts at the character in the editor's top-left corner, so only
            ' the part scrolled into view is numbered.
            firstChar = thisEditor.GetCharIndexFromPosition(New Point(0, 0))
            firstLine = thisEditor.GetLineFromCharIndex(firstChar)
            ' Starting one line above the first visible one gives yDif a previous position, so the
            ' first visible line's mark is already placed between lines. That earlier line is
            ' itself drawn only if its Y falls inside the bitmap.
            If firstLine > 1 Then firstLine -= 1

            Do While (Not doBreak)

                ' Each pass handles one editor line, and thisPoint is the client position of that
                ' line's first character.
                thisPoint = thisEditor.GetPositionFromCharIndex(firstChar)
                If yDif > Integer.MinValue Then
                    Dim t As Integer = thisPoint.Y
                    ' ypos is half the distance from the previous line's top, so the mark sits
                    ' about midway into the gap above the line. Gaps under 30 pixels get 3 more.
                    ' Example: tops at 40 and 60 give ypos 10, raised to 13, so the mark is drawn
                    ' at row 47.
                    ypos = (thisPoint.Y - yDif) / 2
                    If ypos < 15 Then ypos += 3
                    yDif = t
                Else
                    yDif = thisPoint.Y
                    ' With no previous line, half the line's own Y is used, as if the line above
                    ' were at row 0.
                    ypos = thisPoint.Y / 2
                End If

                isPresent = False

                If firstLine >= theList.Count Then
                    lcnt = firstLine
                    isPresent = False
                Else
                    lcnt = firstLine - theList(firstLine)
                    If refVal <> theList(firstLine) Then
                        refVal = theList(firstLine)
                        isPresent = True
                    End If
                End If

                ' A line is marked only when its top lies inside the bitmap, its list entry did
                ' not just change, and its computed number is positive. A top below the bitmap
                ' ends the loop.
                If (thisPoint.Y >= 0) And (thisPoint.Y <= thisBitmap.Height) And (Not isPresent) And (lcnt > 0) Then
                        ' Tick length grows with the number: 16 pixels on multiples of 10, 12 on
                        ' other multiples of 5, and 6 with the thin pen otherwise, all ending at
                        ' the panel's right edge.
                        If countMode And 16 Then
                            If lcnt Mod 10 = 0 Then
                                thisGraphics.DrawLine(longPen, thisPanel.Width - 16, thisPoint.Y - ypos, thisPanel.Width, thisPoint.Y - ypos)
                            ElseIf lcnt Mod 5 = 0 Then
                                thisGraphics.DrawLine(longPen, thisPanel.Width - 12, thisPoint.Y - ypos, thisPanel.Width, thisPoint.Y - ypos)
                            Else
                                thisGraphics.DrawLine(graphPen, thisPanel.Width - 6, thisPoint.Y - ypos, thisPanel.Width, thisPoint.Y - ypos)
                            End If
                        End If
                        ' This also draw texts
                        showDisplay = False
                        thisString = Format(lcnt, "0")
                        ' The flag bits are tested in the order 1, then 2, then neither, so bit 1
                        ' overrides bit 2, and any value without bits 1 and 2 falls back to every
                        ' tenth line. Bit 8 matters only together with 2: then 15 prints as " 5"
                        ' and 20 as "20".
                        If countMode And 1 Then
                            ' Mode 1 = everything
                            showDisplay = True
                        ElseIf countMode And 2 Then
                            ' Mode 2 = only one on 5
                            If countMode And 8 Then
                                ' Mode 8 = with prepend of "5"
                                If lcnt Mod 5 = 0 Then
                                    If lcnt Mod 10 = 0 Then
                                        showDisplay = True
                                    Else
                                        showDisplay = True
                                        thisString = " 5"
                                    End If
                                End If
                            Else
                                ' No mode 8, only one over 5
                                If lcnt Mod 5 = 0 Then showDisplay = True
                            End If
                        Else
                            ' Default mode - only one over 10
                            If lcnt Mod 10 = 0 Then showDisplay = True
                        End If

                        If showDisplay Then
                            thisStringSize = thisGraphics.MeasureString(thisString, lblMediaName.Font, thisPanel.Width)
                            ' The text is right-aligned against the panel edge, less vrOffs, and
                            ' raised by the font size so it sits just above the mark.
                            ' lblMediaName's font is borrowed for the ruler.
                            thisGraphics.DrawString(thisString, lblMediaName.Font, textPen, thisPanel.Width - thisStringSize.Width - vrOffs, thisPoint.Y - lblMediaName.Font.Size - ypos)
                        End If


                ElseIf thisPoint.Y > thisBitmap.Height Then
                    ' Lines below the visible area are not measured further.
                    doBreak = True
                End If
                firstLine += 1
                ' Past the last line, GetFirstCharIndexFromLine returns -1. Any result below 1 is
                ' treated as the end of the text, with one closing mark.
                firstChar = thisEditor.GetFirstCharIndexFromLine(firstLine)
                If firstChar < 1 Then
                    If firstLine > 1 Then
                        ' The closing mark numbers the line after the last one from refVal, the
                        ' last list entry that changed. Negating ypos puts it below the last
                        ' line's top instead of above it. Example: ypos 13 becomes 6, then -6, so
                        ' the mark lands at thisPoint.Y + 6.
                        lcnt = firstLine - refVal
                        If ypos < 15 Then
                            ypos -= 7
                        End If
                        ypos = -ypos
                        If countMode And 16 Then
                            If lcnt Mod 10 = 0 Then
                                thisGraphics.DrawLine(longPen, thisPanel.Width - 16, thisPoint.Y - ypos, thisPanel.Width, thisPoint.Y - ypos)
                            ElseIf lcnt Mod 5 = 0 Then
                                thisGraphics.DrawLine(longPen, thisPanel.Width - 12, thisPoint.Y - ypos, thisPanel.Width, thisPoint.Y - ypos)
                            Else
                                thisGraphics.DrawLine(graphPen, thisPanel.Width - 6, thisPoint.Y - ypos, thisPanel.Width, thisPoint.Y - ypos)
                            End If
                        End If

                        ' This also draw texts
                        showDisplay = False
                        ' The same mode rules as for visible lines apply to the closing number.
                        thisString = Format(lcnt, "0")
                        If countMode And 1 Then
                            ' Mode 1 = everything
                            showDisplay = True
                        ElseIf countMode And 2 Then
                            ' Mode 2 = only one on 5
                            If countMode And 8 Then
                                ' Mode 8 = with prepend of "5"
                                If lcnt Mod 5 = 0 Then
                                    If lcnt Mod 10 = 0 Then
                                        showDisplay = True
                                    Else
                                        showDisplay = True
                                        thisString = " 5"
                                    End If
                                End If
                            Else
                                ' No mode 8, only one over 5
                                If lcnt Mod 5 = 0 Then showDisplay = True
                            End If
                        Else
                            ' Default mode - only one over 10
                            If lcnt Mod 10 = 0 Then showDisplay = True
                        End If

                        If showDisplay Then
                            thisStringSize = thisGraphics.MeasureString(thisString, lblMediaName.Font, thisPanel.Width)
                            thisGraphics.DrawString(thisString, lblMediaName.Font, textPen, thisPanel.Width - thisStringSize.Width - vrOffs, thisPoint.Y - lblMediaName.Font.Size - ypos)
                        End If

                    End If
                    ' The loop ends once the line index runs past the text, whether or not a
                    ' closing mark was drawn.
                    doBreak = True
                End If
            Loop
        End Using
        ' The new bitmap is attached before the old one is disposed, so the panel never points at
        ' a disposed image. The pens and brush are created per call and released here.
        Dim oldImage As Image = thisPanel.BackgroundImage
        thisPanel.BackgroundImage = thisBitmap
        If Not IsNothing(oldImage) Then oldImage.Dispose()
        graphPen.Dispose()
        longPen.Dispose()
        textPen.Dispose()
    End Sub

#End Region

    '---------------------------------------------------------------------------
    ' Title: btnLineCount_Click
    ' Purpose: Handles to toggle button of the line counter.
    '---------------------------------------------------------------------------
    Private Sub btnLineCount_Click(sender As Object, e As EventArgs)

        ' Toggles the ruler. The field copy is what the scroll handler tests before redrawing.
        pnlVRuller.Visible = Not pnlVRuller.Visible
        pnlVRullerVisible = pnlVRuller.Visible
        ' ResizeHandle runs before drawing, so the bitmap is built at the size the panel has after
        ' any layout change. A hidden ruler is not redrawn.
        ResizeHandle()
        If pnlVRullerVisible Then LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)

    End Sub

    '---------------------------------------------------------------------------
    ' Title: rtfExtTranscript_VScroll
    ' Purpose: Captures the start of scrolling on the associated RichTextBox.
    '---------------------------------------------------------------------------
    Private Sub rtfExtTranscript_VScroll(sender As Object, e As EventArgs) Handles rtfExtTranscript.VScroll

        ' Scrolling moves the text, so the line numbers are recomputed on every scroll while the
        ' ruler is shown.
        If pnlVRullerVisible Then
            LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)
        End If

    End Sub

    '---------------------------------------------------------------------------
    ' Title: pnlVRuller_MouseClick
    ' Purpose: Handles mouse click in the ruller panel to display a popup menu.
    '---------------------------------------------------------------------------
    Private Sub pnlVRuller_MouseClick(sender As Object, e As MouseEventArgs) Handles pnlVRuller.MouseClick

        ' Only the right button opens the mode menu, placed at the click point in panel
        ' coordinates.
        If e.Button = MouseButtons.Right Then
            mnuVruller.Show(pnlVRuller, e.X, e.Y)
        End If

    End Sub

    '---------------------------------------------------------------------------
    ' Title: mnuVrullerEveryLine_Click
    ' Purpose: Toggles the display mode and refreshes if necessary.
    '---------------------------------------------------------------------------
    Private Sub mnuVrullerEveryLine_Click(sender As Object, e As EventArgs) Handles mnuVrullerEveryLine.Click

        ' The four counting entries act as a radio group: each handler checks its own entry and
        ' clears the other three.
        mnuVrullerEveryLine.Checked = True
        mnuVruller5linesPartial.Checked = False
        mnuVruller5linesComplete.Checked = False
        mnuVruller10Lines.Checked = False
        ' &HFFFFFFFF is -1 as an Integer, so XOR with 14 clears bits 2, 4 and 8 and keeps the
        ' rest, including tick bit 16. Bit 1 is then set.
        vRullerMode = (vRullerMode And (&HFFFFFFFF Xor 14)) Or 1
        LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)

    End Sub

    '---------------------------------------------------------------------------
    ' Title: mnuVruller5linesComplete_Click
    ' Purpose: Toggles the display mode and refreshes if necessary.
    '--------------------------------------------------------------------------- 
    Private Sub mnuVruller5linesComplete_Click(sender As Object, e As EventArgs) Handles mnuVruller5linesComplete.Click

        mnuVrullerEveryLine.Checked = False
        mnuVruller5linesPartial.Checked = False
        mnuVruller5linesComplete.Checked = True
        mnuVruller10Lines.Checked = False
        ' Clears bits 1, 4 and 8 (13 = 1+4+8) and sets bit 2, so every fifth line shows its full
        ' number.
        vRullerMode = (vRullerMode And (&HFFFFFFFF Xor 13)) Or 2
        LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)

    End Sub

    '---------------------------------------------------------------------------
    ' Title: mnuVruller5linesPartial_Click
    ' Purpose: Toggles the display mode and refreshes if necessary.
    '---------------------------------------------------------------------------
    Private Sub mnuVruller5linesPartial_Click(sender As Object, e As EventArgs) Handles mnuVruller5linesPartial.Click

        mnuVrullerEveryLine.Checked = False
        mnuVruller5linesPartial.Checked = True
        mnuVruller5linesComplete.Checked = False
        mnuVruller10Lines.Checked = False
        ' Clears bits 1 and 4 (5 = 1+4) and sets 2 and 8, so multiples of 10 show their number and
        ' the other multiples of 5 show " 5".
        vRullerMode = (vRullerMode And (&HFFFFFFFF Xor 5)) Or 2 Or 8
        LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)


    End Sub

    '---------------------------------------------------------------------------
    ' Title: mnuVruller10Lines_Click
    ' Purpose: Toggles the display mode and refreshes if necessary.
    '--------------------------------------------------------------------------- 
    Private Sub mnuVruller10Lines_Click(sender As Object, e As EventArgs) Handles mnuVruller10Lines.Click

        mnuVrullerEveryLine.Checked = False
        mnuVruller5linesPartial.Checked = False
        mnuVruller5linesComplete.Checked = False
        mnuVruller10Lines.Checked = True
        ' Clears bits 1, 2 and 8 (11 = 1+2+8) and sets 4, the every-tenth-line mode.
        vRullerMode = (vRullerMode And (&HFFFFFFFF Xor 11)) Or 4
        LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)


    End Sub

    '---------------------------------------------------------------------------
    ' Title: mnuVrullerShowTicks_Click
    ' Purpose: Toggles the display mode and refreshes if necessary.
    '--------------------------------------------------------------------------- 
    Private Sub mnuVrullerShowTicks_Click(sender As Object, e As EventArgs) Handles mnuVrullerShowTicks.Click

        mnuVrullerShowTicks.Checked = Not mnuVrullerShowTicks.Checked
        ' Bit 16 is cleared, then set again only when the entry is now checked, leaving the
        ' counting bits untouched.
        vRullerMode = (vRullerMode And (Not 16))
        If mnuVrullerShowTicks.Checked Then vRullerMode = vRullerMode Or 16
        LineCounterDisplay(rtfExtTranscript, pnlVRuller, vRullerMode)


    End Sub

    '---------------------------------------------------------------------------
    ' Title: btnNumberMedia_All_Click
    ' Purpose: Launch media analysis for heuristic auto-link
    '--------------------------------------------------------------------------- 
    Private Sub btnNumberMedia_All_Click(sender As Object, e As EventArgs)
        Dim x As Integer
        Dim y As Integer
        Dim xp As Integer

        Dim posEvent As Boolean
        Dim lowVal As Integer
        Dim bmWidth As Integer
        Dim bmHeight As Integer
        Dim stride As Integer
        Dim hSlice As Integer
        Dim posSection As Integer
        Dim posEnd As Integer
        Dim posMin As Integer
        Dim aPoint As Integer
        Dim bPoint As Integer
        Dim imP As Point
        Dim mString As String
        Dim nmap As pixelField
        Dim fIndex As Integer
        Dim posMax As Integer
        Dim rVal As Integer
        Dim lCounter As Integer
        Dim lockedCount As Integer
        Dim yoff As Integer
        Dim islice As Integer
        Dim imax As Integer
        Dim ptr As Integer
        Dim l1 As Integer
        Dim channel As Integer

        Dim start As Integer
        Dim k1 As Integer
        Dim k2 As Integer

        Dim tfRetVal As Integer
        ' tfLo and tfHi are reset at each column position, and their outputs feed the band
        ' detector below.
        Dim tfLo As New TimeFilterGaussBandPassClass
        Dim tfHi As New TimeFilterGaussBandPassClass

        ChronoStart(10)

        ' The button toggles: with results present, this click discards them, clears
        ' refreshMarkersTimer and repaints pnlMain without scanning.
        If (Not IsNothing(subSlices)) Then
            allSlices = Nothing
            subSlices = Nothing
            scriptedLines = Nothing
            refreshMarkersTimer = 0
            pnlMain.Refresh()
            Return
        End If

        lockedCount = 0
        ' subSlices is allocated before the exits below, so any exit that keeps no results must
        ' set it back to Nothing, or the next click would be read as a request to clear. Indices 1
        ' to 40 hold one strip each.
        ReDim subSlices(40)

        imax = 0

        ' Sizes come from pnlMain's current image, and stride is passed to pixelField along with
        ' the cached pixel buffer.
        bmWidth = pnlMain.GetImageSize().X
        bmHeight = pnlMain.GetImageSize().Y
        stride = pnlMain.stride

        ' hSlice is truncated so 40 strips fit in the width; the other Double results are rounded
        ' when assigned to Integer. A width of 1000 gives hSlice 25,
        ' posMax 5, and posMin 2.5 rounded to even, which is 2. Because a band starts above posMax
        ' but ends only below posMin, a value between the two does not toggle it.
        hSlice = bmWidth \ 40
        posMax = hSlice * 20 / 100
        posMin = hSlice * 10 / 100
        islice = 0
        lCounter = 0

        ' The image cache is cloned once and reused by later scans until it is replaced at the end
        ' of this method.
        If IsNothing(clonedCache) Then
            Try
                clonedCache = pnlMain.originalImageCache.Clone()
            Catch ex As Exception
                Console.WriteLine("Stop")
                ' On a failed clone, subSlices is reset so the next click scans again rather than
                ' clearing.
                subSlices = Nothing
                Return
            End Try
        End If

        ' nmap wraps the cloned buffer. At the end, its LinearizeBuffer result replaces
        ' clonedCache and is shown in pnlMain.
        nmap = New pixelField(bmHeight, bmWidth, clonedCache, stride)

        ' File number 1 is closed first in case an earlier run left it open, then reopened for
        ' output as a text log. The Print and PrintLine calls below write to it.
        FileClose(1)
        FileOpen(1, "C:\temp\fltInk.txt", OpenMode.Output)

        ' allSlices has one entry per pixel column, each a ragged array of the bands found at that
        ' window position.
        ReDim allSlices(bmWidth)

        ' First pass: a window hSlice pixels wide slides one column at a time, so every start
        ' position up to bmWidth - hSlice gets its own vertical profile. Example: width 1000 gives
        ' 976 positions, 0 to 975.
        For x = 0 To bmWidth - hSlice

            tfHi.reset()
            tfLo.reset()

            posEvent = False
            For y = 0 To bmHeight - 1

                ' accumulate a given slice
                lowVal = 0
                ' Only the low three bits of each grey level are summed, so each pixel adds 0 to
                ' 7, and one row of a 25-pixel window sums to at most 175.
                For xp = 0 To hSlice - 1
                    lowVal += inkLocatorProcess.inkMap.GetGreyLevel(x + xp, y) And 7
                Next xp

                ' A negative tfLo output is clamped to 0 and restarts that filter. The product
                ' with tfHi is clamped to 0 too, so the detector below only sees values of 0 or
                ' more.
                tfRetVal = tfLo.filter(lowVal)
                If tfRetVal < 0 Then
                    tfRetVal = 0
                    tfLo.reset()
                End If
                tfRetVal = tfRetVal * tfHi.filter(lowVal)
                If tfRetVal < 0 Then
                    tfRetVal = 0
                End If

                ' Hysteresis band detector: a band opens on the first row whose value exceeds
                ' posMax and closes on the first later row below posMin. A band still open at the
                ' last row is dropped, because posEvent is reset at the next column.
                If posEvent Then

                    ' Display started on event

                    inkLocatorProcess.inkMap.OrGreyLevel(x, y - 10, 32)
                    '
                    ' Display ended
                    '
                    If tfRetVal < posMin Then
                        posEnd = y
                        posEvent = False
                        ' Make sure that the allslice array is dimensioned properly

                        If IsNothing(allSlices(x)) Then
                            ' The first band at a column creates a one-element array. Later ones
                            ' grow it by one with ReDim Preserve, and ptr is the new last index.
                            ReDim allSlices(x)(0)
                            ptr = 0
                            If imax = 0 Then imax = 1
                        Else
                            ReDim Preserve allSlices(x)(UBound(allSlices(x)) + 1)
                            ptr = UBound(allSlices(x))
                        End If

                        ' Each band is stored with its top 10 rows above the detected start and
                        ' its height in rows. All link flags start cleared, and affectedToLine 0
                        ' means no text line yet.
                        allSlices(x)(ptr) = New scriptedLineGeometryItem
                        allSlices(x)(ptr).start = New Point(x, posSection - 10)
                        allSlices(x)(ptr).height = posEnd - posSection
                        allSlices(x)(ptr).linkedToNext = False
                        allSlices(x)(ptr).linkedToPrevious = False
                        allSlices(x)(ptr).doNotLink = False
                        allSlices(x)(ptr).affectedToLine = 0

                        ' Bit 64 marks the band's vertical centre, while bit 32 was set on every
                        ' row of the band. Both marks sit 10 rows above the detected row, matching
                        ' the stored start.
                        inkLocatorProcess.inkMap.OrGreyLevel(x, CInt(posSection - 10 + ((posEnd - posSection) / 2)), 64)

                        ' lCounter accumulates band heights and islice counts bands across both
                        ' passes, for the average height used in the adjustment stage.
                        lCounter += posEnd - posSection
                        islice += 1

                        ' Adjist size

                        If imax < UBound(allSlices(x)) Then imax = UBound(allSlices(x))
                    End If
                Else
                    ' Wait for an event
                    If tfRetVal > posMax Then
                        ' Event acquired
                        posSection = y

                        posEvent = True
                    End If
                End If
            Next y

            ' One empty log line is written per column position.
            PrintLine(1)

        Next x

        PrintLine(1, "-------")

        Dim fs As String
        Dim gotOne As Boolean
        Dim xtmp As Integer


        ' Second pass: 40 adjoining strips, with start advancing by hSlice, each filling
        ' subSlices(x) for x from 1 to 40. Only tfHi is used here, and its output is not clamped.
        ' Example: with width 1000, strip 3 covers columns 50 to 74.
        start = 0
        For x = 1 To 40
            tfHi.reset()
            posEvent = False
            fs = ""

            For y = 0 To bmHeight - 1
                lowVal = 0
                For xp = 0 To hSlice - 1
                    lowVal += inkLocatorProcess.inkMap.GetGreyLevel(xp + start, y) And 7
                Next xp
                rVal = (tfHi.filter(lowVal))

                If posEvent Then
                    If rVal < posMin Then

                        posEnd = y
                        posEvent = False
                        fs = fs & Format(y, "0") & ","
                        '
                        ' Testing criteria for run filtering

                        If IsNothing(subSlices(x)) Then
                            ' Same growth rule as for allSlices: one new element per closed band.
                            ReDim subSlices(x)(0)
                            ptr = 0
                            If imax = 0 Then imax = 1
                        Else
                            ReDim Preserve subSlices(x)(UBound(subSlices(x)) + 1)
                            ptr = UBound(subSlices(x))
                        End If

                        subSlices(x)(ptr) = New scriptedLineGeometryItem
                        ' The band's X is the strip's centre. hSlice / 2 is a Double, rounded when
                        ' the Point is built. Example: a strip starting at 50 with hSlice 25 gives
                        ' 62.5, stored as 62.
                        subSlices(x)(ptr).start = New Point(start + hSlice / 2, posSection - 10)
                        subSlices(x)(ptr).height = posEnd - posSection
                        subSlices(x)(ptr).linkedToNext = False
                        subSlices(x)(ptr).linkedToPrevious = False
                        subSlices(x)(ptr).doNotLink = False
                        subSlices(x)(ptr).affectedToLine = 0

                        lCounter += posEnd - posSection
                        islice += 1

                        ' Adjist size

                        If imax < UBound(subSlices(x)) Then imax = UBound(subSlices(x))
                    End If
                Else
                    If rVal > posMax Then
                        ' Event acquired
                        posSection = y

                        posEvent = True
                    End If
                End If
            Next y
            start += hSlice
        Next x


        '
        ' Reajusting and linking
        '
        islice = 0
        If islice <> 0 Then
            ' lCounter becomes the average band height. Bands shorter than it are stretched to it,
            ' and bands taller than twice it are cut to 1.5 times it. In both cases start.Y moves
            ' by half the change, so the centre stays put.
            lCounter = lCounter / islice
            scriptedLines = Nothing
            start = 0
            For x = 1 To 40
                If Not IsNothing(subSlices(x)) Then
                    For y = 0 To UBound(subSlices(x))
                        If subSlices(x)(y).height < lCounter Then
                            subSlices(x)(y).start.Y -= (lCounter - subSlices(x)(y).height) / 2
                            subSlices(x)(y).height = lCounter
                        ElseIf subSlices(x)(y).height > (lCounter * 2) Then
                            ' Example: with an average of 10, a height of 6 moves start.Y up 2 and
                            ' becomes 10. A height of 25 moves start.Y down 5 and becomes 15.
                            subSlices(x)(y).start.Y -= ((lCounter * 3 / 2) - subSlices(x)(y).height) / 2
                            subSlices(x)(y).height = ((lCounter * 3) / 2)
                        End If
                    Next y
                End If
                start += hSlice
            Next x
            scriptedLines = Nothing

            '
            ' Linking slices together
            '
            Dim b1, b2, b3 As Boolean
            Dim lineId As Integer
            Dim lineCount As Integer
            Dim ptr2 As Integer
            Dim nLine As Integer
            Dim lineIdx As Integer
            Dim mPtr As Integer
            Dim deltaPos As Integer
            Dim delta1 As Integer
            Dim delta2 As Integer
            Dim maxDelta As Integer
            Dim gotIt As Boolean

            b1 = False
            lineCount = 0
            x = 0
            y = 0
            ' From here, lCounter is the largest vertical distance allowed between linked bands,
            ' 1.5 times the average height. An average of 10 allows up to 14 rows, because the
            ' comparison is strict.
            lCounter = lCounter * 3 / 2

            ' Each outer pass picks one band that is neither linkedToNext nor doNotLink and tries
            ' to link it forward. The loop ends when the search below runs off the array and sets
            ' x to -1.
            Do While Not b1
                b1 = True

                ' Skips empty strips, wrapping back to strip 0 after the last.
                Do While IsNothing(subSlices(x))
                    x += 1
                    y = 0
                    If x > UBound(subSlices) Then x = 0
                Loop

                ' When the current band is already handled, the search restarts at strip 0 and
                ' walks every band in strip order until it finds one that is neither linked
                ' forward nor excluded.
                If subSlices(x)(y).linkedToNext Or subSlices(x)(y).doNotLink Then
                    ' Current slice marked as linked
                    x = 0
                    y = 0
                    b2 = True
                    Do While b2
                        If Not IsNothing(subSlices(x)) Then
                            If Not (subSlices(x)(y).linkedToNext Or subSlices(x)(y).doNotLink) Then b2 = False
                        End If

                        If b2 Then

                            ' Advance one step and check whether we are outside the field
                            If IsNothing(subSlices(x)) Then
                                x += 1
                                y = 0
                            Else
                                y += 1
                                If y > UBound(subSlices(x)) Then
                                    y = 0
                                    x += 1
                                End If
                            End If

                            ' Verify that a non-empty subsection could
                            ' be found
                            If x > UBound(subSlices) Then
                                b2 = False
                                x = -1
                            End If
                        End If
                    Loop
                    b2 = True
                End If

                ' If an empty marker was found, process it
                If x > -1 Then
                    ' Setting b1 to False keeps the outer loop running after this band.
                    b1 = False

                    ' Empty marker found, check if it's already linked to
                    ' a numbered line
                    lineId = subSlices(x)(y).affectedToLine

                    ' A band reached through an earlier link keeps that link's line id. Otherwise
                    ' a new id is numbered from 1.
                    If lineId = 0 Then
                        lineCount += 1                  ' Increment counter
                        lineId = lineCount              ' Affect the new line
                    End If

                    ' We must scan the subsequent line for something 
                    ' "reasonably" similar
                    nLine = x + 1
                    ' Up to three following strips are searched, nLine from x+1 to x+3, stopping
                    ' at the first strip that yields a match.
                    b2 = True
                    gotIt = False
                    Do While b2

                        ' Verify that we are not out of bounds
                        If nLine <= UBound(subSlices) Then

                            ' Verify that a line is present for the
                            ' given position
                            If Not IsNothing(subSlices(nLine)) Then
                                ' Scan the slices of the secondary line
                                ptr2 = 0
                                b3 = True
                                Do While b3

                                    ' Make sure we are not beyond the
                                    ' end of the array
                                    If ptr2 < UBound(subSlices(nLine)) Then

                                        ' Finds if a slice is closer by or further away
                                        If subSlices(nLine)(ptr2).start.Y <= subSlices(x)(y).start.Y Or ptr2 = 0 Then
                                            ' Within the next strip, consecutive bands ptr2 and
                                            ' ptr2+1 are examined for a pair whose tops bracket
                                            ' the current top, with the first pair also tried as a
                                            ' special case. A strip holding a single band is not
                                            ' searched, since ptr2 < UBound fails at once.
                                            If subSlices(nLine)(ptr2 + 1).start.Y >= subSlices(x)(y).start.Y Then
                                                delta1 = subSlices(x)(y).start.Y - subSlices(nLine)(ptr2).start.Y
                                                delta2 = subSlices(nLine)(ptr2 + 1).start.Y - subSlices(x)(y).start.Y
                                                If delta1 < 0 Then delta1 = delta2 + 1
                                                ' The nearer candidate wins: band ptr2+1 when it is
                                                ' closer, otherwise band ptr2, each only if its
                                                ' distance is below lCounter. Example: a current top
                                                ' of 100 and tops of 92 and 104 give 8 and 4, so
                                                ' band ptr2+1 is chosen when lCounter exceeds 4.
                                                If delta1 > delta2 Then
                                                    If delta2 < lCounter Then
                                                        gotIt = True
                                                        b3 = False
                                                        deltaPos = ptr2 + 1
                                                    End If
                                                Else
                                                    If delta1 < lCounter Then
                                                        gotIt = True
                                                        b3 = False
                                                        deltaPos = ptr2
                                                    End If
                                                End If

                                                If gotIt Then


                                                    ' Verify if we have something affected a proper line
                                                    ' already
                                                    If subSlices(nLine)(deltaPos).affectedToLine = 0 Then


                                                        ' A match joins both bands under lineId and sets the
                                                        ' forward and backward links. A candidate already
                                                        ' owned by a line is refused, and the search moves
                                                        ' to the next strip.
                                                        subSlices(x)(y).affectedToLine = lineId
                                                        subSlices(nLine)(deltaPos).affectedToLine = lineId
                                                        subSlices(x)(y).linkedToNext = True
                                                        subSlices(nLine)(deltaPos).linkedToPrevious = True

                                                        ' scriptedLines is indexed by lineId - 1 and grown
                                                        ' with ReDim Preserve when a new id exceeds its
                                                        ' bound. The first allocation uses index 0.
                                                        If IsNothing(scriptedLines) Then
                                                            ReDim scriptedLines(0)
                                                            lineIdx = 0
                                                            scriptedLines(0) = New oneScriptedLineItem
                                                        Else
                                                            lineIdx = lineId - 1
                                                            If lineIdx > UBound(scriptedLines) Then
                                                                ReDim Preserve scriptedLines(lineIdx)
                                                                scriptedLines(lineIdx) = New oneScriptedLineItem
                                                            End If
                                                        End If
                                                        If IsNothing(scriptedLines(lineIdx)) Then scriptedLines(lineIdx) = New oneScriptedLineItem


                                                        ' A line's first link stores both bands as markers 0
                                                        ' and 1. Later links append only the newly linked
                                                        ' band, because the current band was appended by the
                                                        ' link that reached it.
                                                        If IsNothing(scriptedLines(lineIdx).markers) Then
                                                            ReDim scriptedLines(lineIdx).markers(1)
                                                            scriptedLines(lineIdx).markers(0) = subSlices(x)(y)
                                                            mPtr = 1
                                                        Else
                                                            mPtr = UBound(scriptedLines(lineIdx).markers) + 1
                                                            ReDim Preserve scriptedLines(lineIdx).markers(mPtr)
                                                        End If
                                                        scriptedLines(lineIdx).markers(mPtr) = subSlices(nLine)(deltaPos)
                                                        scriptedLines(lineIdx).lineId = lineId

                                                        b3 = False

                                                        b2 = False      ' Stop scanning for lines

                                                        ' Count the locked links
                                                        lockedCount += 1

                                                        ' Continue from the linked slice
                                                        x = nLine
                                                        ' Continuing from the linked band lets the next
                                                        ' outer pass extend the same line, since that band
                                                        ' keeps the line id and is not yet linkedToNext.
                                                        y = deltaPos

                                                    Else
                                                        ' The secondary line is already associated with
                                                        ' another primary line. Mark it as not of interest
                                                        gotIt = False
                                                    End If
                                                End If

                                            End If
                                        End If

                                        ' Advance a step into the secondary line
                                        If b3 Then ptr2 += 1
                                    Else
                                        ' We are at the end of an empty line. Stop
                                        b3 = False
                                    End If
                                Loop

                            Else
                                ' No line to scan in the sub slice
                                gotIt = False
                            End If

                            ' If we did not have a match, see if there is one in the
                            ' next line 
                            If Not gotIt Then
                                nLine += 1  ' Further down next line please...
                                ' Going more than three strips past the current one stops the
                                ' forward search.
                                If (nLine - x) > 3 Then b2 = False
                            End If
                        Else
                            b2 = False
                        End If
                    Loop

                    ' A band with no partner within three strips is excluded from further linking,
                    ' so every outer pass marks one band as either linked forward or excluded.
                    If Not gotIt Then
                        ' We marked the current one as unlinked because nothing
                        ' matched
                        subSlices(x)(y).doNotLink = True
                    End If
                Else
                    ' Verify the if we are done scanning everything in the
                    ' subslices. Leave if all items have been processed
                    b1 = True
                End If

            Loop

        End If
        Try
            ' nmap's LinearizeBuffer result, given clonedCache's upper bound, replaces
            ' clonedCache. On an exception the old buffer stays and is shown instead.
            clonedCache = nmap.LinearizeBuffer(UBound(clonedCache))
        Catch ex As Exception
            Console.WriteLine("Stop")
        End Try
        pnlMain.SetImageFromCache(clonedCache)
        pnlMain.ImgRefresh()

        Dim nstr As String

        ' The log lists each strip band as its X and vertical centre, then each scripted line with
        ' its marker tops, and a Nothing entry in scriptedLines is written as a void line.
        ' subSlices(0) stays Nothing, because no pass fills it.
        For x = 0 To UBound(subSlices)
            If Not IsNothing(subSlices(x)) Then
                For y = 0 To UBound(subSlices(x))
                    nstr = Format(subSlices(x)(y).start.X, "0") & "," & Format(subSlices(x)(y).start.Y + subSlices(x)(y).height / 2, "0")
                    PrintLine(1, nstr)
                Next y
            End If
        Next x
        PrintLine(1, "------------------------------------------------------------")
        If Not IsNothing(scriptedLines) Then
            For x = 0 To UBound(scriptedLines)
                If Not IsNothing(scriptedLines(x)) Then
                    Print(1, "Line " & Format(x, "0"))
                    If Not IsNothing(scriptedLines(x).markers) Then
                        For y = 0 To UBound(scriptedLines(x).markers)
                            Print(1, Format(scriptedLines(x).markers(y).start.Y, " 0"))
                        Next y
                        PrintLine(1, "")
                    Else
                        PrintLine(1, "     no markers")
                    End If
                Else
                    PrintLine(1, "*** Void line " & Format(x, "0") & " ***")
                End If
            Next x

        End If
        ' The log is closed before HeuristicDebug is shown.
        FileClose(1)


        HeuristicDebug.Show()

        Console.Write("Manuscript auto-num::")
        Console.WriteLine(" ")


    End Sub

End Class
