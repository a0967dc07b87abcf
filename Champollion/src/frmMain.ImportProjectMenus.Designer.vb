Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnPDFImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPdfImport_MediaList As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPDFImport_File As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator44 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMarkersNumberLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNumberLines_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImageFromClipboard_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImageFromClipBoard_Files As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblInkDetectionInfo As System.Windows.Forms.Label
    Friend WithEvents mnuLayoutOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFastNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyFromClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScreenCapture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphicPeek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPDFImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator45 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInteractivity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator46 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAutoSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettingsCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenAssociatedImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowLinks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProjectImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProjectExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProjectList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDocInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediaPrintPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextForeColorBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextForeColorBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextForeColorRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextForeColorGreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator48 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTextForeColorOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextBackColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextBackColorYellow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextBackColorCyan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextBackColorLightGreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextBackColorDeepGreen As System.Windows.Forms.ToolStripMenuItem
End Class
