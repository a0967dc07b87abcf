Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'mnuTranscriptPrintPreview_File
        '
        Me.mnuTranscriptPrintPreview_File.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptPrintPreview_File.Text = "Aperçu avant impression"
        '
        'mnuTranscriptPrint_File
        '
        Me.mnuTranscriptPrint_File.Name = "mnuTranscriptPrint_File"
        Me.mnuTranscriptPrint_File.Size = New System.Drawing.Size(205, 22)
        Me.mnuTranscriptPrint_File.Text = "Impression..."
        Me.mnuTranscriptPrint_File.ToolTipText = "Impression..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 55)
        '
        'btnSearchReplace_File
        '
        Me.btnSearchReplace_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearchReplace_File.Image = My.Resources.Resources.grp_text_find
        Me.btnSearchReplace_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSearchReplace_File.Name = "btnSearchReplace_File"
        Me.btnSearchReplace_File.Size = New System.Drawing.Size(52, 52)
        Me.btnSearchReplace_File.Text = "Rechercher..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 55)
        '
        'btnDocDescription_File
        '
        Me.btnDocDescription_File.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDocDescription_File.Enabled = False
        Me.btnDocDescription_File.Image = My.Resources.Resources.grp_document_info
        Me.btnDocDescription_File.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnDocDescription_File.Name = "btnDocDescription_File"
        Me.btnDocDescription_File.Size = New System.Drawing.Size(52, 52)
        Me.btnDocDescription_File.Text = "Description du document"
        '
        'tabTextFont
        '
        Me.tabTextFont.Controls.Add(Me.tStripTranscript_Font)
        Me.tabTextFont.Location = New System.Drawing.Point(4, 22)
        Me.tabTextFont.Name = "tabTextFont"
        Me.tabTextFont.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTextFont.Size = New System.Drawing.Size(557, 60)
        Me.tabTextFont.TabIndex = 1
        Me.tabTextFont.Text = "Police"
        Me.tabTextFont.UseVisualStyleBackColor = True
        '
        'tStripTranscript_Font
        '
        Me.tStripTranscript_Font.AutoSize = False
        Me.tStripTranscript_Font.BackColor = System.Drawing.Color.White
        Me.tStripTranscript_Font.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripTranscript_Font.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripTranscript_Font.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp16, Me.btnFontSelect_Font, Me.btnTextBackgroundColor_Font, Me.btnTextColor_Font, Me.btnBold_Font, Me.btnItalic_Font, Me.btnUnderline_Font, Me.btnStrike_Font, Me.btnExp_Font, Me.btnIndex_Font, Me.cmbFontName_Font, Me.cmbFontSize_Font})
        Me.tStripTranscript_Font.Location = New System.Drawing.Point(3, 3)
        Me.tStripTranscript_Font.Name = "tStripTranscript_Font"
        Me.tStripTranscript_Font.Size = New System.Drawing.Size(551, 55)
        Me.tStripTranscript_Font.TabIndex = 4
        Me.tStripTranscript_Font.Text = "Imprimer..."
        '
        'btnHelp16
        '
        Me.btnHelp16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp16.Image = My.Resources.Resources.grp_Help
        Me.btnHelp16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp16.Name = "btnHelp16"
        Me.btnHelp16.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp16.Visible = False
        '
        'btnFontSelect_Font
        '
        Me.btnFontSelect_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFontSelect_Font.Image = My.Resources.Resources.grp_font
        Me.btnFontSelect_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnFontSelect_Font.Name = "btnFontSelect_Font"
        Me.btnFontSelect_Font.Size = New System.Drawing.Size(52, 52)
        Me.btnFontSelect_Font.Text = "Police de caractères"
        '
        'btnTextBackgroundColor_Font
        '
        Me.btnTextBackgroundColor_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextBackgroundColor_Font.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEnlightYellow_Font, Me.mnuEnlightCyan_Font, Me.mnuEnlightLightGreen_Font, Me.mnuEnlightDeepGreen_Font, Me.mnuEnlightOrange_Font, Me.mnuEnlightPink_Font, Me.mnuEnlightRed_Font, Me.mnuEnlightBlue_Font, Me.ToolStripSeparator39, Me.mnuEnlightCancel_Font, Me.ToolStripSeparator40, Me.mnuEnlightOther_Font})
        Me.btnTextBackgroundColor_Font.Image = My.Resources.Resources.grp_text_rich_colored
        Me.btnTextBackgroundColor_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextBackgroundColor_Font.Name = "btnTextBackgroundColor_Font"
        Me.btnTextBackgroundColor_Font.Size = New System.Drawing.Size(64, 52)
        Me.btnTextBackgroundColor_Font.Text = "Surligner le texte"
        '
        'mnuEnlightYellow_Font
        '
        Me.mnuEnlightYellow_Font.Image = My.Resources.Resources.grp_highlight_yellow
        Me.mnuEnlightYellow_Font.Name = "mnuEnlightYellow_Font"
        Me.mnuEnlightYellow_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightYellow_Font.Text = "Jaune"
        '
        'mnuEnlightCyan_Font
        '
        Me.mnuEnlightCyan_Font.Image = My.Resources.Resources.grp_highlight_cyan
        Me.mnuEnlightCyan_Font.Name = "mnuEnlightCyan_Font"
        Me.mnuEnlightCyan_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightCyan_Font.Text = "Cyan"
        '
        'mnuEnlightLightGreen_Font
        '
        Me.mnuEnlightLightGreen_Font.Image = My.Resources.Resources.grp_highlight_lightgreen
        Me.mnuEnlightLightGreen_Font.Name = "mnuEnlightLightGreen_Font"
        Me.mnuEnlightLightGreen_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightLightGreen_Font.Text = "Vert clair"
        '
        'mnuEnlightDeepGreen_Font
        '
        Me.mnuEnlightDeepGreen_Font.Image = My.Resources.Resources.grp_highlight_deepgreen
        Me.mnuEnlightDeepGreen_Font.Name = "mnuEnlightDeepGreen_Font"
        Me.mnuEnlightDeepGreen_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightDeepGreen_Font.Text = "Vert foncé"
        '
        'mnuEnlightOrange_Font
        '
        Me.mnuEnlightOrange_Font.Image = My.Resources.Resources.grp_highlight_orange
        Me.mnuEnlightOrange_Font.Name = "mnuEnlightOrange_Font"
        Me.mnuEnlightOrange_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightOrange_Font.Text = "Orange"
        '
        'mnuEnlightPink_Font
        '
        Me.mnuEnlightPink_Font.Image = My.Resources.Resources.grp_highlight_pink
        Me.mnuEnlightPink_Font.Name = "mnuEnlightPink_Font"
        Me.mnuEnlightPink_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightPink_Font.Text = "Rose"
        '
        'mnuEnlightRed_Font
        '
        Me.mnuEnlightRed_Font.Image = My.Resources.Resources.grp_highlight_red
        Me.mnuEnlightRed_Font.Name = "mnuEnlightRed_Font"
        Me.mnuEnlightRed_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightRed_Font.Text = "Rouge"
        '
        'mnuEnlightBlue_Font
        '
        Me.mnuEnlightBlue_Font.Image = My.Resources.Resources.grp_highlight_blue
        Me.mnuEnlightBlue_Font.Name = "mnuEnlightBlue_Font"
        Me.mnuEnlightBlue_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightBlue_Font.Text = "Bleu"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEnlightCancel_Font
        '
        Me.mnuEnlightCancel_Font.Name = "mnuEnlightCancel_Font"
        Me.mnuEnlightCancel_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightCancel_Font.Text = "Supprimer le surlignage"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(196, 6)
        '
        'mnuEnlightOther_Font
        '
        Me.mnuEnlightOther_Font.Name = "mnuEnlightOther_Font"
        Me.mnuEnlightOther_Font.Size = New System.Drawing.Size(199, 22)
        Me.mnuEnlightOther_Font.Text = "Autres couleurs..."
        '
        'btnTextColor_Font
        '
        Me.btnTextColor_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTextColor_Font.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetForeColorBlack_Font, Me.mnuSetForeColorRed_Font, Me.mnuSetForeColorGreen_Font, Me.mnuSetForeColorBlue_Font, Me.ToolStripSeparator42, Me.mnuSetForeColorOther_Font})
        Me.btnTextColor_Font.Image = My.Resources.Resources.grp_palette_text
        Me.btnTextColor_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnTextColor_Font.Name = "btnTextColor_Font"
        Me.btnTextColor_Font.Size = New System.Drawing.Size(64, 52)
        Me.btnTextColor_Font.Text = "Couleur d'écriture"
        '
        'mnuSetForeColorBlack_Font
        '
        Me.mnuSetForeColorBlack_Font.Image = My.Resources.Resources.grp_letter_black
        Me.mnuSetForeColorBlack_Font.Name = "mnuSetForeColorBlack_Font"
        Me.mnuSetForeColorBlack_Font.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorBlack_Font.Text = "Noir"
        '
        'mnuSetForeColorRed_Font
        '
        Me.mnuSetForeColorRed_Font.Image = My.Resources.Resources.grp_letter_red
        Me.mnuSetForeColorRed_Font.Name = "mnuSetForeColorRed_Font"
        Me.mnuSetForeColorRed_Font.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorRed_Font.Text = "Rouge"
        '
        'mnuSetForeColorGreen_Font
        '
        Me.mnuSetForeColorGreen_Font.Image = My.Resources.Resources.grp_letter_green
        Me.mnuSetForeColorGreen_Font.Name = "mnuSetForeColorGreen_Font"
        Me.mnuSetForeColorGreen_Font.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorGreen_Font.Text = "Vert"
        '
        'mnuSetForeColorBlue_Font
        '
        Me.mnuSetForeColorBlue_Font.Image = My.Resources.Resources.grp_letter_blue
        Me.mnuSetForeColorBlue_Font.Name = "mnuSetForeColorBlue_Font"
        Me.mnuSetForeColorBlue_Font.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorBlue_Font.Text = "Bleu"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(152, 6)
        '
        'mnuSetForeColorOther_Font
        '
        Me.mnuSetForeColorOther_Font.Image = My.Resources.Resources.grp_palette_text
        Me.mnuSetForeColorOther_Font.Name = "mnuSetForeColorOther_Font"
        Me.mnuSetForeColorOther_Font.Size = New System.Drawing.Size(155, 22)
        Me.mnuSetForeColorOther_Font.Text = "Autre couleur..."
        '
        'btnBold_Font
        '
        Me.btnBold_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBold_Font.Image = My.Resources.Resources.grp_text_bold
        Me.btnBold_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnBold_Font.Name = "btnBold_Font"
        Me.btnBold_Font.Size = New System.Drawing.Size(52, 52)
        Me.btnBold_Font.Text = "Caractères gras"
        '
        'btnItalic_Font
        '
        Me.btnItalic_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnItalic_Font.Image = My.Resources.Resources.grp_text_italics
        Me.btnItalic_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnItalic_Font.Name = "btnItalic_Font"
        Me.btnItalic_Font.Size = New System.Drawing.Size(52, 52)
        Me.btnItalic_Font.Text = "Italiques"
        '
        'btnUnderline_Font
        '
        Me.btnUnderline_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUnderline_Font.Image = My.Resources.Resources.grp_text_underlined
        Me.btnUnderline_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnUnderline_Font.Name = "btnUnderline_Font"
        Me.btnUnderline_Font.Size = New System.Drawing.Size(52, 52)
        Me.btnUnderline_Font.Text = "Souligné"
        '
        'btnStrike_Font
        '
        Me.btnStrike_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStrike_Font.Image = My.Resources.Resources.grp_text_strike
        Me.btnStrike_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnStrike_Font.Name = "btnStrike_Font"
        Me.btnStrike_Font.Size = New System.Drawing.Size(52, 52)
        Me.btnStrike_Font.Text = "Barré"
        '
        'btnExp_Font
        '
        Me.btnExp_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExp_Font.Image = My.Resources.Resources.grp_text_exponent
        Me.btnExp_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnExp_Font.Name = "btnExp_Font"
        Me.btnExp_Font.Size = New System.Drawing.Size(52, 52)
        Me.btnExp_Font.Text = "Mettre en exposant"
        '
        'btnIndex_Font
        '
        Me.btnIndex_Font.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnIndex_Font.Image = My.Resources.Resources.grp_text_index
        Me.btnIndex_Font.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnIndex_Font.Name = "btnIndex_Font"
        Me.btnIndex_Font.Size = New System.Drawing.Size(52, 52)
        Me.btnIndex_Font.Text = "Mettre en index"
        '
        'cmbFontName_Font
        '
        Me.cmbFontName_Font.Name = "cmbFontName_Font"
        Me.cmbFontName_Font.Size = New System.Drawing.Size(250, 23)
        Me.cmbFontName_Font.Sorted = True
        '
        'cmbFontSize_Font
        '
        Me.cmbFontSize_Font.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "28", "32", "36", "48", "56", "72"})
        Me.cmbFontSize_Font.Name = "cmbFontSize_Font"
        Me.cmbFontSize_Font.Size = New System.Drawing.Size(75, 23)
        '
        'tabTextParagraph
        '
        Me.tabTextParagraph.Controls.Add(Me.tStripTranscript_Paragraph)
        Me.tabTextParagraph.Location = New System.Drawing.Point(4, 22)
        Me.tabTextParagraph.Name = "tabTextParagraph"
        Me.tabTextParagraph.Size = New System.Drawing.Size(557, 60)
        Me.tabTextParagraph.TabIndex = 2
        Me.tabTextParagraph.Text = "Paragraphe"
        Me.tabTextParagraph.UseVisualStyleBackColor = True
        '
        'tStripTranscript_Paragraph
        '
        Me.tStripTranscript_Paragraph.AutoSize = False
        Me.tStripTranscript_Paragraph.BackColor = System.Drawing.Color.White
        Me.tStripTranscript_Paragraph.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripTranscript_Paragraph.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripTranscript_Paragraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp17, Me.btnJustifyLeft_Paragraph, Me.btnJustifyCenter_Pararaph, Me.btnJustifyRight_Paragraph, Me.ToolStripSeparator17, Me.btnLineCount_Paragraph, Me.btnPageBreak_Paragraph})
        Me.tStripTranscript_Paragraph.Location = New System.Drawing.Point(0, 0)
        Me.tStripTranscript_Paragraph.Name = "tStripTranscript_Paragraph"
        Me.tStripTranscript_Paragraph.Size = New System.Drawing.Size(557, 55)
        Me.tStripTranscript_Paragraph.TabIndex = 4
        Me.tStripTranscript_Paragraph.Text = "Imprimer..."
        '
        'btnHelp17
        '
        Me.btnHelp17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp17.Image = My.Resources.Resources.grp_Help
        Me.btnHelp17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp17.Name = "btnHelp17"
        Me.btnHelp17.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp17.Visible = False
        '
        'btnJustifyLeft_Paragraph
        '
        Me.btnJustifyLeft_Paragraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyLeft_Paragraph.Image = My.Resources.Resources.grp_text_align_left
        Me.btnJustifyLeft_Paragraph.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyLeft_Paragraph.Name = "btnJustifyLeft_Paragraph"
        Me.btnJustifyLeft_Paragraph.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyLeft_Paragraph.Text = "Aligner à gauche"
        '
        'btnJustifyCenter_Pararaph
        '
        Me.btnJustifyCenter_Pararaph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyCenter_Pararaph.Image = My.Resources.Resources.grp_text_align_center
        Me.btnJustifyCenter_Pararaph.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyCenter_Pararaph.Name = "btnJustifyCenter_Pararaph"
        Me.btnJustifyCenter_Pararaph.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyCenter_Pararaph.Text = "Centrer"
        '
        'btnJustifyRight_Paragraph
        '
        Me.btnJustifyRight_Paragraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJustifyRight_Paragraph.Image = My.Resources.Resources.grp_text_align_right
        Me.btnJustifyRight_Paragraph.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnJustifyRight_Paragraph.Name = "btnJustifyRight_Paragraph"
        Me.btnJustifyRight_Paragraph.Size = New System.Drawing.Size(52, 52)
        Me.btnJustifyRight_Paragraph.Text = "Aligner à droite"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 55)
        '
        'btnLineCount_Paragraph
        '
        Me.btnLineCount_Paragraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineCount_Paragraph.Image = My.Resources.Resources.grp_linecount
        Me.btnLineCount_Paragraph.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnLineCount_Paragraph.Name = "btnLineCount_Paragraph"
        Me.btnLineCount_Paragraph.Size = New System.Drawing.Size(52, 52)
        Me.btnLineCount_Paragraph.Text = "Numérotation des lignes"
        '
        'btnPageBreak_Paragraph
        '
        Me.btnPageBreak_Paragraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPageBreak_Paragraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNextFolio_Paragraph, Me.mnuNextDocument_Paragraph, Me.mnuCustomPageBreak_Paragraph})
        Me.btnPageBreak_Paragraph.Image = My.Resources.Resources.grp_page_break
        Me.btnPageBreak_Paragraph.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnPageBreak_Paragraph.Name = "btnPageBreak_Paragraph"
        Me.btnPageBreak_Paragraph.Size = New System.Drawing.Size(64, 52)
        Me.btnPageBreak_Paragraph.Text = "Insérer un saut de page..."
        '
        'mnuNextFolio_Paragraph
        '
        Me.mnuNextFolio_Paragraph.Name = "mnuNextFolio_Paragraph"
        Me.mnuNextFolio_Paragraph.Size = New System.Drawing.Size(149, 22)
        Me.mnuNextFolio_Paragraph.Text = "Folio suivant"
        '
        'mnuNextDocument_Paragraph
        '
        Me.mnuNextDocument_Paragraph.Name = "mnuNextDocument_Paragraph"
        Me.mnuNextDocument_Paragraph.Size = New System.Drawing.Size(149, 22)
        Me.mnuNextDocument_Paragraph.Text = "Vue suivante"
        '
        'mnuCustomPageBreak_Paragraph
        '
        Me.mnuCustomPageBreak_Paragraph.Name = "mnuCustomPageBreak_Paragraph"
        Me.mnuCustomPageBreak_Paragraph.Size = New System.Drawing.Size(149, 22)
        Me.mnuCustomPageBreak_Paragraph.Text = "Personnalisé..."
        '
        'tabTextLinks
        '
        Me.tabTextLinks.Controls.Add(Me.tStripTranscript_Links)
        Me.tabTextLinks.Location = New System.Drawing.Point(4, 22)
        Me.tabTextLinks.Name = "tabTextLinks"
        Me.tabTextLinks.Size = New System.Drawing.Size(557, 60)
        Me.tabTextLinks.TabIndex = 3
        Me.tabTextLinks.Text = "Liens"
        Me.tabTextLinks.UseVisualStyleBackColor = True
        '
        'tStripTranscript_Links
        '
        Me.tStripTranscript_Links.AutoSize = False
        Me.tStripTranscript_Links.BackColor = System.Drawing.Color.White
        Me.tStripTranscript_Links.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStripTranscript_Links.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tStripTranscript_Links.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp18, Me.btnLineCount_Links, Me.btnSearchReplace_Links, Me.ToolStripSeparator19, Me.btnShowLinks_Links, Me.btnHideLinks_Links, Me.btnRtfExternalEditor_Links, Me.btnDocDescription_Links, Me.btnProjectImport_Links, Me.btnProjectExport_Links, Me.btnOpenMatchingMedia_Links})
        Me.tStripTranscript_Links.Location = New System.Drawing.Point(0, 0)
        Me.tStripTranscript_Links.Name = "tStripTranscript_Links"
        Me.tStripTranscript_Links.Size = New System.Drawing.Size(557, 55)
        Me.tStripTranscript_Links.TabIndex = 4
        Me.tStripTranscript_Links.Text = "Imprimer..."
        '
        'btnHelp18
        '
        Me.btnHelp18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp18.Image = My.Resources.Resources.grp_Help
        Me.btnHelp18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp18.Name = "btnHelp18"
        Me.btnHelp18.Size = New System.Drawing.Size(52, 52)
        Me.btnHelp18.Visible = False
        '
        'btnLineCount_Links
        '
        Me.btnLineCount_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLineCount_Links.Image = My.Resources.Resources.grp_linecount
        Me.btnLineCount_Links.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnLineCount_Links.Name = "btnLineCount_Links"
        Me.btnLineCount_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnLineCount_Links.Text = "Numérotation des lignes"
        '
        'btnSearchReplace_Links
        '
        Me.btnSearchReplace_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearchReplace_Links.Image = My.Resources.Resources.grp_text_find
        Me.btnSearchReplace_Links.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnSearchReplace_Links.Name = "btnSearchReplace_Links"
        Me.btnSearchReplace_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnSearchReplace_Links.Text = "Rechercher..."
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 55)
        '
        'btnShowLinks_Links
        '
        Me.btnShowLinks_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShowLinks_Links.Image = My.Resources.Resources.grp_lock_delete
        Me.btnShowLinks_Links.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnShowLinks_Links.Name = "btnShowLinks_Links"
        Me.btnShowLinks_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnShowLinks_Links.Text = "Visualiser les liens avec les repères"
        Me.btnShowLinks_Links.Visible = False
        '
        'btnHideLinks_Links
        '
        Me.btnHideLinks_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHideLinks_Links.Image = My.Resources.Resources.grp_lock
        Me.btnHideLinks_Links.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnHideLinks_Links.Name = "btnHideLinks_Links"
        Me.btnHideLinks_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnHideLinks_Links.Text = "Ne plus suivre les repères"
        Me.btnHideLinks_Links.Visible = False
        '
        'btnRtfExternalEditor_Links
        '
        Me.btnRtfExternalEditor_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRtfExternalEditor_Links.Image = My.Resources.Resources.grp_document_out
        Me.btnRtfExternalEditor_Links.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnRtfExternalEditor_Links.Name = "btnRtfExternalEditor_Links"
        Me.btnRtfExternalEditor_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnRtfExternalEditor_Links.Text = "Utiliser un éditeur externe"
        '
        'btnDocDescription_Links
        '
        Me.btnDocDescription_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDocDescription_Links.Enabled = False
        Me.btnDocDescription_Links.Image = My.Resources.Resources.grp_document_info
        Me.btnDocDescription_Links.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btnDocDescription_Links.Name = "btnDocDescription_Links"
        Me.btnDocDescription_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnDocDescription_Links.Text = "Description du document"
        '
        'btnProjectImport_Links
        '
        Me.btnProjectImport_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProjectImport_Links.Image = My.Resources.Resources.grp_textimage_add
        Me.btnProjectImport_Links.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProjectImport_Links.Name = "btnProjectImport_Links"
        Me.btnProjectImport_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnProjectImport_Links.Text = "Importer un projet"
        '
        'btnProjectExport_Links
        '
        Me.btnProjectExport_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProjectExport_Links.Enabled = False
        Me.btnProjectExport_Links.Image = My.Resources.Resources.grp_textimage_export
        Me.btnProjectExport_Links.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProjectExport_Links.Name = "btnProjectExport_Links"
        Me.btnProjectExport_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnProjectExport_Links.Text = "Exporter le projet"
        '
        'btnOpenMatchingMedia_Links
        '
        Me.btnOpenMatchingMedia_Links.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpenMatchingMedia_Links.Enabled = False
        Me.btnOpenMatchingMedia_Links.Image = My.Resources.Resources.grp_image_add
        Me.btnOpenMatchingMedia_Links.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpenMatchingMedia_Links.Name = "btnOpenMatchingMedia_Links"
        Me.btnOpenMatchingMedia_Links.Size = New System.Drawing.Size(52, 52)
        Me.btnOpenMatchingMedia_Links.Text = "Ouvrir l'image correspondante à ce texte"
        '
        'pnlTxtZoom
        '
        Me.pnlTxtZoom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pnlTxtZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTxtZoom.Controls.Add(Me.btnHelp12)
        Me.pnlTxtZoom.Controls.Add(Me.lblSpacedFont)
        Me.pnlTxtZoom.Controls.Add(Me.chkTextAutoAdjust)
        Me.pnlTxtZoom.Controls.Add(Me.lblFontSize)
        Me.pnlTxtZoom.Controls.Add(Me.lblFontShow)
        Me.pnlTxtZoom.Controls.Add(Me.lblTextName)
        Me.pnlTxtZoom.Controls.Add(Me.lblTextCoordinates)
        Me.pnlTxtZoom.Controls.Add(Me.eSlTextZoom)
        Me.pnlTxtZoom.Location = New System.Drawing.Point(0, 310)
        Me.pnlTxtZoom.Name = "pnlTxtZoom"
        Me.pnlTxtZoom.Size = New System.Drawing.Size(973, 49)
        Me.pnlTxtZoom.TabIndex = 8
        '
        'btnHelp12
        '
        Me.btnHelp12.Image = My.Resources.Resources.grp_Help
        Me.btnHelp12.Location = New System.Drawing.Point(260, 0)
        Me.btnHelp12.Name = "btnHelp12"
        Me.btnHelp12.Size = New System.Drawing.Size(48, 48)
        Me.btnHelp12.TabIndex = 13
        Me.btnHelp12.UseVisualStyleBackColor = True
        Me.btnHelp12.Visible = False
        '
        'lblSpacedFont
        '
        Me.lblSpacedFont.AutoSize = True
        Me.lblSpacedFont.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpacedFont.Location = New System.Drawing.Point(690, 4)
        Me.lblSpacedFont.Name = "lblSpacedFont"
        Me.lblSpacedFont.Size = New System.Drawing.Size(111, 16)
        Me.lblSpacedFont.TabIndex = 12
        Me.lblSpacedFont.Text = "courrier font"
        Me.lblSpacedFont.Visible = False
        '
        'chkTextAutoAdjust
        '
        Me.chkTextAutoAdjust.AutoSize = True
        Me.chkTextAutoAdjust.Location = New System.Drawing.Point(116, 4)
        Me.chkTextAutoAdjust.Name = "chkTextAutoAdjust"
        Me.chkTextAutoAdjust.Size = New System.Drawing.Size(135, 17)
        Me.chkTextAutoAdjust.TabIndex = 12
        Me.chkTextAutoAdjust.Text = "Ajuster largeur de page"
        Me.chkTextAutoAdjust.UseVisualStyleBackColor = True
        Me.chkTextAutoAdjust.Visible = False
        '
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontSize.Location = New System.Drawing.Point(622, 3)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(2, 18)
        Me.lblFontSize.TabIndex = 11
        '
        'lblFontShow
        '
        Me.lblFontShow.AutoSize = True
        Me.lblFontShow.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblFontShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontShow.Location = New System.Drawing.Point(495, 3)
        Me.lblFontShow.Name = "lblFontShow"
        Me.lblFontShow.Size = New System.Drawing.Size(2, 18)
        Me.lblFontShow.TabIndex = 10
        '
        'lblTextName
        '
        Me.lblTextName.AutoSize = True
        Me.lblTextName.Location = New System.Drawing.Point(313, 32)
        Me.lblTextName.Name = "lblTextName"
        Me.lblTextName.Size = New System.Drawing.Size(116, 13)
        Me.lblTextName.TabIndex = 9
        Me.lblTextName.Text = "<Aucune transcription>"
        '
        'lblTextCoordinates
        '
        Me.lblTextCoordinates.AutoSize = True
        Me.lblTextCoordinates.Location = New System.Drawing.Point(313, 5)
        Me.lblTextCoordinates.Name = "lblTextCoordinates"
        Me.lblTextCoordinates.Size = New System.Drawing.Size(93, 13)
        Me.lblTextCoordinates.TabIndex = 8
        Me.lblTextCoordinates.Text = "Ligne 1 Colonne 1"
        '
        'eSlTextZoom
        '
        Me.eSlTextZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.eSlTextZoom.decimalPoint = 0
        Me.eSlTextZoom.displayMode = 1
        Me.eSlTextZoom.increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.eSlTextZoom.Location = New System.Drawing.Point(3, 3)
        Me.eSlTextZoom.maximum = 400
        Me.eSlTextZoom.minimum = 50
        Me.eSlTextZoom.Name = "eSlTextZoom"
        Me.eSlTextZoom.pText = "Zoom texte"
        Me.eSlTextZoom.ResetByClick = True
        Me.eSlTextZoom.ResetValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.eSlTextZoom.Size = New System.Drawing.Size(251, 42)
        Me.eSlTextZoom.smallChange = 5
        Me.eSlTextZoom.TabIndex = 7
        Me.eSlTextZoom.tickFrequency = 10
        Me.eSlTextZoom.tickStyle = 1
        Me.eSlTextZoom.value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'pnlVRuller
        '
        Me.pnlVRuller.Controls.Add(Me.btnHelp13)
        Me.pnlVRuller.Location = New System.Drawing.Point(3, 88)
        Me.pnlVRuller.Name = "pnlVRuller"
        Me.pnlVRuller.Size = New System.Drawing.Size(57, 60)
        Me.pnlVRuller.TabIndex = 9
        Me.pnlVRuller.Visible = False
        '
        'btnHelp13
        '
        Me.btnHelp13.Image = My.Resources.Resources.grp_Help
        Me.btnHelp13.Location = New System.Drawing.Point(4, 4)
        Me.btnHelp13.Name = "btnHelp13"
        Me.btnHelp13.Size = New System.Drawing.Size(48, 48)
        Me.btnHelp13.TabIndex = 14
        Me.btnHelp13.UseVisualStyleBackColor = True
        Me.btnHelp13.Visible = False
        '
        'tmrTrackBar
        '
        Me.tmrTrackBar.Interval = 500
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1175, 826)
        Me.Controls.Add(Me.sContMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(640, 512)
        Me.Name = "frmMain"
        Me.Opacity = 0.01R
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.mnuContrast.ResumeLayout(False)
        Me.mnuVruller.ResumeLayout(False)
        Me.mnuMarkers.ResumeLayout(False)
        Me.mnuPageBreakOptions.ResumeLayout(False)
        Me.sContMain.Panel1.ResumeLayout(False)
        Me.sContMain.Panel1.PerformLayout()
        Me.sContMain.Panel2.ResumeLayout(False)
        CType(Me.sContMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sContMain.ResumeLayout(False)
        Me.tabImageMenu.ResumeLayout(False)
        Me.tabMediaEssential.ResumeLayout(False)
        Me.tStripMediaEssential.ResumeLayout(False)
        Me.tStripMediaEssential.PerformLayout()
        Me.tabMediaMenuAll.ResumeLayout(False)
        Me.tStripMedia.ResumeLayout(False)
        Me.tStripMedia.PerformLayout()
        Me.tabMediaDisposition.ResumeLayout(False)
        Me.tStripDisposition.ResumeLayout(False)
        Me.tStripDisposition.PerformLayout()
        Me.tabMediaList.ResumeLayout(False)
        Me.tStripMediaList.ResumeLayout(False)
        Me.tStripMediaList.PerformLayout()
        Me.tabMediaSettings.ResumeLayout(False)
        Me.tStripSettings.ResumeLayout(False)
        Me.tStripSettings.PerformLayout()
        Me.tabMediaFiles.ResumeLayout(False)
        Me.tStripMediaFiles.ResumeLayout(False)
        Me.tStripMediaFiles.PerformLayout()
        Me.tabMarkers.ResumeLayout(False)
        Me.tStripMarkerFrame.ResumeLayout(False)
        Me.tStripMarkerFrame.PerformLayout()
        Me.tStripMarkersModify.ResumeLayout(False)
        Me.tStripMarkersModify.PerformLayout()
        Me.tStripMarkersShow.ResumeLayout(False)
        Me.tStripMarkersShow.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.tStripAdvanced.ResumeLayout(False)
        Me.tStripAdvanced.PerformLayout()
        Me.pnlTools.ResumeLayout(False)
        Me.pnlStrip.ResumeLayout(False)
        Me.tStripImageProcess.ResumeLayout(False)
        Me.tStripImageProcess.PerformLayout()
        CType(Me.pnlPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctGeometryPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTools.ResumeLayout(False)
        Me.tabEssential.ResumeLayout(False)
        Me.tabEssential.PerformLayout()
        CType(Me.trbLumOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbCombinedContrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageContrast.ResumeLayout(False)
        Me.tabPageContrast.PerformLayout()
        Me.tabPageLight.ResumeLayout(False)
        Me.tabPageLight.PerformLayout()
        Me.pnRdSelectMode.ResumeLayout(False)
        Me.pnRdSelectMode.PerformLayout()
        CType(Me.pctPeriodicScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMeasure.ResumeLayout(False)
        Me.tabMeasure.PerformLayout()
        CType(Me.pnlHistPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlHistPre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFilters.ResumeLayout(False)
        Me.tabFilters.PerformLayout()
        Me.pnlAdvancedFilter.ResumeLayout(False)
        Me.tabInk.ResumeLayout(False)
        Me.tabInk.PerformLayout()
        Me.pnlInkIsBusy.ResumeLayout(False)
        Me.pnlInkIsBusy.PerformLayout()
        Me.pnlInkFull.ResumeLayout(False)
        Me.tabContrastByZones.ResumeLayout(False)
        Me.tabContrastByZones.PerformLayout()
        Me.tabGeometry.ResumeLayout(False)
        Me.tabGeometry.PerformLayout()
        Me.pnlZoom.ResumeLayout(False)
        Me.pnlZoom.PerformLayout()
        Me.tabTextButtons.ResumeLayout(False)
        Me.tabTextEssential.ResumeLayout(False)
        Me.tStripTextEssential.ResumeLayout(False)
        Me.tStripTextEssential.PerformLayout()
        Me.tabTextAll.ResumeLayout(False)
        Me.tStripTranscript_All.ResumeLayout(False)
        Me.tStripTranscript_All.PerformLayout()
        Me.tabTextFile.ResumeLayout(False)
        Me.tStripTranscript_File.ResumeLayout(False)
        Me.tStripTranscript_File.PerformLayout()
        Me.tabTextFont.ResumeLayout(False)
        Me.tStripTranscript_Font.ResumeLayout(False)
        Me.tStripTranscript_Font.PerformLayout()
        Me.tabTextParagraph.ResumeLayout(False)
        Me.tStripTranscript_Paragraph.ResumeLayout(False)
        Me.tStripTranscript_Paragraph.PerformLayout()
        Me.tabTextLinks.ResumeLayout(False)
        Me.tStripTranscript_Links.ResumeLayout(False)
        Me.tStripTranscript_Links.PerformLayout()
        Me.pnlTxtZoom.ResumeLayout(False)
        Me.pnlTxtZoom.PerformLayout()
        Me.pnlVRuller.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
