Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnKeepZoom As Button
    Friend WithEvents btnOffsetAll As ToolStripButton
    Friend WithEvents btnOffsetClearAll As ToolStripButton
    Friend WithEvents mnuOpenImage As ToolStripMenuItem
    Friend WithEvents tabMediaEssential As TabPage
    Friend WithEvents tStripMediaEssential As ToolStrip
    Friend WithEvents btnGraphicPeek_Essential As ToolStripButton
    Friend WithEvents btnMainSplitHorizontal_Essential As ToolStripButton
    Friend WithEvents btnMainSplitVertical_Essential As ToolStripButton
    Friend WithEvents btnPreviousMedia_Essential As ToolStripButton
    Friend WithEvents btnAddMedia_Essential As ToolStripSplitButton
    Friend WithEvents btnNextMedia_Essential As ToolStripButton
    Friend WithEvents ToolStripSeparator30 As ToolStripSeparator
    Friend WithEvents btnPdfImport_Essential As ToolStripButton
    Friend WithEvents btnScreenCapture_Essential As ToolStripButton
    Friend WithEvents btnPictureCompare_Essential As ToolStripSplitButton
    Friend WithEvents mnuMainDisplayNormal_Essential As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayVCompare_Essential As ToolStripMenuItem
    Friend WithEvents mnuMainDisplayHCompare_Essential As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator52 As ToolStripSeparator
    Friend WithEvents btnSave_Essential As ToolStripButton
    Friend WithEvents btnFileRestore_Essential As ToolStripButton
    Friend WithEvents ToolStripSeparator53 As ToolStripSeparator
    Friend WithEvents btnNumberLines_Essential As ToolStripButton
    Friend WithEvents ToolStripProgressBar2 As ToolStripProgressBar
    Friend WithEvents btnSortMedia_Essential As ToolStripButton
    Friend WithEvents btnPrintDocument_Essential As ToolStripButton
    Friend WithEvents btnInteractivity_Essential As ToolStripButton
    Friend WithEvents tabTextEssential As TabPage
    Friend WithEvents tStripTextEssential As ToolStrip
    Friend WithEvents btnShowLinks_Essential As ToolStripButton
    Friend WithEvents btnHideLinks_Essential As ToolStripButton
    Friend WithEvents btnTextSave_Essential As ToolStripButton
    Friend WithEvents btnTextLoad_Essential As ToolStripSplitButton
    Friend WithEvents btnTextNew_Essential As ToolStripButton
    Friend WithEvents btnOpenMatchingMedia_Essential As ToolStripButton
    Friend WithEvents btnTextList_Essential As ToolStripButton
    Friend WithEvents btnPrintDialog_Essential As ToolStripButton
    Friend WithEvents ToolStripSeparator51 As ToolStripSeparator
    Friend WithEvents btnFontSelect_Essential As ToolStripButton
    Friend WithEvents btnTextBackGroundColor_Essential As ToolStripSplitButton
    Friend WithEvents mnuEnlightYellow_Essential As ToolStripMenuItem
    Friend WithEvents mnuEnlightCyan_Essential As ToolStripMenuItem
    Friend WithEvents mnuEnlightLightGreen_Essential As ToolStripMenuItem
End Class
