Partial Class frmMain
  Inherits System.Windows.Forms.Form

  Friend WithEvents mnuEnlightPink_Essential As ToolStripMenuItem
  Friend WithEvents ToolStripSeparator54 As ToolStripSeparator
  Friend WithEvents mnuEnlightCancel_Essential As ToolStripMenuItem
  Friend WithEvents ToolStripSeparator55 As ToolStripSeparator
  Friend WithEvents mnuEnlightOther_Essential As ToolStripMenuItem
  Friend WithEvents ToolStripSeparator58 As ToolStripSeparator
  Friend WithEvents btnLineCount_Essential As ToolStripButton
  Friend WithEvents btnSearchReplace_Essential As ToolStripButton
  Friend WithEvents ToolStripSeparator59 As ToolStripSeparator
  Friend WithEvents btnPageBreakSelect_Essential As ToolStripButton
  Friend WithEvents btnDocDescription_Essential As ToolStripButton
  Friend WithEvents btnHelp As ToolStripButton
  Private Enum trbList As Integer
    trbCombinedContrast
    trbLumOffset
    trbFilter
  End Enum
  Friend WithEvents btnVocabulary_Essential As ToolStripButton
  Friend WithEvents lblAddImage As LinkLabel
  Friend WithEvents btnKeyboardExtended_Essential As ToolStripButton
  Friend WithEvents tmrTrackBar As Timer
  Friend WithEvents mnuVideoTutorials As ToolStripMenuItem
  Friend WithEvents mnuWebSite As ToolStripMenuItem
  Friend WithEvents ToolStripSeparator56 As ToolStripSeparator
  Friend WithEvents ToolStripSeparator57 As ToolStripSeparator
  Friend WithEvents mnuMarkersZoom As ToolStripMenuItem
  Friend WithEvents mnuZoomGlassLock As ToolStripMenuItem
  Friend WithEvents btnZoomGlass_Essential As ToolStripButton
  Friend WithEvents btnZoomGlass_All As ToolStripButton
  Friend WithEvents btnZoomGlass_Disposition As ToolStripButton
  Friend WithEvents mnuZoomGlassDisplay As ToolStripMenuItem
  Friend WithEvents mnuEulaShow As ToolStripMenuItem
  Friend WithEvents mnuInformations As ToolStripMenuItem
End Class
