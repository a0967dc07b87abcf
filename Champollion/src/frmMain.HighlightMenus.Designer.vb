Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuDocPrintPreview_Settings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocPrint_Settings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrintDocument_All As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuDocPageSetup_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocPrintPreview_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDocPrint_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSortMedia_mediaList As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuMediaSortByName_mediaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaSortByType_mediaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaSortByDate_mediaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaSortBySize_mediaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMediaList_mediaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTextBackgroundColor_All As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuEnlightYellow_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightCyan_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightLightGreen_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightDeepGreen_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightOrange_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightPink_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightRed_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightBlue_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEnlightCancel_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEnlightOther_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTextBackgroundColor_Font As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuEnlightYellow_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightCyan_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightLightGreen_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightDeepGreen_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightOrange_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightPink_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightRed_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightBlue_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEnlightCancel_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEnlightOther_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowLicenceInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTextColor_All As System.Windows.Forms.ToolStripSplitButton
End Class
