Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTranscription As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sContMain As System.Windows.Forms.SplitContainer

    Friend WithEvents mnuDisposition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispositionHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDispositionVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTranscriptionNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTranscriptionOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tStripMedia As System.Windows.Forms.ToolStrip
    Friend WithEvents dlgOpenFileMedia As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlTools As System.Windows.Forms.Panel
    Friend WithEvents pnlZoom As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As Champollion.mediaView
    Friend WithEvents rdZoomMan As System.Windows.Forms.RadioButton
    Friend WithEvents rdAutoZoom As System.Windows.Forms.RadioButton
    Friend WithEvents cmbZoom As System.Windows.Forms.ComboBox
    Friend WithEvents tabTools As System.Windows.Forms.TabControl
    Friend WithEvents tabPageContrast As System.Windows.Forms.TabPage
    Friend WithEvents tabPageLight As System.Windows.Forms.TabPage
    Friend WithEvents rdContrastBySteps As System.Windows.Forms.RadioButton
    Friend WithEvents rdContrastSimple As System.Windows.Forms.RadioButton
    Friend WithEvents extSlContrastSimple As extSlider
    Friend WithEvents cmbCtrSingleLaw As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStepsShape As System.Windows.Forms.ComboBox
    Friend WithEvents pnlContrast As System.Windows.Forms.Panel
    Friend WithEvents extSlBandWidth As extSlider
    Friend WithEvents extSlLuminosity As extSlider
    Friend WithEvents extSlSaturation As extSlider

    Friend WithEvents bGWImgProcess As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlBusy As System.Windows.Forms.Panel
    Friend WithEvents btnPreviousMedia_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNextMedia_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbShadesValue As System.Windows.Forms.ComboBox
    Friend WithEvents chkGradesValues As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPreview As System.Windows.Forms.PictureBox
    Friend WithEvents sepCompare_All As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlCompare As Champollion.mediaView
    Friend WithEvents chkInvert As System.Windows.Forms.CheckBox
    Friend WithEvents mnuContrast As System.Windows.Forms.ContextMenuStrip
End Class
