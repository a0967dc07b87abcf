' Declares the state of the application's main window, a Form. It holds 27 help file names,
' working state for image geometry, markers, ink analysis, printing and external editors, and the
' designer controls: menus, tool strips, sliders, dialogs and background workers. The class is
' Partial, so these declarations merge at compile time with every other Partial frmMain
' declaration into one type. Apart from the constants, only imgListFakeColors is given a value
' where it is declared, so every other reference field starts as Nothing and every numeric or
' Boolean field starts at 0 or False. Option Strict On makes narrowing conversions such as String
' to Integer explicit and rejects late-bound calls on Object.
Option Strict On

Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' The 27 help names run consecutively: helpContextID1 is "0020.pdf" and helpContextID27 is
    ''' "0046.pdf", so each file number is the constant's index plus 19. Being Const, each string is
    ''' copied into every place that uses it at compile time, so renaming a file means editing it
    ''' here and rebuilding.
    ''' </summary>
    Private Const helpContextID1 As String = "0020.pdf"
    Private Const helpContextID2 As String = "0021.pdf"
    Private Const helpContextID3 As String = "0022.pdf"
    Private Const helpContextID4 As String = "0023.pdf"
    Private Const helpContextID5 As String = "0024.pdf"
    Private Const helpContextID6 As String = "0025.pdf"
    Private Const helpContextID7 As String = "0026.pdf"
    Private Const helpContextID8 As String = "0027.pdf"
    Private Const helpContextID9 As String = "0028.pdf"
    Private Const helpContextID10 As String = "0029.pdf"
    Private Const helpContextID11 As String = "0030.pdf"
    Private Const helpContextID12 As String = "0031.pdf"
    Private Const helpContextID13 As String = "0032.pdf"
    Private Const helpContextID14 As String = "0033.pdf"
    Private Const helpContextID15 As String = "0034.pdf"
    Private Const helpContextID16 As String = "0035.pdf"
    Private Const helpContextID17 As String = "0036.pdf"
    Private Const helpContextID18 As String = "0037.pdf"
    Private Const helpContextID19 As String = "0038.pdf"
    Private Const helpContextID20 As String = "0039.pdf"
    Private Const helpContextID21 As String = "0040.pdf"
    Private Const helpContextID22 As String = "0041.pdf"
    Private Const helpContextID23 As String = "0042.pdf"
    Private Const helpContextID24 As String = "0043.pdf"
    Private Const helpContextID25 As String = "0044.pdf"
    Private Const helpContextID26 As String = "0045.pdf"
    Private Const helpContextID27 As String = "0046.pdf"

    Private thisTrackBar As trbList
    Private gSelector As graphicSelector

    ''' <summary>
    ''' These three sprites are declared WithEvents, so methods with Handles clauses for them attach
    ''' to whichever frmSprite instance is currently assigned. Assigning a new instance moves those
    ''' handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents movingMarker As frmSprite
    Private WithEvents enlightMarker As frmSprite
    Private WithEvents interactiveLabel As frmSprite

    Private trapezeMain As quadrilateralSelection
    Private trapezeProcess As geometryProcessParameters

    ''' <summary>
    ''' A Bitmap holds unmanaged GDI+ memory. When another Bitmap is assigned to this field, the
    ''' previous one is freed only by calling Dispose on it or by later finalisation. The same holds
    ''' for refRotate and thumbNailBitmap.
    ''' </summary>
    Private bmpPreview As Bitmap

    Private refRotate As Bitmap

    Private bufferNumber As Integer

    ''' <summary>
    ''' Declared without bounds, both marker arrays are Nothing until they are first sized or
    ''' assigned, and UBound or For Each on them throws until then. Once an array is sized, UBound
    ''' is one less than its element count, for example 4 for five markers.
    ''' </summary>
    Private translatedMarkers() As markerItem
    Private refMarkers() As markerItem

    Private markersBackedUp As Boolean
    ''' <summary>
    ''' These eight ToolTip fields are left as Nothing here. A ToolTip shows text only for controls
    ''' passed to its SetToolTip, and its Popup or Draw events reach Handles clauses only after an
    ''' instance is assigned.
    ''' </summary>
    Private WithEvents tlpGeometryQuadrilateral As ToolTip
    Private WithEvents tlpGeometryCancel As ToolTip
    Private WithEvents tlpGeometryHSymetry As ToolTip
    Private WithEvents tlpGeometryVSymetry As ToolTip
    Private WithEvents tlpGeometryRotateLeft As ToolTip
    Private WithEvents tlpGeometryRotateRight As ToolTip
    Private WithEvents tlpGeometrySave As ToolTip
    Private WithEvents tlpGeometrySaveAs As ToolTip

    ''' <summary>
    ''' At class level Dim declares a Private field, so this and the later Dim fields have the same
    ''' access as the Private fields above. logMailStatus starts at 0.
    ''' </summary>
    Dim logMailContainer As mailContainer
    Dim logMailStatus As Integer

    Dim mainInteractivity As interactivitySettingsItem

    ''' <summary>
    ''' Being Public, this flag and the other Public fields below can be read and set by any code
    ''' that holds a reference to the form, so their values can change outside this class.
    ''' </summary>
    Public numberingLines As Boolean

    ''' <summary>
    ''' Process raises Exited only when its EnableRaisingEvents is True, and then on a thread-pool
    ''' thread unless SynchronizingObject is set. A handler for either field that touches controls
    ''' therefore has to marshal back to the UI thread.
    ''' </summary>
    Private WithEvents externalTextEditorProcess As Process
    Private WithEvents externalImageEditorProcess As Process
    ''' <summary>
    ''' As fields, these keep their values between successive PrintPage events. A PrintDocument
    ''' raises one PrintPage per page and prints another page while the handler leaves HasMorePages
    ''' True.
    ''' </summary>
    Dim morePage As Integer
    Dim whatToPrint As Integer
    Dim printFlags As Integer
    Dim rtfPageWidth As Integer
    Dim rtfPrinterBuffer As RichTextBoxExtended

    ''' <summary>
    ''' Despite its name, this is an Integer and not a timer component, so it raises no Tick and
    ''' changes only when code assigns it.
    ''' </summary>
    Dim refreshMarkersTimer As Integer

    Public maxPreHisto As Integer
    Public maxPostHisto As Integer

    Dim dRect As mediaView.RectPoint
    Dim x1 As Integer
    Dim x2 As Integer
    Dim y1 As Integer
    Dim y2 As Integer

    Dim w As Integer
    Dim h As Integer

    ''' <summary>
    ''' Single holds about seven significant digits, so a ratio multiplied back by a pixel size can
    ''' round. Under Option Strict, turning that product into an Integer needs CInt, which rounds
    ''' halves to even: CInt(2.5) is 2 and CInt(3.5) is 4.
    ''' </summary>
    Dim hPosRatio As Single
    Dim vPosRatio As Single

    Dim hMargin As Integer
    Dim vMargin As Integer

    Dim thumbNailBitmap As Bitmap
    ''' <summary>
    ''' This Public index starts at 0, the same value as the first slot of a zero-based array.
    ''' </summary>
    Public ctrSelectedVertex As Integer
    Dim ctrX As Integer
    Dim ctrY As Integer
    Dim nodeToBeDeleted As Integer
    ''' <summary>
    ''' This is the only field initialised in its declaration. FakeColorsBuild runs during
    ''' construction, before the constructor code that follows MyBase.New, and at that moment every
    ''' control field of this form is still Nothing.
    ''' </summary>
    Public imgListFakeColors As ImageList = FakeColorsBuild()

    Dim mediaDir As String
    Dim mediaList() As mediaItem 'Archive des docs si plusieurs docs ouverts

    Public doNotProcess As Boolean

    Dim mustUpdate As Boolean

    ''' <summary>
    ''' A Byte array declared without bounds is Nothing rather than empty, so reading Length before
    ''' it is assigned throws and an Is Nothing test has to come first.
    ''' </summary>
    Dim clonedCache() As Byte

    'Pour l'optimisation de l'encre
    ''' <summary>
    ''' This array is also Nothing until it is first filled, so the same check as for mediaList
    ''' applies before reading its bounds.
    ''' </summary>
    Dim scriptedLines() As oneScriptedLineItem ' ATTENTION : Les numéros de lignes commencent à 0

    'Ces deux tableaux sont constitués à partir d'une passe à froid du module de mesures selon les binarisations du mode "A l'excès"
    'Le subSlices correspond au couper/vide aux limites de sous ligne, l'allSlices lui ne sépare pas les sous lignes dans chacune des lignes.
    Dim subSlices()() As scriptedLineGeometryItem 'Pour l'affinage de l'encre (peeking local) ATTENTION : La ligne 1 commence à 0
    ''' <summary>
    ''' In a jagged array, the outer array and each inner row start as Nothing. Each row can
    ''' therefore hold a different number of geometry items, and each needs its own bounds check
    ''' before use.
    ''' </summary>
    Dim allSlices()() As scriptedLineGeometryItem

    Private topMostHandle As TopMostClass

    Private bgwPageWidth As Integer
    Private localWidth As Integer

    Private thisEditor As RichTextBox
    Private thisPanel As Panel
    Private vRullerMode As Integer
    Private rullerMustUpdate As Boolean

#End Region

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from anywhere in this assembly. WithEvents turns each
    ''' field into a property, so assigning another instance detaches Handles-clause handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents mnuTranscriptionJustifyLeft As ToolStripMenuItem
    Friend WithEvents mnuTranscriptionJustifyCenter As ToolStripMenuItem
    Friend WithEvents mnuTranscriptionJustifyRight As ToolStripMenuItem
    Friend WithEvents lblMediaName As Label
    Friend WithEvents lblTextName As Label
    Friend WithEvents mnuAboutOptions As ToolStripMenuItem
    Friend WithEvents mnuAbout As ToolStripMenuItem
    Friend WithEvents pnlVRuller As Panel
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is assigned to some control's ContextMenuStrip
    ''' property or opened with Show.
    ''' </summary>
    Friend WithEvents mnuVruller As ContextMenuStrip
    ''' <summary>
    ''' ToolStripMenuItem has no built-in mutual exclusion between siblings. Checking one of these
    ''' ruler items leaves the others' Checked state unchanged unless code clears it.
    ''' </summary>
    Friend WithEvents mnuVrullerEveryLine As ToolStripMenuItem
    Friend WithEvents mnuVruller5linesComplete As ToolStripMenuItem
    Friend WithEvents mnuVruller5linesPartial As ToolStripMenuItem
    Friend WithEvents mnuVruller10Lines As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents mnuVrullerShowTicks As ToolStripMenuItem
    Friend WithEvents lblFontShow As Label
    Friend WithEvents btnNumberMedia_All As ToolStripButton
    Friend WithEvents lblFontSize As Label
    Friend WithEvents btnAutoExposure As Button
    Friend WithEvents tabInk As TabPage
    Friend WithEvents btnAutoExposure_All As ToolStripButton
    Friend WithEvents extSlInkMix As extSlider
    Friend WithEvents btnPaperColor As Button
    Friend WithEvents lblPaperColor As Label
    Friend WithEvents lblTitlePaperColor As Label
    Friend WithEvents btnInkEdgeColorModify As Button
    Friend WithEvents lblInkEdge As Label
    Friend WithEvents lblTitleInkBoundary As Label
    Friend WithEvents extSlPaperMix As extSlider
    ''' <summary>
    ''' DoWork of a BackgroundWorker runs on a thread-pool thread and must not touch controls, while
    ''' ProgressChanged and RunWorkerCompleted return to the thread that started it. ReportProgress
    ''' throws InvalidOperationException unless WorkerReportsProgress is True, and CancelAsync
    ''' throws unless WorkerSupportsCancellation is True.
    ''' </summary>
    Friend WithEvents bgwInkLocator As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnMainSplitHorizontal_All As ToolStripButton
    Friend WithEvents btnMainSplitVertical_All As ToolStripButton
    Friend WithEvents btnSettingsDefault_All As ToolStripButton
    Friend WithEvents pnlInkIsBusy As Panel
    Friend WithEvents lblInkLocationProgress As Label
    ''' <summary>
    ''' Setting Value outside Minimum to Maximum, which default to 0 and 100, throws
    ''' ArgumentOutOfRangeException. For example, 101 fails unless Maximum is raised first.
    ''' </summary>
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lstInkProgress As ListBox
    Friend WithEvents btnShowInkProgress As Button
    Friend WithEvents btnInkAdvancedSettings As Button
    Friend WithEvents btnInkSettings As Button
    Friend WithEvents tabContrastByZones As TabPage
    Friend WithEvents UsrContrastZones1 As usrContrastZones
    ''' <summary>
    ''' CheckedChanged fires whether Checked changes by a click or by code. Setting these boxes from
    ''' stored values therefore runs their handlers too.
    ''' </summary>
    Friend WithEvents chkContrastByZones As CheckBox
    Friend WithEvents chkAutoCtrByZone As CheckBox
    Friend WithEvents chkAutoLumByZone As CheckBox
    Friend WithEvents extSlAutoLum As extSlider
    Friend WithEvents extSlAutoCtr As extSlider
    Friend WithEvents btnInkPlainColorModify As Button
    Friend WithEvents btnInkBorderColorModify As Button
    Friend WithEvents lblTitleInnerInk As Label
    Friend WithEvents lblTitleBoundaryInk As Label
    Friend WithEvents lblInkPlain As Label
    Friend WithEvents lblInkBorder As Label
    Friend WithEvents btnInkUnify As Button
    Friend WithEvents btnInkShade As Button
    Friend WithEvents extSlFilterPasses As extSlider
    Friend WithEvents tStripTranscript_File As ToolStrip
    Friend WithEvents btnTextNew_File As ToolStripButton
    Friend WithEvents btnTextSave_File As ToolStripButton
    Friend WithEvents btnTextSaveAs_File As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnRtfExternalEditor_File As ToolStripButton
    Friend WithEvents btnImageExternalEditor_All As ToolStripButton
    ''' <summary>
    ''' PageSetupDialog.ShowDialog throws ArgumentException when its Document, PageSettings and
    ''' PrinterSettings are all Nothing, so one of them has to be set before the dialog opens.
    ''' </summary>
    Friend WithEvents dlgPageSetup As PageSetupDialog
    Friend WithEvents prnMainPrintDocument As Printing.PrintDocument
    ''' <summary>
    ''' On a ToolStripSplitButton, pressing the button half raises ButtonClick, while choosing an
    ''' entry raises that menu item's Click. The button half and its menu items therefore need
    ''' separate handlers.
    ''' </summary>
    Friend WithEvents btnPrintDialog_File As ToolStripSplitButton
    Friend WithEvents mnuTranscriptPageSetup_File As ToolStripMenuItem
    Friend WithEvents mnuTranscriptPrintPreview_File As ToolStripMenuItem
    Friend WithEvents dlgPrint As PrintDialog
    Friend WithEvents mnuTranscriptPrint_File As ToolStripMenuItem
    Friend WithEvents tlpAutoExposure As ToolTip
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents mnuTextSearch As ToolStripMenuItem
    Friend WithEvents mnuMarkers As ContextMenuStrip
    Friend WithEvents mnuMarkerFormat As ToolStripMenuItem
    Friend WithEvents mnuMarkerText As ToolStripMenuItem
    Friend WithEvents mnuMarkerSeparator2 As ToolStripSeparator
    Friend WithEvents mnuMarkerDelete As ToolStripMenuItem
    Friend WithEvents mnuMarkerAdd As ToolStripMenuItem
    Friend WithEvents mnuMarkerSeparator As ToolStripSeparator
    Friend WithEvents mnuHideMarkers As ToolStripMenuItem
    Friend WithEvents mnuShowMarkers As ToolStripMenuItem
    Friend WithEvents chkAdvancedContrast As CheckBox
    Friend WithEvents chkChromaScaleSymetrize As CheckBox
    Friend WithEvents extSlInkPath As extSlider
    Friend WithEvents chkTextAutoAdjust As CheckBox
    Friend WithEvents btnSkinChoose_All As ToolStripButton
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents tabTextButtons As TabControl
    Friend WithEvents tabTextFile As TabPage
    Friend WithEvents btnSave_mediaFiles As ToolStripButton
    Friend WithEvents btnSaveAs_mediaFiles As ToolStripButton
    Friend WithEvents btnFileRestore_mediaFiles As ToolStripButton
    Friend WithEvents sepProgress_mediaFiles As ToolStripSeparator
    ''' <summary>
    ''' The progress bars with the suffixes _mediaFiles, _MarkersShow and _MarkersModify are
    ''' separate items. A value shown on one appears on the others only if code sets each of them.
    ''' </summary>
    Friend WithEvents mainProgressBar_mediaFiles As ToolStripProgressBar
    Friend WithEvents btnHideLinks_All As ToolStripButton
    Friend WithEvents btnHideLinks_Links As ToolStripButton
    Friend WithEvents btnMarkers_All As ToolStripButton
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents mnuShowToolBox As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents mnuMarkersFormat As ToolStripMenuItem
    Friend WithEvents mnuTextShowVRuller As ToolStripMenuItem
    Friend WithEvents mnuSepLinks As ToolStripSeparator
    Friend WithEvents mnuTranscriptionPrint As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As ToolStripSeparator
    Friend WithEvents mnuImageExternalEditor As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As ToolStripSeparator
    Friend WithEvents mnuTranscriptionExternalEditor As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As ToolStripSeparator
    Friend WithEvents mnuMediaPrint As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As ToolStripSeparator
    Friend WithEvents mnuMediaList As ToolStripMenuItem
    Friend WithEvents btnShowMarkers_All As ToolStripSplitButton
    Friend WithEvents mnuShowLineMarkers_All As ToolStripMenuItem
    Friend WithEvents mnuShowGenericMarkers_All As ToolStripMenuItem
    Friend WithEvents tabMarkers As TabPage
    Friend WithEvents tStripMarkersShow As ToolStrip
    Friend WithEvents mainProgressBar_MarkersShow As ToolStripProgressBar
    Friend WithEvents btnMarkers_MarkersShow As ToolStripButton
    Friend WithEvents btnShowMarkers_MarkersShow As ToolStripSplitButton
    Friend WithEvents mnuShowLineMarkers_MarkersShow As ToolStripMenuItem
    Friend WithEvents mnuShowGenericMarkers_MarkersShow As ToolStripMenuItem
    Friend WithEvents btnPreviousMarker_MarkersShow As ToolStripButton
    Friend WithEvents btnNextMarker_MarkersShow As ToolStripButton
    Friend WithEvents txtMarker_MarkersShow As ToolStripTextBox
    Friend WithEvents lblMarkerStatus_MarkersShow As ToolStripLabel
    Friend WithEvents btnNextMenu_MarkersShow As ToolStripButton
    Friend WithEvents tStripMarkersModify As ToolStrip
    Friend WithEvents btnNextMenu_MarkersModify As ToolStripButton
    Friend WithEvents mainProgressBar_MarkersModify As ToolStripProgressBar
    Friend WithEvents btnMarkerAdd_MarkersModify As ToolStripButton
    Friend WithEvents btnMarkerDelete_MarkersModify As ToolStripButton
    ''' <summary>
    ''' Text is a String, so Option Strict requires an explicit conversion to get a line number.
    ''' Integer.TryParse returns False for "" or "12a" and leaves its result at 0, while "12" yields
    ''' 12.
    ''' </summary>
    Friend WithEvents txtMarkerLineNumber_MarkersModify As ToolStripTextBox
    Friend WithEvents btnAddNextMarker_MarkersModify As ToolStripButton
    Friend WithEvents mnuInteractivitySettings_MarkersShow As ToolStripMenuItem
    ''' <summary>
    ''' Each command that appears under several suffixes, such as _All, _mediaList and _mediaFiles,
    ''' is a separate instance. Setting Enabled, Checked or Visible on one leaves its counterparts
    ''' unchanged.
    ''' </summary>
    Friend WithEvents btnAddMedia_All As ToolStripSplitButton
    Friend WithEvents btnAddMedia_mediaList As ToolStripSplitButton
    Friend WithEvents btnAddMedia_mediaFiles As ToolStripSplitButton
    Friend WithEvents btnTextLoad_All As ToolStripSplitButton
    Friend WithEvents btnTextLoad_File As ToolStripSplitButton
    Friend WithEvents btnSortMedia_All As ToolStripSplitButton
    Friend WithEvents mnuMediaSortByName_All As ToolStripMenuItem
    Friend WithEvents mnuMediaSortByType_All As ToolStripMenuItem
    Friend WithEvents mnuMediaSortByDate_All As ToolStripMenuItem
    Friend WithEvents mnuMediaSortBySize_All As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuMediaList_All As ToolStripMenuItem
    Friend WithEvents btnSortMedia_Disposition As ToolStripSplitButton
    Friend WithEvents mnuMediaSortByName_Disposition As ToolStripMenuItem
    Friend WithEvents mnuMediaSortByType_Disposition As ToolStripMenuItem
    Friend WithEvents mnuMediaSortByDate_Disposition As ToolStripMenuItem
    Friend WithEvents mnuMediaSortBySize_Disposition As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents mnuMediaList_Disposition As ToolStripMenuItem
    Friend WithEvents btnPictureCompare_All As ToolStripSplitButton
    Friend WithEvents mnuMainDisplayNormal_All As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayVCompare_All As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayHCompare_All As ToolStripMenuItem
    Friend WithEvents btnPictureCompare_Disposition As ToolStripSplitButton
    Friend WithEvents mnuMainDisplayNormal_Disposition As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayVCompare_Disposition As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayHCompare_Disposition As ToolStripMenuItem
    Friend WithEvents btnPictureCompare_Settings As ToolStripSplitButton
    Friend WithEvents mnuMainDisplayNormal_Settings As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayVCompare_Settings As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayHCompare_Settings As ToolStripMenuItem
    Friend WithEvents btnPrintDocument_mediaFiles As ToolStripSplitButton
    Friend WithEvents mnuDocPageSetup_mediaFiles As ToolStripMenuItem
    Friend WithEvents mnuDocPrintPreview_mediaFiles As ToolStripMenuItem
    Friend WithEvents mnuDocPrint_mediaFiles As ToolStripMenuItem
    Friend WithEvents btnPrintDocument_Settings As ToolStripSplitButton
    Friend WithEvents mnuDocPageSetup_Settings As ToolStripMenuItem
    Friend WithEvents mnuTextBackColorOrange As ToolStripMenuItem
    Friend WithEvents mnuTextBackColorRed As ToolStripMenuItem
    Friend WithEvents mnuTextBackColorPink As ToolStripMenuItem
    Friend WithEvents mnuTextBackColorBlue As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator49 As ToolStripSeparator
    Friend WithEvents mnuTextBackColorOther As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator50 As ToolStripSeparator
    Friend WithEvents mnuTextBackColorCancel As ToolStripMenuItem
    Friend WithEvents mnuTextList As ToolStripMenuItem
    Friend WithEvents mnuTranscriptionPageSetup As ToolStripMenuItem
    Friend WithEvents mnuTranscriptionPrintPreview As ToolStripMenuItem
    Friend WithEvents mnuTranscriptionPrintPrint As ToolStripMenuItem
    Friend WithEvents mnuTextSectionBreak As ToolStripMenuItem
    Friend WithEvents mnuHideLinks As ToolStripMenuItem
    Friend WithEvents btnScreenCapture_All As ToolStripButton
    Friend WithEvents btnScreenCapture_Files As ToolStripButton
    ''' <summary>
    ''' The same threading rules apply as for bgwInkLocator. Calling RunWorkerAsync while IsBusy is
    ''' True throws InvalidOperationException, so a second run has to wait for RunWorkerCompleted.
    ''' </summary>
    Friend WithEvents bgwPrintSetup As BackgroundWorker
    ''' <summary>
    ''' Each btnHelp field is a distinct control. Nothing in these declarations ties a button's
    ''' number to a helpContextID number; any pairing comes only from handler code.
    ''' </summary>
    Friend WithEvents btnHelp1 As ToolStripButton
    Friend WithEvents btnHelp2 As ToolStripButton
    Friend WithEvents btnHelp3 As ToolStripButton
    Friend WithEvents btnHelp4 As ToolStripButton
    Friend WithEvents btnHelp5 As ToolStripButton
    Friend WithEvents btnHelp6 As ToolStripButton
    Friend WithEvents btnHelp14 As ToolStripButton
    Friend WithEvents btnHelp15 As ToolStripButton
    Friend WithEvents btnHelp16 As ToolStripButton
    Friend WithEvents btnHelp17 As ToolStripButton
    Friend WithEvents btnHelp18 As ToolStripButton
    ''' <summary>
    ''' Some help entries are Button and others ToolStripButton. A shared Click handler that takes
    ''' sender As Object must test its type, because DirectCast of a ToolStripButton to Button
    ''' throws InvalidCastException.
    ''' </summary>
    Friend WithEvents btnHelp20 As Button
    Friend WithEvents btnHelp21 As Button
    Friend WithEvents btnHelp22 As Button
    Friend WithEvents btnHelp23 As Button
    Friend WithEvents btnHelp24 As Button
    Friend WithEvents btnHelp25 As Button
    Friend WithEvents btnHelp10 As ToolStripButton
    Friend WithEvents btnHelp26 As Button
    Friend WithEvents btnHelp27 As Button
    Friend WithEvents mnuUserGuide As ToolStripMenuItem
    Friend WithEvents btnHelp8 As ToolStripButton
    Friend WithEvents btnHelp7 As ToolStripButton
    Friend WithEvents btnHelp9 As ToolStripButton
    Friend WithEvents btnHelp11 As Button
    Friend WithEvents btnHelp12 As Button
    Friend WithEvents btnHelp13 As Button

End Class
