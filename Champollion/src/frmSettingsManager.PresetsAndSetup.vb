' Lists saved image-processing presets, shows the selected one in review tabs, and lets the user
' delete it, rename it or load it with a rotation and symmetry choice. Selecting a list item reads
' a ".set" file from the settings folder under GetDataPath, splits off an optional description
' before a Chr(8) separator, and deserializes the rest twice: once into ImgProcessParameters and
' once into a wrapper whose colours are copied back. The mode field gates behaviour: in mode 3,
' item 0 means the neutral preset from resources, and Load/Process need an existing output folder
' that holds none of fileList's files. Load and Process both fill the public answer,
' applySymetries and rotation fields and then hide the form. Renaming takes two steps:
' btnRename_Click records oldFile and enables the title box, then txtTitle_Validated renames the
' file.
Option Strict On
Option Explicit On

Partial Public Class frmSettingsManager
    Inherits System.Windows.Forms.Form


#Region "Declarations"

#Region "Enums"

    ''' <summary>
    ''' Values run 0 to 3 in declaration order, so the bit sum built in btnLoad_Click maps straight
    ''' onto them: horizontal adds 1, vertical adds 2, and both together give 3, which is
    ''' symetryBoth.
    ''' </summary>
    Public Enum symetries
        symetryNone '= 0
        symetryHorizontal '= 1
        symetryVertical '= 2
        symetryBoth '= 3
    End Enum

#End Region

#End Region

#Region "Class"
#Region "Events"

    ' Caution : This event makes a careful processing of the current settings
    ' Nothing must change without knowing exactly what happens here.
    Private Sub lvSettingsList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSettingsList.SelectedIndexChanged
        Dim sData As String
        Dim settingsFile As String
        Dim readFile As IO.StreamReader
        Dim titlePos As Integer
        Dim settingIndex As Integer
        Dim serializedSettings As String

        ' Step 1 : Read serialized settings from file

        ' Get the selected index
        settingIndex = -1
        ' The first selected index is used, with -1 meaning nothing is selected. This same lookup
        ' is repeated in the delete, rename and load handlers.
        If Not IsNothing(lvSettingsList.SelectedIndices) Then

            If lvSettingsList.SelectedIndices.Count <> 0 Then
                settingIndex = lvSettingsList.SelectedIndices(0)
            End If
        End If
        ' With no selection, the text boxes are cleared and every action button is disabled. The
        ' settings field keeps whatever was last applied.
        If settingIndex = -1 Then

            ' Clear displayed settings information
            txtTitle.Text = ""
            txtDescription.Text = ""
            tabSettingsReview.Visible = False
            btnLoad.Enabled = False
            btnSuppress.Enabled = False
            btnRename.Enabled = False
            btnProcess.Enabled = False
        Else

            ' Case where no settings have been applied : apply the netral settings
            If (mode = 3) And (settingIndex = 0) Then
                ' In mode 3, row 0 stands for "no settings". The neutral JSON comes from resources
                ' with no file read, so the title, description and button states are not touched
                ' here. The txtPathOutput_TextChanged call at the end of the handler then sets
                ' Load and Process.
                serializedSettings = My.Resources.serializedNeutralSettings
            Else

                ' Read the settings associated to the selected filtername
                settingsFile = GetDataPath() & "\settings\" & lvSettingsList.Items(settingIndex).Text & ".set"
                ' Encoding.Default is the system ANSI code page, so files must be written with the
                ' same encoding for accented descriptions to survive. The whole file is read and
                ' the stream closed before any parsing.
                readFile = New IO.StreamReader(settingsFile, System.Text.Encoding.Default)
                sData = readFile.ReadToEnd
                readFile.Close()

                ' Update title and description
                txtTitle.Text = lvSettingsList.Items(settingIndex).Text
                ' Chr(8) separates the description from the JSON. For "Warm tones" & Chr(8) &
                ' "{...}", titlePos is 11, the description is characters 1 to 10, and the JSON
                ' starts at character 12.
                titlePos = InStr(sData, Chr(8))
                If titlePos <> 0 Then
                    txtDescription.Text = Mid$(sData, 1, titlePos - 1)
                    serializedSettings = Mid$(sData, titlePos + 1)
                Else
                    ' Without a separator, the entire file content is treated as the serialized
                    ' settings and the description is shown empty.
                    txtDescription.Text = ""
                    serializedSettings = sData
                End If

                ' Update buttons status
                tabSettingsReview.Visible = True
                ' Process starts disabled and is enabled only in mode 3 with a non-empty, existing
                ' output folder. The TextChanged call at the end of this handler repeats that
                ' check and adds the fileList test, so the final state comes from there.
                btnProcess.Enabled = False
                If (mode = 3) Then
                    If Len(txtPathOutput.Text) <> 0 Then
                        If (New System.IO.DirectoryInfo(txtPathOutput.Text)).Exists Then
                            btnLoad.Enabled = True
                            btnProcess.Enabled = True
                        End If
                    End If
                Else
                    ' Outside mode 3, any successfully read preset can be loaded without an output
                    ' folder.
                    btnLoad.Enabled = True
                End If
                btnSuppress.Enabled = True
                btnRename.Enabled = True
            End If

            ' Step 2 : Deserialize settings

            Dim serializer As New System.Web.Script.Serialization.JavaScriptSerializer
            ' The same JSON is deserialized twice. The first pass fills ImgProcessParameters. The
            ' second fills ImgProcessParametersWrapper only so the six colours below can be
            ' rebuilt with toColor; every other field keeps its value from the first pass.
            Dim imgParams As ImgProcessParameters = serializer.Deserialize(Of ImgProcessParameters)(serializedSettings)
            Dim imgParamsWrapper As ImgProcessParametersWrapper = serializer.Deserialize(Of ImgProcessParametersWrapper)(serializedSettings)

            ' Convert colors lost in deserialization
            imgParams.shadeEnlightRefColor = imgParamsWrapper.shadeEnlightRefColor.toColor
            imgParams.shadeEnLightEnlightColor = imgParamsWrapper.shadeEnLightEnlightColor.toColor
            imgParams.inkMixPaperColor = imgParamsWrapper.inkMixPaperColor.toColor
            imgParams.inkMixInkBoundaryColor = imgParamsWrapper.inkMixInkBoundaryColor.toColor
            imgParams.inkMixInkBorderColor = imgParamsWrapper.inkMixInkBorderColor.toColor
            imgParams.inkMixInkPlainColor = imgParamsWrapper.inkMixInkPlainColor.toColor

            ' Step 3 : Apply settings to interface

            SetSettings(imgParams)
            ' SetSettings shows the parameters in the review tabs before they become the form's
            ' current settings. A malformed file throws during deserialization before either step
            ' runs.
            settings = imgParams
        End If

        ' Process mode : check the output path
        If mode = 3 Then txtPathOutput_TextChanged(sender, e)
    End Sub

    ' Load button clicked : Hide the form - Test directory
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        ' Save settings index for further reference
        answer = MsgBoxResult.Ok
        ' Stores the selection in the settingsIndex field, which is distinct from the local
        ' settingIndex used by the other handlers, with -1 when nothing is selected.
        If Not IsNothing(lvSettingsList.SelectedIndices) Then
            If lvSettingsList.SelectedIndices.Count <> 0 Then
                settingsIndex = lvSettingsList.SelectedIndices(0)
            Else
                settingsIndex = -1
            End If
        Else
            settingsIndex = -1
        End If

        ' Manage symetries
        Dim symMode As Integer = 0
        ' Builds a bit sum from the two symmetry buttons. Horizontal alone gives 1, vertical alone
        ' 2, both 3, and neither 0. The Select Case covers all four values.
        If ubbSymetryH.usrSelect Then symMode = symMode + 1
        If ubbSymetryV.usrSelect Then symMode = symMode + 2
        Select Case symMode
            Case 0 : applySymetries = symetries.symetryNone
            Case 1 : applySymetries = symetries.symetryHorizontal
            Case 2 : applySymetries = symetries.symetryVertical
            Case 3 : applySymetries = symetries.symetryBoth
        End Select

        ' Set rotation value
        rotation = CSng(eslFineRotation.value + eslRotation.value)

        ' Hide select symbol layers 
        If Not IsNothing(frmMask) Then
            ' Just before this, rotation is set to the sum of the coarse and fine sliders, e.g. 90
            ' + 5 gives 95 degrees. The mask overlay form is hidden only if it was created.
            frmMask.Hide()
        End If

        ' Hide the form
        Hide()

    End Sub

    ' Supression
    Private Sub btnSuppress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuppress.Click
        ' Deletion needs a selection and a Yes answer. The file is deleted first and the list row
        ' removed second, so if Kill raises an error the row stays.
        Dim settingTitle As String
        Dim settingIndex As Integer

        ' Get selected index and name
        settingIndex = -1
        If Not IsNothing(lvSettingsList.SelectedIndices) Then
            If lvSettingsList.SelectedIndices.Count <> 0 Then
                settingIndex = lvSettingsList.SelectedIndices(0)
            End If
        End If
        ' With no selected row, the click does nothing.
        If settingIndex > -1 Then
            settingTitle = lvSettingsList.Items(settingIndex).Text

            ' Confirm
            If MsgBox(apiMessages_1216 & settingTitle & apiMessages_162 & vbCrLf & apiMessages_1176, vbQuestion Or vbYesNo, apiMessages_1217) = vbYes Then

                ' Delete selected settings
                Kill(GetDataPath() & "\settings\" & lvSettingsList.Items(settingIndex).Text & ".set")
                lvSettingsList.Items.RemoveAt(settingIndex)
                MsgBox(apiMessages_1218 & settingTitle & apiMessages_1219, vbInformation, apiMessages_1217)
            End If
        End If
    End Sub

    ' Rename
    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim settingIndex As Integer

        ' Store old file name to make rename, and enable Textbox 
        settingIndex = -1
        If Not IsNothing(lvSettingsList.SelectedIndices) Then
            If lvSettingsList.SelectedIndices.Count <> 0 Then
                settingIndex = lvSettingsList.SelectedIndices(0)
            End If
        End If
        If settingIndex > -1 Then
            ' Keeps the bare preset name, without folder or ".set", for the Validated handler to
            ' build the old path. The rename itself happens only when the title box is validated.
            oldFile = lvSettingsList.Items(settingIndex).Text
            txtTitle.Enabled = True
        End If
    End Sub

    ' Rename the current settings
    Private Sub txtTitle_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.Validated

        ' Title modification in settings selection or management mode : Rename the settings 
        ' Only after btnRename_Click, which recorded the old name (a validation alone renames nothing)
        If (mode = 1 Or mode = 3) And oldFile <> "" Then
            ' A black title counts as valid. Any other color leads to the retry prompt instead of
            ' a rename. Renaming happens in the modes that list the presets, 1 and 3.
            If txtTitle.ForeColor = Color.Black Then
                Dim newFile As String

                txtTitle.Enabled = False
                ' The new name is trimmed before being used as the file name. The old path is
                ' rebuilt from oldFile with the same folder and extension.
                newFile = GetDataPath() & "\settings\" & Trim(txtTitle.Text) & ".set"
                Rename(GetDataPath() & "\settings\" & oldFile & ".set", newFile)
                ' Clearing oldFile stops later validations of the title box from trying to rename
                ' again.
                oldFile = ""

                ' Refresh the list
                SettingsListRead()
                Return
            Else
                ' Retry puts the focus back in the title box and leaves oldFile set, so the next
                ' validation tries again. Cancel disables the box and drops the pending rename.
                If MsgBox(apiMessages_1220, vbRetryCancel Or vbInformation, apiMessages_1221) = vbRetry Then
                    txtTitle.Select()
                Else
                    txtTitle.Enabled = False
                    oldFile = ""
                End If
            End If
        End If
    End Sub

#End Region
#Region "Private declarations"

    ''' <summary>
    ''' Not read or written anywhere in this form's shown code.
    ''' </summary>
    Private settingUp As Boolean = False

    ' Constants
    Private offsetY As Integer = 50
    Private offsetX As Integer = 10

    ' Sorting
    Private sortOrder(2) As Boolean

    ''' <summary>
    ''' Stays -1 until set elsewhere. Modes 1 and 3 allow renaming, and mode 3 also turns on the
    ''' output-folder checks, the neutral row 0 and layout refreshes.
    ''' </summary>
    Private mode As Integer = -1
    Private settings As ImgProcessParameters = Nothing
    ''' <summary>
    ''' Index of the preset chosen by Load or Process, or -1 when none was selected.
    ''' </summary>
    Private settingsIndex As Integer = -1

    ' Help file of this form
    Private Const helpContextID As String = "0057.pdf"

    ''' <summary>
    ''' Ok when Load or Process closed the form, Cancel when the user closed it.
    ''' </summary>
    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    ''' <summary>
    ''' What Load or Process asks besides the settings: the symmetries and the rotation in degrees.
    ''' </summary>
    Public applySymetries As symetries = symetries.symetryNone
    Public rotation As Single = 0
    ''' <summary>
    ''' Files to process (mode 3): an output folder that holds one of them is refused.
    ''' </summary>
    Public fileList As New List(Of String)

    ' Settings shown by SetSettings, as Save writes them
    Private serializedSettings As String = ""
    ' Name of the settings before a rename
    Private oldFile As String = ""
    ' Overlay that keeps the review tab from being edited
    Private frmMask As frmSprite

#End Region

#Region "Methods"

    ' Initialize the form
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Labels are also reapplied each time the form becomes visible, through the VisibleChanged
        ' handler.
        SetLanguage()
    End Sub

    ' Language
    Private Sub SetLanguage()
        tabEssential.Text = apiMessages_1000
        lblTransparency.Text = apiMessages_985
        lblDark.Text = apiMessages_991
        lblGrain.Text = apiMessages_992
        lblContrastNeutral.Text = apiMessages_993
        lblLightNeutral.Text = apiMessages_993
        lblFilterNeutral.Text = apiMessages_993

        ' The right edge is read once, before any of the three labels gets new text, and passed to
        ' LeftAlignLabel for each. All three therefore use the same reference edge whatever the
        ' length of their translations.
        Dim textAlignRight As Integer = lblContrast.Right
        lblContrast.Text = apiMessages_673
        lblLight.Text = apiMessages_995
        lblFilterSharpness.Text = apiMessages_999
        LeftAlignLabel(lblContrast, textAlignRight)
        LeftAlignLabel(lblLight, textAlignRight)
        LeftAlignLabel(lblFilterSharpness, textAlignRight)

        ' Contrast steps shape
        cmbStepsShape.Items(0) = apiMessages_676
        cmbStepsShape.Items(1) = apiMessages_677
        cmbStepsShape.Items(2) = apiMessages_678

        ' Contrast single law
        cmbCtrSingleLaw.Items(0) = apiMessages_679
        cmbCtrSingleLaw.Items(1) = apiMessages_680
        cmbCtrSingleLaw.Items(2) = apiMessages_681
        cmbCtrSingleLaw.Items(3) = apiMessages_682
        cmbCtrSingleLaw.Items(4) = apiMessages_683

        ' Colors by shades
        cmbShadesValue.Items(0) = apiMessages_695
        cmbShadesValue.Items(1) = apiMessages_696
        cmbShadesValue.Items(2) = apiMessages_697
        cmbShadesValue.Items(3) = apiMessages_698
        cmbShadesValue.Items(4) = apiMessages_699
        cmbShadesValue.Items(5) = apiMessages_700

        ' Filter choices
        cmbFilterChoice.Items(0) = apiMessages_722
        cmbFilterChoice.Items(1) = apiMessages_723
        cmbFilterChoice.Items(2) = apiMessages_724
        cmbFilterChoice.Items(3) = apiMessages_725
        cmbFilterChoice.Items(4) = apiMessages_726
        cmbFilterChoice.Items(5) = apiMessages_727
        cmbFilterChoice.Items(6) = apiMessages_728

        grpOutputOptions.Text = apiMessages_1611
        grpDescription.Text = apiMessages_155
        Label2.Text = apiMessages_155
        Label1.Text = apiMessages_52
        btnOk.Text = apiMessages_315

        ' Page 1
        tabPageContrast.Text = apiMessages_673
        chkAdvancedContrast.Text = apiMessages_674
        ExtSlBandWidth.pText = apiMessages_675
        extSlContrastSimple.pText = apiMessages_673
        rdContrastBySteps.Text = apiMessages_684
        rdContrastSimple.Text = apiMessages_685

        ' Page 2
        TabPageFilters.Text = apiMessages_686
        rdShadeEnlightByGrey.Text = apiMessages_687
        rdShadeEnlightByColor.Text = apiMessages_688
        rdTransitionStrict.Text = apiMessages_689
        rdTransitionSmooth.Text = apiMessages_690
        btnShadeEnlightColorPeek.Text = apiMessages_458
        lblShadeEnlightEnlightColor.Text = apiMessages_691
        lblShadeEnlightSelectedColor.Text = apiMessages_692
        chkShadeEnlight.Text = apiMessages_693
        chkChromaScaleSymetrize.Text = apiMessages_694
        chkInvert.Text = apiMessages_516
        chkGradesValues.Text = apiMessages_701
        extSlShadeEnlightLuminosity.pText = apiMessages_702
        extSlShadeSelectivity.pText = apiMessages_703
        extSlScalePeriod.pText = apiMessages_704
        extSlSaturation.pText = apiMessages_705
        extSlLuminosity.pText = apiMessages_702

        tabFilters.Text = apiMessages_716
        eslEffectRatio.pText = apiMessages_717
        extSlFilterPasses.pText = apiMessages_718
        eSlFilterSelectivity.pText = apiMessages_703
        eSlFilterRadius.pText = apiMessages_719
        chkFilterAdvanced.Text = apiMessages_720
        chkFilterApply.Text = apiMessages_721

        'Page 3
        tabInk.Text = apiMessages_729
        tabInk.ToolTipText = apiMessages_730
        btnInkAdvancedSettings.Text = apiMessages_720
        btnShowInkProgress.Text = apiMessages_731
        Label5.Text = apiMessages_732
        btnInkUnify_Ext.Text = apiMessages_733
        btnInkShade_Ext.Text = apiMessages_734
        btnInkPeek_Ext.Text = apiMessages_735
        eslInkPlain_Ext.pText = apiMessages_736
        eslInkEdge_Ext.pText = apiMessages_737
        eslInkBorder_Ext.pText = apiMessages_738
        eslPaperRatio.pText = apiMessages_739
        rdInkFull.Text = apiMessages_740
        rdInkSimple.Text = apiMessages_741
        btnInkUnify.Text = apiMessages_733
        btnInkShade.Text = apiMessages_734
        btnInkPlainColorModify.Text = apiMessages_742
        btnInkBorderColorModify.Text = apiMessages_742
        Label9.Text = apiMessages_743
        Label8.Text = apiMessages_744
        btnPaperColor.Text = apiMessages_742
        Label6.Text = apiMessages_745
        btnInkEdgeColorModify.Text = apiMessages_742
        Label7.Text = apiMessages_746
        btnInkSettings.Text = apiMessages_747
        btnInkPeek.Text = apiMessages_458
        extSlInkPath.pText = apiMessages_736
        extSlPaperMix.pText = apiMessages_748
        extSlInkMix.pText = apiMessages_736

        ' Page 4
        tabContrastByZones.Text = apiMessages_749
        extSlAutoLum.pText = apiMessages_750
        extSlAutoCtr.pText = apiMessages_750
        chkAutoCtrByZone.Text = apiMessages_751
        chkAutoLumByZone.Text = apiMessages_752
        chkContrastByZones.Text = apiMessages_753

        btnCancel.Text = apiMessages_80

        ' List columns
        ColumnHeader1.Text = apiMessages_52
        ColumnHeader2.Text = apiMessages_155
        ColumnHeader3.Text = apiMessages_1055
        btnLoad.Text = apiMessages_1208
        btnSuppress.Text = apiMessages_156
        btnRename.Text = apiMessages_1209

        'Geometry
        eslFineRotation.pText = apiMessages_763
        eslRotation.pText = apiMessages_764
        ubbRotate180.toolTip = apiMessages_105
        ubbRotateLeft.toolTip = apiMessages_106
        ubbRotateRight.toolTip = apiMessages_108
        ubbSymetryH.toolTip = apiMessages_109
        ubbSymetryV.toolTip = apiMessages_110

        btnProcess.Text = apiMessages_1606
        rdProcessedImagesMoved.Text = apiMessages_111
        rdOriginalImagesMoved.Text = apiMessages_112

        tabGeometry.Text = apiMessages_754

        ' Form title
        Me.Text = apiMessages_629

    End Sub

    ' Path modification : check the output directory
    Private Sub txtPathOutput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPathOutput.TextChanged
        Dim path As String
        Dim foundPathName As Boolean
        Dim trialFileName As String
        Dim trialFile As IO.FileInfo
        Dim pathOK As Boolean

        ' An empty path or a folder that does not exist counts as unusable and disables Load and
        ' Process.
        If Len(txtPathOutput.Text) <> 0 Then

            ' Ouput directory
            If (New System.IO.DirectoryInfo(txtPathOutput.Text)).Exists Then

                ' Check path
                path = txtPathOutput.Text
                ' A trailing backslash is removed because FileInfo.DirectoryName has none. For
                ' example, "C:\Out\" becomes "C:\Out", which matches the folder of "C:\Out\a.jpg".
                If Mid$(path, Len(path), 1) = "\" Then path = Mid$(path, 1, Len(path) - 1)

                ' Try to find a file of the list in this directory
                foundPathName = False
                ' A folder is refused as soon as any file to process lives directly in it.
                ' Subfolders do not match, because only DirectoryName is compared.
                For Each trialFileName In fileList
                    trialFile = New System.IO.FileInfo(trialFileName)
                    If trialFile.DirectoryName = path Then
                        foundPathName = True
                        Exit For
                    End If
                Next trialFileName

                ' If a path is found, return a message
                If foundPathName Then
                    lblDirectoryStatus.Text = apiMessages_102
                    pathOK = False

                    ' If the path is not found, the directory can be used
                Else
                    lblDirectoryStatus.Text = apiMessages_103
                    pathOK = True
                End If
            Else
                lblDirectoryStatus.Text = apiMessages_104
                pathOK = False
            End If
        Else
            lblDirectoryStatus.Text = apiMessages_104
            pathOK = False
        End If

        ' Update buttons
        If pathOK Then
            If Not IsNothing(lvSettingsList.SelectedIndices) Then
                If lvSettingsList.SelectedIndices.Count <> 0 Then
                    btnLoad.Enabled = True
                    btnProcess.Enabled = True
                Else
                    btnLoad.Enabled = False
                    btnProcess.Enabled = False
                End If
            Else
                btnLoad.Enabled = False
                btnProcess.Enabled = False
            End If

        Else
            btnLoad.Enabled = False
            btnProcess.Enabled = False
        End If
    End Sub

    ' Choose output path
    Private Sub btnChoosePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChoosePath.Click

        ' The dialog's result is not checked. A non-empty SelectedPath is copied into the text
        ' box, and that raises TextChanged, which revalidates the folder.
        fldOuputChoose.ShowDialog()
        If Len(fldOuputChoose.SelectedPath) <> 0 Then txtPathOutput.Text = fldOuputChoose.SelectedPath
    End Sub

    ' Refresh the layout in process mode
    Private Sub tabSettingsReview_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSettingsReview.SelectedIndexChanged
        ' In mode 3 a tab change reruns the Resize handler to lay out the visible page again.
        If mode = 3 Then frmSettingsManager_Resize(sender, e)
    End Sub

    ' Sorting of the settings list
    Public Class gridComparer
        Implements IComparer
        ''' <summary>
        ''' colNumber is the list column to sort on. Column 2 is compared as a date and time; other
        ''' columns are compared as upper-cased text. sortOrder True gives ascending order.
        ''' </summary>
        Private colNumber As Integer
        Private sortOrder As Boolean

        Public Sub New(ByVal colId As Integer, ByVal sOrder As Boolean)
            colNumber = colId
            sortOrder = sOrder
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim sortResult As Integer
            Dim dateX As Date
            Dim dateY As Date
            Dim timeX As Date
            Dim timeY As Date

            Try

                ' Get d/m/y (Date) h::m:s (time) for date comparison
                If colNumber = 2 Then
                    ' DateValue keeps only the date part of column 2. Ties are broken by the time
                    ' taken from character 11 onward, which assumes a 10-character date such as
                    ' dd/mm/yyyy followed by the time.
                    dateX = CDate(DateValue(CType(x, ListViewItem).SubItems(colNumber).Text))
                    dateY = CDate(DateValue(CType(y, ListViewItem).SubItems(colNumber).Text))
                    sortResult = DateTime.Compare(dateX, dateY)
                    If sortOrder Then
                        If sortResult <> 0 Then Return sortResult
                        timeX = CDate(TimeValue(Mid$(CType(x, ListViewItem).SubItems(colNumber).Text, 11)))
                        timeY = CDate(TimeValue(Mid$(CType(y, ListViewItem).SubItems(colNumber).Text, 11)))
                        Return DateTime.Compare(timeX, timeY)
                    Else
                        ' Descending order negates both the date result and the time result, so
                        ' newer entries come first.
                        If sortResult <> 0 Then Return -sortResult
                        timeX = CDate(TimeValue(Mid$(CType(x, ListViewItem).SubItems(colNumber).Text, 11)))
                        timeY = CDate(TimeValue(Mid$(CType(y, ListViewItem).SubItems(colNumber).Text, 11)))
                        Return -DateTime.Compare(timeX, timeY)
                    End If

                    ' If string comparison
                Else
                    If sortOrder Then
                        ' Upper-casing both texts makes the order case-insensitive. Descending
                        ' order simply swaps x and y.
                        Return [String].Compare(CType(x, ListViewItem).SubItems(colNumber).Text.ToUpper, CType(y, ListViewItem).SubItems(colNumber).Text.ToUpper)
                    Else
                        Return [String].Compare(CType(y, ListViewItem).SubItems(colNumber).Text.ToUpper, CType(x, ListViewItem).SubItems(colNumber).Text.ToUpper)
                    End If

                End If
            Catch
                ' Any cast or parse failure makes the two rows compare as equal instead of raising
                ' an error during the sort.
                Return 0
            End Try

        End Function
    End Class

    Private Sub ubbRotateRight_usrClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ubbRotateRight.usrClick
        ' The three rotation buttons act as a group where at most one is lit. Selecting Right
        ' lights it alone and sets coarse -90, fine 0; unselecting it resets both sliders to 0.
        If ubbRotateRight.usrSelect Then
            ubbRotate180.usrSelect = False
            ubbRotateLeft.usrSelect = False
            eslRotation.value = -90
            eslFineRotation.value = 0
        Else
            eslRotation.value = 0
            eslFineRotation.value = 0
        End If
    End Sub

    Private Sub ubbRotate180_usrClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ubbRotate180.usrClick
        ' Same pattern as Right, with a coarse value of 180.
        If ubbRotate180.usrSelect Then
            ubbRotateRight.usrSelect = False
            ubbRotateLeft.usrSelect = False
            eslRotation.value = 180
            eslFineRotation.value = 0
        Else
            eslRotation.value = 0
            eslFineRotation.value = 0
        End If
    End Sub

    Private Sub ubbRotateLeft_usrClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ubbRotateLeft.usrClick
        ' Same pattern as Right, with a coarse value of +90.
        If ubbRotateLeft.usrSelect Then
            ubbRotate180.usrSelect = False
            ubbRotateRight.usrSelect = False
            eslRotation.value = 90
            eslFineRotation.value = 0
        Else
            eslRotation.value = 0
            eslFineRotation.value = 0
        End If
    End Sub

    ' Rotation value modification 
    Private Sub eslRotation_ValueChosen(sender As Object, e As EventArgs) Handles eslRotation.ValueChosen
        ' Lights the button that matches the combined angle. For example, coarse 90 plus fine 0
        ' lights Left, while 90 plus 5 gives 95 and clears all three. Both 180 and -180 light the
        ' 180 button.
        Select Case eslFineRotation.value + eslRotation.value
            Case -90
                ubbRotateRight.usrSelect = True
                ubbRotate180.usrSelect = False
                ubbRotateLeft.usrSelect = False
            Case 90
                ubbRotateRight.usrSelect = False
                ubbRotate180.usrSelect = False
                ubbRotateLeft.usrSelect = True
            Case 180, -180
                ubbRotateRight.usrSelect = False
                ubbRotate180.usrSelect = True
                ubbRotateLeft.usrSelect = False
            Case Else
                ubbRotateRight.usrSelect = False
                ubbRotate180.usrSelect = False
                ubbRotateLeft.usrSelect = False
        End Select
    End Sub

    Private Sub eslFineRotation_ValueChosen(sender As Object, e As EventArgs) Handles eslFineRotation.ValueChosen
        ' The fine slider changes the same sum, so it reuses the coarse handler's button
        ' synchronisation.
        eslRotation_ValueChosen(sender, e)
    End Sub
    Public Sub SkinSet(ByVal IconSet As Integer)
        ' selectColor is never assigned, so all five buttons get the default Color value.
        Dim selectColor As Color
        ubbRotate180.selectColor = selectColor
        ubbRotateLeft.selectColor = selectColor
        ubbRotateRight.selectColor = selectColor
        ubbSymetryH.selectColor = selectColor
        ubbSymetryV.selectColor = selectColor

        ' Icon set 0 scales toolbar images to 32 pixels; any other value scales them to 48.
        If IconSet = 0 Then tStripMain.ImageScalingSize = New System.Drawing.Size(32, 32) Else tStripMain.ImageScalingSize = New System.Drawing.Size(48, 48)
    End Sub

    Private Sub frmSettingsManager_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Each time the form is shown, labels are translated again and form settings loaded.
        ' Hiding it, including through Load and Process, saves them.
        If Me.Visible Then
            SetLanguage()
            FormLoadSettings(Me)

        Else
            FormSaveSettings(Me, False)
        End If
    End Sub

    Private Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click
        ' Process reuses Load entirely, so it sets answer to Ok, records the same fields and hides
        ' the form.
        btnLoad_Click(sender, e)
    End Sub

#End Region
#End Region

End Class
