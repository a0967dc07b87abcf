Imports System
Imports System.IO
Imports System.Collections
Imports System.ComponentModel
Imports System.Threading
Imports System.Security.Permissions
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Media

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmGraphPick
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the non-visual components the designer adds, such as the timer and the dialogs, so
    ''' they can be released together with the window.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnEllipseValidation As System.Windows.Forms.Button
    Friend WithEvents pctEllipse As System.Windows.Forms.PictureBox
    Friend WithEvents eslEllipseSize As Champollion.extSlider
    Friend WithEvents eslEllipseAspect As Champollion.extSlider
    Friend WithEvents eslEllipseOrientation As Champollion.extSlider
    Friend WithEvents eslElScale As Champollion.extSlider
    Friend WithEvents chkGrid As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton

    'délégué(s)
    Public Event StartSelection As StartSelectionEventHandler
    ''' <summary>
    ''' Listeners attach through AddHandler or a WithEvents field; raising an event with no listener
    ''' attached does nothing.
    ''' </summary>
    Public Event Memorize As MemorizeEventHandler
    Public Event frmClosed As frmClosedEventHandler

    Private Const helpContextID = "0001.pdf"

    'Déclaration des variables nécessaires
    ''' <summary>
    ''' Structure value: assigning it to another variable copies the outer fields, but any list or
    ''' object it holds is still shared.
    ''' </summary>
    Private gExtract As modMain.GraphicExtract
    'ink trajectory values
    Private selectedStroke As List(Of inkPathItem)
    Private selectedNode As inkPathItem
    Private selectedInkMenuOpen As Boolean
    Private elStatus As ellipseStatus

    ''' <summary>
    ''' While set, the stacks below are meant to be left untouched; pair each set with a clear on
    ''' every exit path, or later edits to the stacks stay blocked.
    ''' </summary>
    Private stackLock As Boolean                          'lock the stacks
    ''' <summary>
    ''' None of these lists is created here, so each is Nothing until assigned and any access before
    ''' that throws.
    ''' </summary>
    Private pointStack As List(Of Point)            'stack used by the ink drawing - this way we can remove the non joined part
    Private actionStack As List(Of actionList)
    ''' <summary>
    ''' brushStack is kept beside pointStack; when both record one step, removing from one without
    ''' the other misaligns them.
    ''' </summary>
    Private brushStack As List(Of Integer)
    Private lockedPixels As List(Of Point)
    ''' <summary>
    ''' The two flags start False, so nothing is redrawn until some step sets them.
    ''' </summary>
    Private bmpMustUpdate As Boolean                      'draw to bmp must be refreshed
    Private elMustUpdate As Boolean                       'draw ellipses to the screen.

    'ink trajectory data
    Private inkTrajectory As List(Of List(Of inkPathItem))
    Private currentInkTrajectory As List(Of inkPathItem)  'temporary trajectory of the ink
    ''' <summary>
    ''' Point is a structure and starts at (0, 0), which is also a valid pixel, so it cannot mark
    ''' "no previous point".
    ''' </summary>
    Private lastPoint As Point                            'Last point of the path - used to rejoin points during the erase process
    Private inkPathMustRefresh As Boolean                 'The ink trajectory must refresh
    Private currentInkPathRefresh As Boolean              'The current ink trajectory must refresh
    Private selectedInkNode As selectedInkItem            'Current stroke node selected to move

    ''' <summary>
    ''' A restore point must hold its own inner lists; if it shares them with inkTrajectory, edits
    ''' to a stroke change the backup too and the restore brings nothing back.
    ''' </summary>
    Private backInkTrajectory As List(Of List(Of inkPathItem)) 'Back trajectory to restore after the move procedures

    'the lock for the combos box
    Private cmbLock As Boolean                            'lock the combobox during complex select operations
    Private doNotUpate As Boolean         'Avoid the updating of information

    'Correction September 2014
    'Shift controller
    Private WithEvents lvInfoScrollListener As scrollHandler          'Avoids the problem of scrolling to far in the information tab.

    ''' <summary>
    ''' Starts at 0, which is also the index of the first list item, so the default cannot mean "no
    ''' item".
    ''' </summary>
    Private selectedItem As Integer = -1   'This value represents the actual item being semi-edited by the program user

    'thanks to these values, we can align the items
    Private Const ITEM_HEIGHT As Integer = 32
    ''' <summary>
    ''' Negative offset: an input placed at a row top plus this value sits 24 pixels higher, for
    ''' example a row top of 64 gives 40.
    ''' </summary>
    Private Const INPUT_TOP_OFFSET As Integer = -24
    ''' <summary>
    ''' Regular and reduced input sizes; the index size is two points smaller, 12 against 10.
    ''' </summary>
    Private Const INPUT_REGULARSIZE As Integer = 12
    Private Const INPUT_INDEXSIZE As Integer = 10
    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    Private HeightControlImageList As System.Windows.Forms.ImageList

    'this value allows us to remember the last clicked item in the listview
    Private lastClickedItem As Integer
    ''' <summary>
    ''' Nothing until assigned; a Bitmap holds a GDI handle, so a replaced one should be disposed.
    ''' </summary>
    Private rtfTobmp As Bitmap            'RTF input convertor
    Private rtfContent As String

    'actions to undo
    Private currentActionIndex As Integer
    Private currentAction As actionList
    Private lastAction As actionList

    'thanks to this integer, we will remember the current brush width
    Private currentBrushWidth As Integer

    'brush values for glass color correction: the pixels of 1, 2 and 3 pixels wide brushes
    Private thinBrush As Integer(,) = {{1}}
    Private mediumBrush As Integer(,) = {{1, 1}, {1, 1}}
    Private wideBrush As Integer(,) = {{1, 1, 1}, {1, 1, 1}, {1, 1, 1}}

    'brush items to classify the various brushes
    Private brushes As List(Of brushItem)

    'undo handling structures
    Private currentUndoAction As List(Of undoItem)
    ''' <summary>
    ''' One inner list per undo set, all entries of a set undone together.
    ''' </summary>
    Private undoStack As List(Of List(Of undoItem)) 'Table of items representing each undo set
    ''' <summary>
    ''' Starts at 0; any position held here must stay within the count of undoStack, or indexing it
    ''' throws.
    ''' </summary>
    Private currentUndoIndex As Integer             'Index of the current undo set

End Class
