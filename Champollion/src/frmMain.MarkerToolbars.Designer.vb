Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnOffsetRecord_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOffsetReset_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkerLink_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkerUnlink_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkerLinkAll_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkers_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtMarker_MarkersModify As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnMarkerFont_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkerFontColor_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnApplyFontAll_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents tStripMarkerFrame As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNextMenu_MarkerFrame As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLineColor_MarkerFrame As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbShapeChoose_MarkerFrame As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmbLineWidth_MarkerFrame As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnShowBackGroundColor_MarkerFrame As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBackGroundColor_MarkerFrame As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbSizeMode_MarkerFrame As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnApplyFrameAll_MarkerFrame As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkers_MarkerFrame As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblMarkerStatus_MarkerFrame As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblMarkerStatus_MarkersModify As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnFindMarker_MarkersShow As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpenLinkedText_MarkersShow As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpenLinkedText_MarkerFrame As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpenLinkedText_MarkersModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarkerAdd_MarkersShow As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInteractivity_All As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuEnlightText_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightMarker_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowText_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInteractivitySettings_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnInteractivity_MarkersShow As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mnuEnlightText_MarkersShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnlightMarker_MarkersShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowText_MarkersShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
End Class
