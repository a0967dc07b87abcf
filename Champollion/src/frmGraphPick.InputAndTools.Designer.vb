Partial Class frmGraphPick
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbFontSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnSearchReplace As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFieldDown As System.Windows.Forms.Button
    Friend WithEvents btnFieldUp As System.Windows.Forms.Button
    Friend WithEvents btnFielsModify As System.Windows.Forms.Button
    Friend WithEvents btnFieldErase As System.Windows.Forms.Button
    Friend WithEvents btnFieldAdd As System.Windows.Forms.Button
    Friend WithEvents tStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnGraphMemorize As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGraphPick As System.Windows.Forms.ToolStripButton
    Friend WithEvents splMain As System.Windows.Forms.SplitContainer
    Friend WithEvents hScrInkMix As Champollion.extSlider
    Friend WithEvents rdManualZoom As System.Windows.Forms.RadioButton
    Friend WithEvents rdAutoZoom As System.Windows.Forms.RadioButton
    Friend WithEvents clDummy As System.Windows.Forms.ColumnHeader
    Friend WithEvents rtbInput As System.Windows.Forms.RichTextBox
    Friend WithEvents tStripInputFont As System.Windows.Forms.ToolStrip
    Friend WithEvents btnInputUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInputStrikethru As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInputExponent As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInputIndex As System.Windows.Forms.ToolStripButton
    Friend WithEvents usrPersonCoordinates As Champollion.usrPersonCoordinates
    Friend WithEvents rtbCopy As System.Windows.Forms.RichTextBox
    Friend WithEvents lblUnderstoodDate As System.Windows.Forms.Label
    Friend WithEvents lblConvertedDate As System.Windows.Forms.Label
    Friend WithEvents usrCitySearch As Champollion.usrDatabaseSearch
    Friend WithEvents txtActPlaceSubdivision As System.Windows.Forms.TextBox
    Friend WithEvents lblSubdivision As System.Windows.Forms.Label
    Friend WithEvents usrActPLace As Champollion.usrPlace
    Friend WithEvents btnTextLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlgOpenRtfText As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgFontSelect As System.Windows.Forms.FontDialog
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnInkErase As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuInkEraseThin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInkEraseMedium As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInkEraseWide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnInkReset As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuInkRestoreAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslCurrentFunction As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnStatus As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInkAdd As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuInkAddThin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInkAddMedium As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInkAddWide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

End Class
