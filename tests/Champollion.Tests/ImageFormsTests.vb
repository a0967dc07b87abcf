Imports Champollion
Imports Champollion.modMain

' The windows of the image tools (issue W1), made and driven as frmMain and usrImageSettings do.
Public Class ImageFormsTests

    <Fact>
    Public Sub AContrastLawSavedUnderItsNameIsListedAndLoadsBack()
        Dim lawName As String = "w1b-" & Guid.NewGuid.ToString("N")
        Dim current As New ImgProcessParameters
        current.contrastMode = 1
        current.contrastStepMode = 1
        current.contrastSingleValue = 12
        current.usrContrast = New userContrast(lawName)
        current.usrContrast.PointAdd(100, 40)
        BuildContrastLaw(current, 12)

        Using laws As New frmContrastLawList
            ' Quick save (mnuCtrSave): no dialog, the curve is saved under its own name.
            laws.GetContrastList()
            laws.Mode = SaveLoadMode.QuickSave
            Assert.Equal(0, laws.SetCurrentContrastLaw(current))
            Try
                ' Load (mnuCtrLoad): the law is listed, chosen, and replaces other settings.
                Dim loaded As New ImgProcessParameters
                laws.Mode = SaveLoadMode.LoadMode
                laws.GetContrastList()
                Assert.Equal(0, laws.SetCurrentContrastLaw(loaded))
                laws.Show()
                laws.lvContrastList.Items.Cast(Of ListViewItem).Single(Function(item) item.Text = lawName).Selected = True
                laws.btnOk.PerformClick()

                Assert.Equal(DialogResult.OK, laws.DialogResult)
                Assert.Equal(lawName, loaded.usrContrast.name)
                Assert.Equal({1, 1, 12, 2}, {loaded.contrastMode, loaded.contrastStepMode, loaded.contrastSingleValue, loaded.usrContrast.pointCount})
                Assert.Equal(current.contrastLaw, loaded.contrastLaw)
            Finally
                File.Delete(Path.Combine(GetDataPath(), "contrasts", lawName & ".ctr"))
            End Try

            ' A curve with no name of its own (as Reset leaves it) is not quick-saved.
            Dim unnamed As New ImgProcessParameters
            unnamed.usrContrast = New userContrast("")
            laws.Mode = SaveLoadMode.QuickSave
            Assert.Equal(1, laws.SetCurrentContrastLaw(unnamed))
        End Using
    End Sub

    <Fact>
    Public Sub TheHeuristicWindowAsksForSegmentsFromItsReferenceAndShowsTheAnswer()
        Dim asked As New List(Of String)
        Dim selections As Integer = 0
        Dim first As New scriptedLineGeometryItem With {.start = New Point(0, 100), .height = 20}
        Dim second As New scriptedLineGeometryItem With {.start = New Point(30, 104), .height = 20}
        Dim heuristic As New InkSegmentsHeuristic({New scriptedLineGeometryItem() {first}, New scriptedLineGeometryItem() {second}}, Nothing, Nothing)
        heuristic.ComputeHeuristic(New Point(0, 0), New Point(1, 0), Nothing, False)

        Using debugWindow As New frmDbgHeuristicTest
            AddHandler debugWindow.findBest, Sub(slice, item, span, deviation, mode, target) asked.Add(String.Join(" ", slice, item, span, deviation, mode, target))
            AddHandler debugWindow.selectionChanged, Sub(slice, item, nextSlice, nextItem) selections += 1
            debugWindow.Show()
            debugWindow.nudRefSlice.Value = 3
            debugWindow.nudRefItem.Value = 1
            selections = 0

            debugWindow.btnFindBest.PerformClick()
            ' frmMain answers with the heuristic it found and the segment it points to.
            debugWindow.ResultDispaly(heuristic)
            debugWindow.SetNextItem(New Point(1, 0))
            debugWindow.btnNextHeuristic.PerformClick()
            Assert.Equal(0, selections)
            debugWindow.nudNextItem.Value = 2

            Assert.Equal({"3 1 5 250 0 0", "3 1 5 250 -1 " & heuristic.heuristic}, asked)
            Assert.Equal(1, selections)
            Assert.Equal(Format(heuristic.heuristic, "0.0000"), debugWindow.lblSum.Text)
            Assert.Equal(Format(heuristic.rawDistanceHeuristic, "0.000"), debugWindow.lblDistanceLine.Text)
        End Using
    End Sub

End Class
