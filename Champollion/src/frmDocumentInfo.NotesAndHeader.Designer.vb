Partial Class frmDocumentInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuEnlightBlue_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEnlightCancel_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEnlightOther_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTextColor_All As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuSetForeColorBlack_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorRed_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorGreen_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorBlue_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSetForeColorOther_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnBold_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnItalic_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUnderline_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStrike_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExp_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnIndex_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnJustifyLeft_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnJustifyCenter_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnJustifyRight_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLineCount_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbFontName_All As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmbFontSize_All As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnSearchReplace_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tabFormatSetup As System.Windows.Forms.TabPage
    Friend WithEvents rtfPreview As RichTextBoxExtended
    Friend WithEvents lblProjectTitle As System.Windows.Forms.Label
    Friend WithEvents lblFieldContents As System.Windows.Forms.Label
    Friend WithEvents chkDisplayEmptyFields As System.Windows.Forms.CheckBox
    Friend WithEvents btnFieldsColor As System.Windows.Forms.Button
    Friend WithEvents btnFieldFont As System.Windows.Forms.Button
    Friend WithEvents chkDisplayFields As System.Windows.Forms.CheckBox
    Friend WithEvents btnTitleRight As System.Windows.Forms.Button
    Friend WithEvents btnTitleCenter As System.Windows.Forms.Button
    Friend WithEvents btnTitleLeft As System.Windows.Forms.Button
    Friend WithEvents btnTitleFontColor As System.Windows.Forms.Button
    Friend WithEvents btnTitleFont As System.Windows.Forms.Button
    Friend WithEvents btnFieldsContentFontColor As System.Windows.Forms.Button
    Friend WithEvents btnFieldsContentFont As System.Windows.Forms.Button
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents lblLastSaved As System.Windows.Forms.Label
    Friend WithEvents lblCreationDate As System.Windows.Forms.Label
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label

End Class
