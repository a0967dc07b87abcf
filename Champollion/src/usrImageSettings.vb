' A Windows Forms user control that declares the widgets, events, numeric codes and state fields
' for an image settings panel. Labels, buttons, sliders, a progress bar, two context menus, a
' color dialog and a timer are held in WithEvents fields, so handlers can attach to them by
' Handles clauses. Eleven public events let the control report changes and commands to its host.
' Integer constants grouped by area (contrast, geometry, histogram and per-control contrast
' parameters) serve as codes that travel with those events. A few fields keep selection state and
' two public flags let the host suppress events or user-driven changes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class usrImageSettings
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The three size labels are separate fields so code can update source, final and original
    ''' dimensions independently.
    ''' </summary>
    Friend WithEvents lblSourceSize As System.Windows.Forms.Label
    Friend WithEvents lblFinalSize As System.Windows.Forms.Label
    Friend WithEvents lblOriginalSize As System.Windows.Forms.Label
    Friend WithEvents btnSymetryH As System.Windows.Forms.Button
    Friend WithEvents btnSymetryV As System.Windows.Forms.Button
    Friend WithEvents btnGeometrySaveAs As System.Windows.Forms.Button
    Friend WithEvents btnGeometrySave As System.Windows.Forms.Button
    ''' <summary>
    ''' The progress bar is grouped with the geometry save and cancel buttons.
    ''' </summary>
    Friend WithEvents barGeometry As System.Windows.Forms.ProgressBar
    Friend WithEvents chkKeepVertical As System.Windows.Forms.CheckBox
    Friend WithEvents chkKeepHorizontal As System.Windows.Forms.CheckBox
    Friend WithEvents btnGeometryCancel As System.Windows.Forms.Button
    Friend WithEvents btnTrapeze As System.Windows.Forms.Button
    ''' <summary>
    ''' These three sliders use the project's own slider type rather than a standard TrackBar, so
    ''' their events and ranges follow that type.
    ''' </summary>
    Friend WithEvents eslGrid As Champollion.extSlider
    Friend WithEvents eslFineRotation As Champollion.extSlider
    Friend WithEvents eslRotation As Champollion.extSlider
    ''' <summary>
    ''' The contrast context menu offers point add and delete, save, load, law management and reset;
    ''' the separators only group those entries.
    ''' </summary>
    Friend WithEvents mnuContrast As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCtrAddPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCtrDelPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCtrSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCtrSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCtrLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCtrLawManage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCtrReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgColorDialog As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' The second contrast menu uses generic item names, so its entries can only be told apart by
    ''' their text or order, not by field name.
    ''' </summary>
    Friend WithEvents mnuContrastLocal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch these controls
    ''' directly.
    ''' </summary>
    Friend WithEvents tmrTrackBar As System.Windows.Forms.Timer


#Region "Events"

    ''' <summary>
    ''' Each event uses a delegate type named after the event, so handler signatures are set by
    ''' those delegates.
    ''' </summary>
    Public Event settingsAreModified As settingsAreModifiedEventHandler
    Public Event autoExposure As autoExposureEventHandler
    Public Event settingsDefault As settingsDefaultEventHandler
    Public Event pickColor As pickColorEventHandler
    Public Event inkMixIsModified As inkMixIsModifiedEventHandler
    Public Event inkParameters As inkParametersEventHandler
    Public Event tabChanged As tabChangedEventHandler
    Public Event geometrySetting As geometrySettingEventHandler
    Public Event geometryCommand As geometryCommandEventHandler
    Public Event histoCommand As histoCommandEventHandler
    Public Event contrastCommand As contrastCommandEventHandler


#End Region

#Region "Contrast constants"
    ''' <summary>
    ''' Codes 1 and 2 are distinct plain values for contrast commands, not bit flags.
    ''' </summary>
    Public Const CTR_ADVANCEDSETTINGS As Integer = 1
    Public Const CTR_STEP As Integer = 2
#End Region

#Region "Geometry constants"
    ''' <summary>
    ''' From 8 upward each geometry code is a single bit (8 = 2^3 up to 4096 = 2^12), so those can
    ''' be combined with Or and tested with And. Codes 1 to 4 are not single bits: 3 equals 1 Or 2,
    ''' so a combined value of 3 cannot be told apart from GEO_SYMETRYH.
    ''' </summary>
    Public Const GEO_BTNTRAPEZE As Integer = 1
    Public Const GEO_CANCEL As Integer = 2
    Public Const GEO_SYMETRYH As Integer = 3
    Public Const GEO_SYMETRYV As Integer = 4
    Public Const GEO_ROTATE As Integer = 8
    Public Const GEO_GRID As Integer = 16
    Public Const GEO_UNDO As Integer = 32
    Public Const GEO_REDO As Integer = 64
    Public Const GEO_SAVE As Integer = 128
    Public Const GEO_SAVEAS As Integer = 256
    Public Const GEO_PREVIEW As Integer = 512
    Public Const GEO_MARKERS As Integer = 1024
    Public Const GEO_VERTICAL As Integer = 2048
    Public Const GEO_HORIZONTAL As Integer = 4096

#End Region

#Region "Histogram constants"
    ''' <summary>
    ''' Histogram codes come in two runs of five in the same channel order; each post code is its
    ''' pre code plus 5, e.g. HST_BLUEPRE 3 pairs with HST_BLUEPOST 8.
    ''' </summary>
    Public Const HST_REDPRE As Integer = 1
    Public Const HST_GREENPRE As Integer = 2
    Public Const HST_BLUEPRE As Integer = 3
    Public Const HST_GRAYPRE As Integer = 4
    Public Const HST_LOGPRE As Integer = 5
    Public Const HST_REDPOST As Integer = 6
    Public Const HST_GREENPOST As Integer = 7
    Public Const HST_BLUEPOST As Integer = 8
    Public Const HST_GRAYPOST As Integer = 9
    Public Const HST_LOGPOST As Integer = 10
#End Region

#Region "Externalised contrast parameters"
    ''' <summary>
    ''' The contrast parameter codes run 1 to 43 with no gaps or repeats, one per control or menu
    ''' action, so a single integer names which setting changed.
    ''' </summary>
    Public Const CMD_CMBCTRSINGLELAW As Integer = 1
    Public Const CMD_RDCONTRASTBYSTEPS As Integer = 2
    Public Const CMD_CMBSTEPSSHAPE As Integer = 3
    Public Const CMD_TRBCOMBINEDCONTRAST As Integer = 4
    Public Const CMD_TRBLUMOFFSET As Integer = 5
    Public Const CMD_TRBFILTER As Integer = 6
    Public Const CMD_LBLSHADEENLIGHTENLIGHTCOLORSHOW As Integer = 7
    Public Const CMD_LBLSHADEENLIGHTSELECTEDCOLORSHOW As Integer = 8
    Public Const CMD_EXTSLCONTRASTSIMPLE As Integer = 9
    Public Const CMD_EXTSLBANDWIDTH As Integer = 10
    Public Const CMD_EXTSLLUMINOSITY As Integer = 11
    Public Const CMD_EXTSLSATURATION As Integer = 12
    Public Const CMD_CHKINVERT As Integer = 13
    Public Const CMD_CHKGRADESVALUES As Integer = 14
    Public Const CMD_CHKCHROMASCALESYMETRIZE As Integer = 15
    Public Const CMD_EXTSCALEPERIOD As Integer = 16
    Public Const CMD_CMBSHADESVALUE As Integer = 17
    Public Const CMD_CHKSHADEENLIGHT As Integer = 18
    Public Const CMD_RDSHADEENLIGHTBYGRAY As Integer = 19
    Public Const CMD_RDTRANSITIONSMOOTH As Integer = 20
    Public Const CMD_EXTSLSHADEENLIGHTLUMINOSITY As Integer = 21
    Public Const CMD_EXTSLSHADESELECTIVITY As Integer = 22
    Public Const CMD_CMBFILTERCHOICE As Integer = 23
    Public Const CMD_CHKFILTERAPPLY As Integer = 24
    Public Const CMD_CHKFILTERADVANCED As Integer = 25
    Public Const CMD_ESLEFFECTRATIO As Integer = 26
    Public Const CMD_EXTSLFILTERPASSES As Integer = 27
    Public Const CMD_ESLFILTERRADIUS As Integer = 28
    Public Const CMD_ESLFILTERSELECTIVITY As Integer = 29
    Public Const CMD_RDINKSIMPLE As Integer = 30
    Public Const CMD_EXTSLINKMIX As Integer = 31
    Public Const CMD_CHKCONTRASTBYZONES As Integer = 32
    Public Const CMD_CHKAUTOLUMBYZONE As Integer = 33
    Public Const CMD_CHKAUTOCTRBYZONE As Integer = 34
    Public Const CMD_EXTSLAUTOLUM As Integer = 35
    Public Const CMD_EXTSLAUTOCTR As Integer = 36
    Public Const CMD_USRCONTRASTZONES1 As Integer = 37
    Public Const CMD_PNLCONTRASTMOUSEMOVE As Integer = 38
    Public Const CMD_PNLCONTRASTADDPOINT As Integer = 39
    Public Const CMD_MNUCTRDELPOINT As Integer = 40
    Public Const CMD_MNUCTRRESET As Integer = 41
    Public Const CMD_MNUCTRLOAD As Integer = 42
    Public Const CMD_RDCONTRASTSIMPLE As Integer = 43

#End Region

#Region "Public variables"
    ''' <summary>
    ''' Dim at class level makes these fields private despite the region name; only noEvent and
    ''' passiveMode can be reached from outside the control.
    ''' </summary>
    Dim ctrSelectedVertex As Integer                            'Index of selected vertex. There can be only one selected vertex at a time
    Dim localImgProcess As ImgProcessParameters                 'used to update the acual imgprocess in case of image selection
    Dim nodeToBeDeleted As Integer                              'Index of the node to be deleted
    ''' <summary>
    ''' ctrx and ctry hold a position between a panel mouse click and the context menu action that
    ''' follows, so the click must come before the menu handler reads them.
    ''' </summary>
    Dim ctrx As Integer                                         'used for transferring data between context menu and panel mouseclick
    Dim ctry As Integer                                         'used for transferring data between context menu and panel mouseclick
    ''' <summary>
    ''' Callers can set this flag while they fill controls from code, so the resulting change events
    ''' are not treated as user edits.
    ''' </summary>
    Public noEvent As Boolean                                   'Int this state, changing controls doesn't change settings
    ''' <summary>
    ''' Public so the host can put the panel into a read-only style state to block accidental user
    ''' changes.
    ''' </summary>
    Public passiveMode As Boolean                               'When true, no change on end user to avoid unvoluntary actions
#End Region

#Region "Generic routine to set default values on controls"
    Private thisTrackBar As trbList
#End Region

End Class
