Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSetForeColorBlack_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorRed_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorGreen_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorBlue_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSetForeColorOther_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTextColor_Font As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuSetForeColorBlack_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorRed_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorGreen_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetForeColorBlue_Font As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSetForeColorOther_Font As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents btnPageBreakSelect_All As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuNextFolio_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNextView_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCustomPageBreak_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPageBreakOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPageBreakModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPageBreakDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPageBreak_Paragraph As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuNextFolio_Paragraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNextDocument_Paragraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCustomPageBreak_Paragraph As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents btnDocDescription_All As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocDescription_File As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocDescription_Links As System.Windows.Forms.ToolStripButton
    Friend WithEvents bgwBuildListOfLinks As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblSpacedFont As System.Windows.Forms.Label

    Friend WithEvents rdInkFull As System.Windows.Forms.RadioButton
    Friend WithEvents rdInkSimple As System.Windows.Forms.RadioButton
    Friend WithEvents pnlInkFull As System.Windows.Forms.Panel
    Friend WithEvents lblInkPlain_Ext As System.Windows.Forms.Label
    Friend WithEvents eslInkPlain_Ext As Champollion.extSlider
    Friend WithEvents lblInkBorder_Ext As System.Windows.Forms.Label
    Friend WithEvents eslInkEdge_Ext As Champollion.extSlider
    Friend WithEvents lblInkEdge_Ext As System.Windows.Forms.Label
    Friend WithEvents eslInkBorder_Ext As Champollion.extSlider
    Friend WithEvents lblPaperColor_Ext As System.Windows.Forms.Label
    Friend WithEvents eslPaperRatio As Champollion.extSlider
    Friend WithEvents btnInkUnify_Ext As System.Windows.Forms.Button
    Friend WithEvents btnInkShade_Ext As System.Windows.Forms.Button
End Class
