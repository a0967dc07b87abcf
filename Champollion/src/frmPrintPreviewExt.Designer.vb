<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPreviewExt
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsPreview = New System.Windows.Forms.ToolStrip()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.sepPrint = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOnePage = New System.Windows.Forms.ToolStripButton()
        Me.btnTwoPagesH = New System.Windows.Forms.ToolStripButton()
        Me.btnTwoPagesV = New System.Windows.Forms.ToolStripButton()
        Me.btnFourPages = New System.Windows.Forms.ToolStripButton()
        Me.sepPages = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPreviousPage = New System.Windows.Forms.ToolStripButton()
        Me.lblPage = New System.Windows.Forms.ToolStripLabel()
        Me.btnNextPage = New System.Windows.Forms.ToolStripButton()
        Me.sepOptions = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrintDescription = New System.Windows.Forms.ToolStripButton()
        Me.btnCenterImage = New System.Windows.Forms.ToolStripButton()
        Me.btnNoEnlarge = New System.Windows.Forms.ToolStripButton()
        Me.btnPrintMarkers = New System.Windows.Forms.ToolStripButton()
        Me.btnPrintTranscription = New System.Windows.Forms.ToolStripButton()
        Me.btnNumberLines = New System.Windows.Forms.ToolStripButton()
        Me.ppcPreview = New System.Windows.Forms.PrintPreviewControl()
        Me.tsPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsPreview
        '
        Me.tsPreview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint, Me.sepPrint, Me.btnOnePage, Me.btnTwoPagesH, Me.btnTwoPagesV, Me.btnFourPages, Me.sepPages, Me.btnPreviousPage, Me.lblPage, Me.btnNextPage, Me.sepOptions, Me.btnPrintDescription, Me.btnCenterImage, Me.btnNoEnlarge, Me.btnPrintMarkers, Me.btnPrintTranscription, Me.btnNumberLines})
        Me.tsPreview.Location = New System.Drawing.Point(0, 0)
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(784, 25)
        Me.tsPreview.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrint.Image = Global.Champollion.My.Resources.Resources.grp_printer
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "Imprimer"
        '
        'sepPrint
        '
        Me.sepPrint.Name = "sepPrint"
        '
        'btnOnePage
        '
        Me.btnOnePage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOnePage.Image = Global.Champollion.My.Resources.Resources.grp_preview_1x1
        Me.btnOnePage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOnePage.Name = "btnOnePage"
        Me.btnOnePage.Text = "Voir 1 page"
        '
        'btnTwoPagesH
        '
        Me.btnTwoPagesH.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTwoPagesH.Image = Global.Champollion.My.Resources.Resources.grp_preview_1x2
        Me.btnTwoPagesH.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTwoPagesH.Name = "btnTwoPagesH"
        Me.btnTwoPagesH.Text = "Voir 2 pages, horizontalement"
        '
        'btnTwoPagesV
        '
        Me.btnTwoPagesV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTwoPagesV.Image = Global.Champollion.My.Resources.Resources.grp_preview_2x1
        Me.btnTwoPagesV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTwoPagesV.Name = "btnTwoPagesV"
        Me.btnTwoPagesV.Text = "Voir 2 pages, verticalement"
        '
        'btnFourPages
        '
        Me.btnFourPages.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFourPages.Image = Global.Champollion.My.Resources.Resources.grp_preview_2x2
        Me.btnFourPages.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFourPages.Name = "btnFourPages"
        Me.btnFourPages.Text = "Voir 4 pages"
        '
        'sepPages
        '
        Me.sepPages.Name = "sepPages"
        '
        'btnPreviousPage
        '
        Me.btnPreviousPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPreviousPage.Image = Global.Champollion.My.Resources.Resources.grp_navigate_left
        Me.btnPreviousPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPreviousPage.Name = "btnPreviousPage"
        Me.btnPreviousPage.Text = "Page précédente"
        '
        'lblPage
        '
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Text = "Page 1"
        '
        'btnNextPage
        '
        Me.btnNextPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNextPage.Image = Global.Champollion.My.Resources.Resources.grp_navigate_right
        Me.btnNextPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNextPage.Name = "btnNextPage"
        Me.btnNextPage.Text = "Page suivante"
        '
        'sepOptions
        '
        Me.sepOptions.Name = "sepOptions"
        '
        'btnPrintDescription
        '
        Me.btnPrintDescription.Checked = True
        Me.btnPrintDescription.CheckOnClick = True
        Me.btnPrintDescription.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnPrintDescription.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPrintDescription.Name = "btnPrintDescription"
        Me.btnPrintDescription.Text = "Imprimer la description du projet"
        '
        'btnCenterImage
        '
        Me.btnCenterImage.Checked = True
        Me.btnCenterImage.CheckOnClick = True
        Me.btnCenterImage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnCenterImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnCenterImage.Name = "btnCenterImage"
        Me.btnCenterImage.Text = "Centrer l'image"
        '
        'btnNoEnlarge
        '
        Me.btnNoEnlarge.Checked = True
        Me.btnNoEnlarge.CheckOnClick = True
        Me.btnNoEnlarge.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnNoEnlarge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnNoEnlarge.Name = "btnNoEnlarge"
        Me.btnNoEnlarge.Text = "Ne pas aggrandir l'image"
        '
        'btnPrintMarkers
        '
        Me.btnPrintMarkers.Checked = True
        Me.btnPrintMarkers.CheckOnClick = True
        Me.btnPrintMarkers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnPrintMarkers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPrintMarkers.Name = "btnPrintMarkers"
        Me.btnPrintMarkers.Text = "Imprimer les repères"
        '
        'btnPrintTranscription
        '
        Me.btnPrintTranscription.Checked = True
        Me.btnPrintTranscription.CheckOnClick = True
        Me.btnPrintTranscription.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnPrintTranscription.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPrintTranscription.Name = "btnPrintTranscription"
        Me.btnPrintTranscription.Text = "Imprimer la transcription"
        '
        'btnNumberLines
        '
        Me.btnNumberLines.Checked = True
        Me.btnNumberLines.CheckOnClick = True
        Me.btnNumberLines.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btnNumberLines.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnNumberLines.Name = "btnNumberLines"
        Me.btnNumberLines.Text = "Numéroter les lignes"
        '
        'ppcPreview
        '
        Me.ppcPreview.AutoZoom = True
        Me.ppcPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppcPreview.Location = New System.Drawing.Point(0, 25)
        Me.ppcPreview.Name = "ppcPreview"
        Me.ppcPreview.Size = New System.Drawing.Size(784, 536)
        Me.ppcPreview.TabIndex = 1
        '
        'frmPrintPreviewExt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.ppcPreview)
        Me.Controls.Add(Me.tsPreview)
        Me.MinimizeBox = False
        Me.Name = "frmPrintPreviewExt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aperçu avant impression"
        Me.tsPreview.ResumeLayout(False)
        Me.tsPreview.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsPreview As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents sepPrint As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOnePage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTwoPagesH As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTwoPagesV As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFourPages As System.Windows.Forms.ToolStripButton
    Friend WithEvents sepPages As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPreviousPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnNextPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents sepOptions As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrintDescription As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCenterImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNoEnlarge As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrintMarkers As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrintTranscription As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNumberLines As System.Windows.Forms.ToolStripButton
    Friend WithEvents ppcPreview As System.Windows.Forms.PrintPreviewControl
End Class
