Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnInkPeek_Ext As Button
    Friend WithEvents extSlShadeSelectivity As extSlider
    Friend WithEvents lblShadeEnlightEnlightColor As Label
    Friend WithEvents lblShadeEnlightSelectedColor As Label
    Friend WithEvents lblShadeEnlightEnlightColorShow As Label
    Friend WithEvents lblShadeEnlightSelectedColorShow As Label
    Friend WithEvents rdShadeEnlightByColor As RadioButton
    Friend WithEvents rdShadeEnlightByGrey As RadioButton
    Friend WithEvents chkShadeEnlight As CheckBox
    Friend WithEvents btnShadeEnlightColorPeek As Button
    Friend WithEvents extSlShadeEnlightLuminosity As extSlider
    Friend WithEvents bgwStartupBuild As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnRdSelectMode As System.Windows.Forms.Panel
    Friend WithEvents rdTransitionStrict As System.Windows.Forms.RadioButton
    Friend WithEvents rdTransitionSmooth As System.Windows.Forms.RadioButton
    Friend WithEvents eslEffectRatio As extSlider
    Friend WithEvents bgwMainMail As System.ComponentModel.BackgroundWorker
    Friend WithEvents tStripImageProcess As System.Windows.Forms.ToolStrip
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnKeepSettings As ToolStripButton
    Friend WithEvents btnLoadSettings As ToolStripButton
    Friend WithEvents btnSaveSettings As ToolStripButton
    Friend WithEvents btnManageSettings As ToolStripButton
    Friend WithEvents btnLeaveSettings As ToolStripButton
    Friend WithEvents pnlStrip As System.Windows.Forms.Panel
    Friend WithEvents ntiMain As NotifyIcon
    Friend WithEvents btnTextList As ToolStripButton
    Friend WithEvents tabGeometry As TabPage
    Friend WithEvents btnTrapeze As Button
    Friend WithEvents btnGeometryCancel As Button
    Friend WithEvents chkKeepVertical As CheckBox
    Friend WithEvents chkKeepHorizontal As CheckBox
    Friend WithEvents bgwGeometry As System.ComponentModel.BackgroundWorker
    Friend WithEvents barGeometry As ProgressBar
    Friend WithEvents btnGeometrySaveAs As Button
    Friend WithEvents btnGeometrySave As Button
    Friend WithEvents pctGeometryPreview As PictureBox
    Friend WithEvents eslRotation As extSlider
    Friend WithEvents btnSymetryH As Button
    Friend WithEvents btnSymetryV As Button
    Friend WithEvents lblDestinationSize As Label
    Friend WithEvents lblSourceSize As Label
    Friend WithEvents lblFinalSize As Label
End Class
