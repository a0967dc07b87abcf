Partial Class usrImageSettings
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents extSlShadeEnlightLuminosity As extSlider
    Friend WithEvents extSlShadeSelectivity As extSlider
    Friend WithEvents extSlScalePeriod As extSlider
    Friend WithEvents extSlSaturation As extSlider
    Friend WithEvents extSlLuminosity As extSlider
    Friend WithEvents tabMeasure As System.Windows.Forms.TabPage
    Friend WithEvents btnHelp23 As System.Windows.Forms.Button
    Friend WithEvents lblPixelColor As System.Windows.Forms.Label
    Friend WithEvents lblPixelLocation As System.Windows.Forms.Label
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents txtPostMeasure As System.Windows.Forms.TextBox
    Friend WithEvents txtPreMeasure As System.Windows.Forms.TextBox
    Friend WithEvents chkPostGray As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostBlue As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostGreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostRed As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreGray As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreBlue As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreGreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreRed As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlHistPost As System.Windows.Forms.PictureBox
    Friend WithEvents pnlHistPre As System.Windows.Forms.PictureBox
    Friend WithEvents tabFilters As System.Windows.Forms.TabPage
    Friend WithEvents btnHelp24 As System.Windows.Forms.Button
    Friend WithEvents pnlAdvancedFilter As System.Windows.Forms.Panel
    Friend WithEvents extSlFilterPasses As extSlider
    Friend WithEvents eSlFilterSelectivity As extSlider
    Friend WithEvents eSlFilterRadius As extSlider
    Friend WithEvents chkFilterAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterApply As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFilterChoice As System.Windows.Forms.ComboBox
    Friend WithEvents eslEffectRatio As extSlider
    Friend WithEvents tabInk As System.Windows.Forms.TabPage
    Friend WithEvents btnHelp25 As System.Windows.Forms.Button
    Friend WithEvents pnlInkIsBusy As System.Windows.Forms.Panel
    Friend WithEvents lblInkDetectionInfo As System.Windows.Forms.Label
    Friend WithEvents btnInkAdvancedSettings As System.Windows.Forms.Button
    Friend WithEvents lstInkProgress As System.Windows.Forms.ListBox
    Friend WithEvents btnShowInkProgress As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblInkLocationProgress As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents pnlInkFull As System.Windows.Forms.Panel
    Friend WithEvents btnInkUnify_Ext As System.Windows.Forms.Button
    Friend WithEvents btnInkShade_Ext As System.Windows.Forms.Button
    Friend WithEvents btnInkPeek_Ext As System.Windows.Forms.Button

End Class
