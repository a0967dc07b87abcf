Imports Champollion
Imports Champollion.modMain

' The windows of the image tools, made and driven as frmMain and usrImageSettings do.
Public Class ImageFormsTests

    <UIFact>
    Public Sub AContrastLawSavedUnderItsNameIsListedAndLoadsBack()
        ' The GUID makes the saved file name unique, and the Finally block deletes that file.
        Dim lawName As String = "law-" & Guid.NewGuid.ToString("N")
        Dim current As New ImgProcessParameters
        current.contrastMode = 1
        current.contrastStepMode = 1
        current.contrastSingleValue = 12
        current.usrContrast = New userContrast(lawName)
        current.usrContrast.PointAdd(100, 40)
        ' BuildContrastLaw fills current.contrastLaw from these settings, so the loaded copy can
        ' be compared with it value for value.
        BuildContrastLaw(current, 12)

        Using laws As New frmContrastLawList
            ' Quick save (mnuCtrSave): no dialog, the curve is saved under its own name.
            laws.GetContrastList()
            laws.Mode = SaveLoadMode.QuickSave
            ' A return of 0 means the law was accepted. In QuickSave mode the file is written
            ' immediately, with no dialog.
            Assert.Equal(0, laws.SetCurrentContrastLaw(current))
            Try
                ' Load (mnuCtrLoad): the law is listed, chosen, and replaces other settings.
                Dim loaded As New ImgProcessParameters
                laws.Mode = SaveLoadMode.LoadMode
                laws.GetContrastList()
                ' In LoadMode, the given parameters are only the target, and they are filled when
                ' OK is clicked.
                Assert.Equal(0, laws.SetCurrentContrastLaw(loaded))
                laws.Show()
                ' Single fails if the name is missing or listed twice.
                laws.lvContrastList.Items.Cast(Of ListViewItem).Single(Function(item) item.Text = lawName).Selected = True
                laws.btnOk.PerformClick()

                Assert.Equal(DialogResult.OK, laws.DialogResult)
                Assert.Equal(lawName, loaded.usrContrast.name)
                ' The saved curve reads back with 2 points, and its mode, step mode and single
                ' value match the values that were set.
                Assert.Equal({1, 1, 12, 2}, {loaded.contrastMode, loaded.contrastStepMode, loaded.contrastSingleValue, loaded.usrContrast.pointCount})
                Assert.Equal(current.contrastLaw, loaded.contrastLaw)
            Finally
                ' The law was saved as a .ctr file under the program's contrasts data folder.
                File.Delete(Path.Combine(GetDataPath(), "contrasts", lawName & ".ctr"))
            End Try

            ' A curve with no name of its own (as Reset leaves it) is not quick-saved.
            Dim unnamed As New ImgProcessParameters
            unnamed.usrContrast = New userContrast("")
            laws.Mode = SaveLoadMode.QuickSave
            ' A return of 1 means the unnamed curve was refused, so nothing is saved.
            Assert.Equal(1, laws.SetCurrentContrastLaw(unnamed))
        End Using
    End Sub

    <UIFact>
    Public Sub TheHeuristicWindowAsksForSegmentsFromItsReferenceAndShowsTheAnswer()
        Dim asked As New List(Of String)
        Dim selections As Integer = 0
        Dim first As New scriptedLineGeometryItem With {.start = New Point(0, 100), .height = 20}
        Dim second As New scriptedLineGeometryItem With {.start = New Point(30, 104), .height = 20}
        ' The heuristic is built over two slices of one item each. The window later receives it in
        ' ResultDispaly.
        Dim heuristic As New InkSegmentsHeuristic({New scriptedLineGeometryItem() {first}, New scriptedLineGeometryItem() {second}}, Nothing, Nothing)
        ' This fills heuristic and rawDistanceHeuristic, which the window shows with fixed
        ' decimals.
        heuristic.ComputeHeuristic(New Point(0, 0), New Point(1, 0), Nothing, False)

        Using debugWindow As New frmDbgHeuristicTest
            ' The findBest arguments are joined with spaces, so each request can be compared as
            ' one string.
            AddHandler debugWindow.findBest, Sub(slice, item, span, deviation, mode, target) asked.Add(String.Join(" ", slice, item, span, deviation, mode, target))
            AddHandler debugWindow.selectionChanged, Sub(slice, item, nextSlice, nextItem) selections += 1
            debugWindow.Show()
            debugWindow.nudRefSlice.Value = 3
            debugWindow.nudRefItem.Value = 1
            ' The counter is reset after the reference spinners are set, because changing them can
            ' raise selectionChanged.
            selections = 0

            ' The first request uses reference slice 3, item 1, and 5, 250, mode 0 and target 0.
            debugWindow.btnFindBest.PerformClick()
            ' frmMain answers with the heuristic it found and the segment it points to.
            debugWindow.ResultDispaly(heuristic)
            debugWindow.SetNextItem(New Point(1, 0))
            ' The second request uses mode -1, with the displayed heuristic as its target. Asking
            ' again does not raise selectionChanged.
            debugWindow.btnNextHeuristic.PerformClick()
            Assert.Equal(0, selections)
            ' Only changing the next-item spinner raises selectionChanged, so the count becomes 1.
            debugWindow.nudNextItem.Value = 2

            Assert.Equal({"3 1 5 250 0 0", "3 1 5 250 -1 " & heuristic.heuristic}, asked)
            Assert.Equal(1, selections)
            Assert.Equal(Format(heuristic.heuristic, "0.0000"), debugWindow.lblSum.Text)
            Assert.Equal(Format(heuristic.rawDistanceHeuristic, "0.000"), debugWindow.lblDistanceLine.Text)
        End Using
    End Sub

    <UIFact>
    Public Sub TheInkParametersGivenBackAreTheOnesSetAndRedoCarriesTheUsersChanges()
        Dim redone() As Integer = Nothing
        Dim previewed() As Integer = Nothing
        ' The array holds 17 values, indexes 0 to 16, which is the same length as
        ' hlpAdvancedParameters(16).
        Dim mediaParameters() As Integer = {0, 40, 20, 1, 5, 0, 60, 4, 6, 3, 800, 1, 5, 30, 0, 12, 20}
        Dim hlpAdvancedParameters(16) As Integer

        Using inkWindow As New frmInkEstimatorParameters
            AddHandler inkWindow.inkRedo, Sub(parameters) redone = parameters
            AddHandler inkWindow.Preview, Sub(parameters) previewed = parameters
            ' LoadNewImage: defaults, then the parameters kept for the media.
            inkWindow.ResetAllParameters()
            inkWindow.SetParameters(mediaParameters)
            ' GetParameters copies the form's values into the given array, so after SetParameters
            ' the same 17 values come back.
            inkWindow.GetParameters(hlpAdvancedParameters)
            Assert.Equal(mediaParameters, hlpAdvancedParameters)

            ' The user turns the grain filter off, asks for 8 zones across, then for a new location.
            inkWindow.Show()
            inkWindow.chkGrainFilter.Checked = False
            inkWindow.nudHZones.Value = 8
            inkWindow.btnPreview.PerformClick()
            ' Preview and Redo each raise their event with the form's current values.
            inkWindow.btnInkRedo.PerformClick()
            Dim expected() As Integer = CType(mediaParameters.Clone(), Integer())
            ' Unticking the grain filter clears index 3, and the horizontal zone count is stored
            ' at index 8.
            expected(3) = 0
            expected(8) = 8
            Assert.Equal(expected, redone)
            Assert.Equal(expected, previewed)

            ' Default puts every control back to INKESTIMATORDEFAULT.
            inkWindow.btnDefault.PerformClick()
            inkWindow.GetParameters(hlpAdvancedParameters)
            Assert.Equal(INKESTIMATORDEFAULT, hlpAdvancedParameters)
        End Using
    End Sub

    <UIFact>
    Public Sub ThePreviewStepsThroughItsListOfMedias()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-imageforms-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim medias As New List(Of String)
        ' The two pages differ only in width, so the image size shown tells which file was loaded.
        For Each width As Integer In {30, 50}
            Using page As New Bitmap(width, 20)
                medias.Add(Path.Combine(folder, "page" & width & ".png"))
                page.Save(medias.Last, Imaging.ImageFormat.Png)
            End Using
        Next

        Using preview As New frmInkPreview
            preview.imageList = medias
            preview.Show()
            Dim shown As New List(Of String)
            ' The third click goes past the last media and wraps back to the first one.
            For click As Integer = 1 To 3
                preview.btnMediaLoad.PerformClick()
                shown.Add(preview.lblMediaName.Text & ":" & preview.pnlPreview.GetImageSize().X)
            Next
            Assert.Equal({"page30.png:30", "page50.png:50", "page30.png:30"}, shown)
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
