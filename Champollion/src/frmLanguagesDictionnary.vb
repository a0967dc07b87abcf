' Sets up the language dictionary form when it is created. The constructor builds the controls,
' then SetLanguage fills their captions, tooltips and filter lists from the apiMessages_ texts,
' and SkinSet sizes the toolbar icons from IconSize. This order matters because both later steps
' read controls that only exist after InitializeComponent has run. SetLanguage also lines up the
' field labels against their input boxes, names the seven rows of lvInfos and picks
' currentLanguageCode from mainLanguage.
Option Explicit On
Option Strict On

Partial Public Class frmLanguagesDictionnary
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Declared WithEvents so that handlers in the class can attach to their events with Handles
	''' clauses. They stay Nothing until InitializeComponent creates them.
	''' </summary>
	Friend WithEvents pnlButtons As System.Windows.Forms.Panel
	Friend WithEvents tmrMain As System.Windows.Forms.Timer
	Friend WithEvents btnLanguageCancel As System.Windows.Forms.Button
	Friend WithEvents lblDisplayedName As System.Windows.Forms.Label
	Friend WithEvents lblLanguageGroupSearch As System.Windows.Forms.Label
	Friend WithEvents txtParentLanguageSearch As System.Windows.Forms.TextBox
	Friend WithEvents tabEntryHistory As System.Windows.Forms.TabPage
	Friend WithEvents lvEntryHistory As System.Windows.Forms.ListView
	Friend WithEvents clnVersionNumber As System.Windows.Forms.ColumnHeader
	Friend WithEvents clnVersionDate As System.Windows.Forms.ColumnHeader
	Friend WithEvents clnVersionName As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnSeekFamily As System.Windows.Forms.Button
	Friend WithEvents lvInfos As System.Windows.Forms.ListView
	Friend WithEvents clnDummy As System.Windows.Forms.ColumnHeader
	Friend WithEvents clnFieldName As System.Windows.Forms.ColumnHeader
	Friend WithEvents clnField As System.Windows.Forms.ColumnHeader
	Friend WithEvents pnlEntryHistory As System.Windows.Forms.Panel
	Friend WithEvents btnHistoryHide As System.Windows.Forms.Button
	Friend WithEvents btnDeleteEntry As System.Windows.Forms.Button
	Friend WithEvents btnRestoreEntry As System.Windows.Forms.Button
	Friend WithEvents btnHistoryDisplay As Windows.Forms.ToolStripButton
	Friend WithEvents tlpSynonymAdd As System.Windows.Forms.ToolTip
	Friend WithEvents tlpSynonymDelete As System.Windows.Forms.ToolTip
	Friend WithEvents tlpHistoryClose As System.Windows.Forms.ToolTip
	Friend WithEvents tlpParentSearch As System.Windows.Forms.ToolTip
	Friend WithEvents tlpDeleteEntry As System.Windows.Forms.ToolTip
	Friend WithEvents tlpEntryRestore As System.Windows.Forms.ToolTip
	Friend WithEvents tlpEntryCancel As System.Windows.Forms.ToolTip
	Friend WithEvents tlpEntrySave As System.Windows.Forms.ToolTip
	Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
	Friend WithEvents lblCodeSuggestion As System.Windows.Forms.Label
	Friend WithEvents ToolStripSeparator1 As Windows.Forms.ToolStripSeparator
	Friend WithEvents btnWebSearch As Windows.Forms.ToolStripSplitButton
	Friend WithEvents dlgFontDialog As System.Windows.Forms.FontDialog
	Friend WithEvents btnStrikeThru As Windows.Forms.ToolStripButton
	Friend WithEvents rtbInfoLanguage As Windows.Forms.RichTextBox
	Friend WithEvents btnUpgrade As Windows.Forms.ToolStripButton
	Friend WithEvents btnTranslate As Windows.Forms.ToolStripButton
	Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
	Friend WithEvents cmbFilters As Windows.Forms.ToolStripComboBox
	Friend WithEvents cmbFilter2 As Windows.Forms.ToolStripComboBox

	''' <summary>
	''' The upper bound of 8 gives nine flags, indexes 0 to 8, all False until set.
	''' </summary>
	Private sortOrderList(8) As Boolean
	''' <summary>
	''' Seven preset integers, indexes 0 to 6.
	''' </summary>
	Private defCol() As Integer = {14, 10, 18, 14, 14, 14, 14}
	' Icons of the lists and tabs (blank, sort up, sort down)
	Private imgList As ImageList
	' Web search engines of btnWebSearch: name and address
	Private webList As List(Of itemTag)
	' Entries found by the last search, and whether its reading stopped on the time limit
	Private entryCount As Integer
	Private timeOut As Boolean
	''' <summary>
	''' InitializeComponent must run first, or SetLanguage and SkinSet would dereference controls
	''' that are still Nothing.
	''' </summary>
	Public Sub New()
		' Cet appel est requis par le concepteur.
		InitializeComponent()

		' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
		SetLanguage()
		SkinSet(IconSize)
	End Sub
	''' <summary>
	''' 0 selects 32-pixel icons and 1 selects 48-pixel icons. Both strips are always set together,
	''' so their icons match. Any other value changes nothing and leaves the current scaling in
	''' place.
	''' </summary>
	Public Sub SkinSet(iSize As Integer)
		Select Case iSize
			Case 0
				Me.tStripMain.ImageScalingSize = New Drawing.Size(32, 32)
				Me.tStripText.ImageScalingSize = New Drawing.Size(32, 32)

			Case 1
				Me.tStripMain.ImageScalingSize = New Drawing.Size(48, 48)
				Me.tStripText.ImageScalingSize = New Drawing.Size(48, 48)
		End Select
	End Sub
	''' <summary>
	''' Replaces every fixed caption with the text for the current interface language. It then
	''' aligns the labels, fills the filter boxes and sets currentLanguageCode. Running it a second
	''' time would add the filter items again.
	''' </summary>
	Private Sub SetLanguage()
		Me.btnCancel.Text = apiMessages_80
		Me.lblLanguageGroupSearch.Text = apiMessages_443
		btnChoose.Text = apiMessages_1490
		Me.ColumnHeader1.Text = apiMessages_154
		Me.ColumnHeader2.Text = apiMessages_1947
		Me.ColumnHeader3.Text = apiMessages_1948
		Me.ColumnHeader4.Text = apiMessages_1949
		Me.ColumnHeader5.Text = apiMessages_1950
		Me.ColumnHeader6.Text = apiMessages_2029
		Me.ColumnHeader7.Text = apiMessages_2030
		lblSearch.Text = apiMessages_443
		btnAdd.Text = apiMessages_1951
		btnLanguageDelete.Text = apiMessages_1952
		btnLanguageCopy.Text = apiMessages_1953
		btnLanguageCompare.Text = apiMessages_1954
		lblLanguageCode.Text = apiMessages_1955
		lblLanguageName.Text = apiMessages_187
		lblLanguageLife.Text = apiMessages_1956
		lblLanguageExtension.Text = apiMessages_1957
		lblLanguageFamily.Text = apiMessages_1958
		lblLanguageSource.Text = apiMessages_1959
		tabInfos.Text = apiMessages_1960
		Me.btnBold.Text = apiMessages_558
		Me.btnItalic.Text = apiMessages_559
		Me.btnUnderline.Text = apiMessages_275
		Me.btnIndex.Text = apiMessages_278
		Me.btnExponent.Text = apiMessages_277
		Me.btnFont.Text = apiMessages_773
		Me.btnWebSearch.Text = apiMessages_2045
		tabSynonyms.Text = apiMessages_1961
		tabDoublons.Text = apiMessages_1962
		tabCousins.Text = apiMessages_1963
		tabEntryHistory.Text = apiMessages_1992
		clnVersionNumber.Text = apiMessages_195
		clnVersionDate.Text = apiMessages_1055
		clnVersionName.Text = apiMessages_1925
		' Each button has its own ToolTip component, so each tip is set on a separate object.
		Me.tlpHistoryClose.SetToolTip(btnHistoryHide, apiMessages_2010)
		Me.tlpDeleteEntry.SetToolTip(btnDeleteEntry, apiMessages_2011)
		Me.tlpEntryRestore.SetToolTip(btnRestoreEntry, apiMessages_2012)
		Me.tlpParentSearch.SetToolTip(btnSeekFamily, apiMessages_2013)
		Me.tlpEntryCancel.SetToolTip(btnLanguageCancel, apiMessages_2014)
		Me.tlpEntrySave.SetToolTip(btnSaveEntry, apiMessages_2015)
		Me.tlpSynonymAdd.SetToolTip(btnSynonymAdd, apiMessages_2016)
		Me.tlpSynonymDelete.SetToolTip(btnSynonymDelete, apiMessages_2017)
		Me.btnHistoryDisplay.Text = apiMessages_2018
		Me.tabNotes.Text = apiMessages_1156
		Me.Text = apiMessages_1985

		' Aligns the labels 8 pixels short of the name box. For example, a box at Left 120 gives
		' 112 for each label in this column.
		Dim labelLeft As Integer = Me.txtLanguageName.Left - 8
		LeftAlignLabel(lblLanguageCode, labelLeft)
		LeftAlignLabel(lblLanguageName, labelLeft)
		LeftAlignLabel(lblLanguageLife, labelLeft)
		LeftAlignLabel(lblLanguageExtension, labelLeft)
		LeftAlignLabel(lblLanguageSource, labelLeft)

		' The search and family labels sit in a second column, aligned the same way against the
		' parent search box.
		labelLeft = Me.txtParentLanguageSearch.Left - 8
		LeftAlignLabel(lblLanguageGroupSearch, labelLeft)
		LeftAlignLabel(lblLanguageFamily, labelLeft)

		' Writes the field names into the second column of rows 0 to 6. lvInfos must already hold
		' at least seven rows with two cells each, or these lines throw. Several of these texts
		' are the same messages used for the matching field labels above.
		Me.lvInfos.Items(0).SubItems(1).Text = apiMessages_187
		Me.lvInfos.Items(1).SubItems(1).Text = apiMessages_1993
		Me.lvInfos.Items(2).SubItems(1).Text = apiMessages_1957
		Me.lvInfos.Items(3).SubItems(1).Text = apiMessages_1956
		Me.lvInfos.Items(4).SubItems(1).Text = apiMessages_1955
		Me.lvInfos.Items(5).SubItems(1).Text = apiMessages_1958
		Me.lvInfos.Items(6).SubItems(1).Text = apiMessages_1959


		' Maps the interface language to its three-letter ISO 639 code, for example
		' languages.german gives "deu". Any other value leaves currentLanguageCode as it was.
		Select Case mainLanguage
			Case languages.french
				currentLanguageCode = "fra"
			Case languages.english
				currentLanguageCode = "eng"
			Case languages.spanish
				currentLanguageCode = "spa"
			Case languages.german
				currentLanguageCode = "deu"
		End Select

		' Items are appended, not replaced, so cmbFilters ends with two entries and cmbFilter2
		' with three.
		Me.cmbFilters.Items.Add(apiMessages_2040)
		Me.cmbFilters.Items.Add(apiMessages_2041)

		Me.cmbFilter2.Items.Add(apiMessages_2042)
		Me.cmbFilter2.Items.Add(apiMessages_2043)
		Me.cmbFilter2.Items.Add(apiMessages_2044)

		' The first entry is selected only after the items exist, because index 0 on an empty
		' combo box throws.
		Me.cmbFilters.SelectedIndex = 0
		Me.cmbFilter2.SelectedIndex = 0
	End Sub

End Class
