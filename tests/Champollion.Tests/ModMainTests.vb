Imports Champollion
Imports Champollion.modMain

Public Class ModMainTests
    Private Shared Function NewTempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-modmain-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <UIFact>
    Public Sub MarkersOfAMediaAreWrittenThenReadBackThroughItsSlot()
        ' The media file is never created. Markers are written and read by the media's path alone.
        Dim media As String = Path.Combine(NewTempFolder(), "page1.png")
        Dim label As New markerItem("Acte de baptême")
        label.location = New Point(120, 45)
        label.offset = New Point(3, -2)
        label.font = New Font("Microsoft Sans Serif", 12.5F, FontStyle.Bold)
        label.fontColor = Color.FromArgb(255, 10, 20, 30)
        label.backColor = Color.FromArgb(128, 200, 210, 220)
        label.shape = 1
        label.lineWidth = 2
        label.isLineNumber = 7
        label.linkedToTranscription = "C:\textes\acte.rtf"
        Dim link As New markerItem(" ")
        link.category = 2
        ' This second marker has blank text, category 2, and a location far outside the image. It
        ' is read back as invisible.
        link.location = New Point(-1000, -1000)
        link.linkedToTranscription = "C:\textes\autre.rtf"

        ' The Nothing entry does not come back: two markers are written for three array items.
        WriteMarkersForMediaFile(media, {label, Nothing, link}, True)
        Dim markers() As markerItem = Nothing
        ' The array is filled through its ByRef argument.
        GetMarkersForMediaFile(media, markers)

        Assert.Equal(2, markers.Length)
        Dim m As markerItem = markers(0)
        Assert.Equal("Acte de baptême", m.text)
        Assert.Equal(New Point(120, 45), m.location)
        Assert.Equal(New Point(3, -2), m.offset)
        Assert.Equal(12.5F, m.font.Size)
        Assert.Equal(FontStyle.Bold, m.font.Style)
        Assert.Equal(label.fontColor.ToArgb, m.fontColor.ToArgb)
        Assert.Equal(label.backColor.ToArgb, m.backColor.ToArgb)
        ' The three integers are packed into arrays so that one assertion compares them all.
        Assert.Equal({1, 2, 7}, {m.shape, m.lineWidth, m.isLineNumber})
        Assert.True(m.visible)
        Assert.False(markers(1).visible)
        ' The linked texts of both markers are returned in the order the markers were written.
        Assert.Equal({"C:\textes\acte.rtf", "C:\textes\autre.rtf"}, FindAllLinkedTranscriptions(media, Nothing))

        ' Releasing the slot removes its marker file: the media has no markers any more.
        Dim slot As String = ""
        ' The marker file's path is taken before the slot is released, since the slot is gone
        ' afterwards.
        Dim markerFile As String = RetrieveMarkerFile(media, slot)
        RegistrySlotRewrite(media, True)
        Assert.False(File.Exists(markerFile))
        GetMarkersForMediaFile(media, markers)
        ' A media without markers yields Nothing, not an empty array.
        Assert.Null(markers)
    End Sub

    <UIFact>
    Public Sub AFileWithoutPictureLineIsNoMarkerFile()
        Dim notMarkers As String = Path.Combine(NewTempFolder(), "notes.txt")
        ' The file has version, marker and field lines but no picture line.
        File.WriteAllLines(notMarkers, {"version=2.0", "marker=start", "text=orphan", "x=1", "y=2"})
        ' The array is pre-filled to show that a rejected file resets it to Nothing.
        Dim markers() As markerItem = {New markerItem("old")}

        Assert.False(MarkersReadFromFile(markers, notMarkers, True))
        Assert.Null(markers)
    End Sub

    <UIFact>
    Public Sub MediaListHoldsTheImagesOfAFolderSortedByNameOrSize()
        ' The trailing separator is kept because each filePath is the folder string followed by
        ' the file name.
        Dim folder As String = NewTempFolder() & Path.DirectorySeparatorChar
        For Each item In {Tuple.Create("b.png", 40), Tuple.Create("a.jpg", 10), Tuple.Create("c.bmp", 20)}
            Using bmp As New Bitmap(item.Item2, item.Item2)
                Dim format = If(item.Item1.EndsWith("jpg"), Imaging.ImageFormat.Jpeg, If(item.Item1.EndsWith("bmp"), Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Png))
                bmp.Save(folder & item.Item1, format)
            End Using
        Next
        ' A text file in the folder is left out of the media list.
        File.WriteAllText(folder & "readme.txt", "not a media")
        Dim names = Function(list() As mediaItem) list.Select(Function(m) Path.GetFileName(m.filePath)).ToArray

        Dim mediaList() As mediaItem = Nothing
        MediaListBuild(mediaList, folder)
        Assert.Equal({"a.jpg", "b.png", "c.bmp"}, names(mediaList))
        Assert.Equal(folder & "a.jpg", mediaList(0).filePath)

        Dim sizes = mediaList.OrderBy(Function(m) New FileInfo(m.filePath).Length).Select(Function(m) Path.GetFileName(m.filePath)).ToArray
        ' Comparer key 2 sorts by file length. True gives ascending order and False descending.
        Array.Sort(mediaList, New mediaItemComparer(2, True))
        Assert.Equal(sizes, names(mediaList))
        Array.Sort(mediaList, New mediaItemComparer(2, False))
        Assert.Equal(sizes.Reverse, names(mediaList))

        ' tryPicture returns 0 for a readable image, -2 for an existing file that is not an image,
        ' and -1 for a missing file.
        Assert.Equal(0, tryPicture(folder & "b.png", False, False))
        Assert.Equal(-2, tryPicture(folder & "readme.txt", False, False))
        Assert.Equal(-1, tryPicture(folder & "gone.png", False, False))
    End Sub

    <UIFact>
    Public Sub RecentFilesKeepTheirLastEntriesAcrossANewList()
        ' A unique prefix keeps this run's recent-file entries apart from any others.
        Dim prefix As String = "MRU_Test_" & Guid.NewGuid.ToString("N").Substring(0, 8) & "_"
        Dim mru As New MRU_Handle(3, prefix)
        For Each f In {"one", "two", "three", "four", "TWO"}
            ' With room for 3, the newest entry comes first and the oldest drops out: after "four"
            ' the list is four, three, two, and after "TWO" it is TWO, four, three.
            mru.add(f)
        Next
        mru.write()

        Dim menu As New ToolStripMenuItem
        ' A new handle with the same prefix reads back what write stored.
        Dim reread As New MRU_Handle(3, prefix)
        reread.toolStripMenuUpdate(menu)
        Assert.Equal({"TWO", "four", "three"}, menu.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))

        reread.itemRemove("four")
        reread.write()
        ' Call New lets the method run on a fresh handle without a variable.
        Call New MRU_Handle(3, prefix).toolStripMenuUpdate(menu)
        Assert.Equal({"TWO", "three"}, menu.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
    End Sub

    <UIFact>
    Public Sub HistoricDatesOfFourCalendarsMeetOnTheirDay()
        ' French is selected because month names are parsed and the labels are written in that
        ' language.
        modLanguages.SetLanguages(modLanguages.languages.french)

        ' 12 thermidor an II is 30 July 1794.
        Dim republican As New modDates.historicDate("12 thermidor an II")
        Dim gregorian As New modDates.historicDate("30/07/1794")
        Assert.Equal(modDates.calendar.republican, republican.calendar)
        ' Julian day numbers are the common measure that lets two calendars be compared.
        Assert.Equal(gregorian.ToJulianDay, republican.ToJulianDay)

        ' 4 October 1582 (Julian), the last day before the reform, is 14 October in Gregorian.
        Dim julian As New modDates.historicDate("4 octobre 1582")
        Assert.Equal(modDates.calendar.julian, julian.calendar)
        Dim asGregorian As New modDates.historicDate()
        ' Converting the Julian day back gives the day, month and year asserted below.
        asGregorian.SetDateFromJulianDay(julian.ToJulianDay)
        Assert.Equal({14, 10, 1582}, {asGregorian.day, asGregorian.month, asGregorian.year})

        ' 1 Tichri 5745 (a common year whose new moon is on a Tuesday morning) is put off to Thursday 27 September 1984.
        Dim hebrew As New modDates.historicDate("1 tichri 5745")
        Assert.Equal(modDates.calendar.jewish, hebrew.calendar)
        Assert.Equal(New modDates.historicDate("27/09/1984").ToJulianDay, hebrew.ToJulianDay)
    End Sub

    <UIFact>
    Public Sub DatesTypedInTheGraphicPickAreReadInTheirCalendar()
        modLanguages.SetLanguages(modLanguages.languages.french)
        Using pick As New frmGraphPick
            pick.SetExtract(New GraphicExtract)
            ' A click on the content of the document's date (field 7) opens its input
            Dim row As Rectangle = pick.lvFields.GetItemRect(7)
            ' The click falls just past the first column's width, on row 7. OnMouseDown is
            ' protected, so it is invoked through reflection.
            Dim click As New MouseEventArgs(MouseButtons.Left, 1, pick.lvFields.Columns(1).Width + 5, row.Top + 2, 0)
            GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pick.lvFields, {click})
            ' The date understood, then the Gregorian one for a valid date of another calendar
            Dim shown = Function(typed As String) As String()
                            ' Setting the text updates both labels before the lambda reads them.
                            pick.rtbInput.Text = typed
                            Return {pick.lblUnderstoodDate.Text, pick.lblConvertedDate.Text}
                        End Function
            Assert.Equal({"(Date invalide)", ""}, shown("31 brumaire an III"))
            ' A date before the reform is read as Julian. Its Gregorian equivalent is still shown,
            ' flagged as outside that calendar.
            Assert.Equal({"(Julien) 29 février 1200", "7 mars 1200 (date en dehors du calendrier)"}, shown("29 février 1200"))
            ' The abbreviated month name is accepted and the full name is shown.
            Assert.Equal({"(Hébraïque) 1 Tichri 5785", "3 octobre 2024"}, shown("1 Tich 5785"))
        End Using
    End Sub

    <UIFact>
    Public Sub TranscriptionMetadataIsSplitFromItsTextAndDecoded()
        Dim authorFields = Enumerable.Range(1, 22).Select(Function(i) "f" & i)
        ' Twenty-five fields separated by Chr(8): a leading "1", 22 author fields, the document
        ' type and the document date. Index 21 of the author's fields is therefore "f22".
        Dim fields As String = String.Join(Chr(8), {"1"}.Concat(authorFields).Concat({"baptême", "12 thermidor an II"}))
        Dim rtf As String = Path.Combine(NewTempFolder(), "acte.rtf")
        ' The metadata group is placed inside the RTF header with the fields hex-encoded. The
        ' loader must strip it out, leaving only the transcribed text.
        File.WriteAllText(rtf, "{\rtf1\ansi" & RichTextBoxExtended.METADATAGROUP & StringEncodeHexa(fields) & "}{\fonttbl{\f0 Arial;}}\f0 Texte transcrit\par}", System.Text.Encoding.Default)

        Using box As New RichTextBoxExtended
            box.loadFileSplitMetaData(rtf)
            Assert.Equal("Texte transcrit", box.Text.Trim)
            ' docInfoItem decodes the metadata that the box split off from the text.
            Dim info As New docInfoItem(rtf, box.metaData)
            Assert.Equal("f22", info.authors.Single.fields(21))
            Assert.Equal({"baptême", "12 thermidor an II"}, {info.documentType, info.documentDate})
        End Using
    End Sub
End Class
