<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarkersSetChoose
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
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.lblChoose = New System.Windows.Forms.Label()
        Me.lvMarkersSets = New System.Windows.Forms.ListView()
        Me.colNumber = New System.Windows.Forms.ColumnHeader()
        Me.colDate = New System.Windows.Forms.ColumnHeader()
        Me.colCount = New System.Windows.Forms.ColumnHeader()
        Me.chkShowGenericMarkers = New System.Windows.Forms.CheckBox()
        Me.chkShowLineMarkers = New System.Windows.Forms.CheckBox()
        Me.rdAutoZoom = New System.Windows.Forms.RadioButton()
        Me.rdRealSize = New System.Windows.Forms.RadioButton()
        Me.btnChoose = New System.Windows.Forms.Button()
        Me.btnNoMarkers = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlMediaView = New Champollion.mediaView()
        Me.pnlLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.lblChoose)
        Me.pnlLeft.Controls.Add(Me.lvMarkersSets)
        Me.pnlLeft.Controls.Add(Me.chkShowGenericMarkers)
        Me.pnlLeft.Controls.Add(Me.chkShowLineMarkers)
        Me.pnlLeft.Controls.Add(Me.rdAutoZoom)
        Me.pnlLeft.Controls.Add(Me.rdRealSize)
        Me.pnlLeft.Controls.Add(Me.btnChoose)
        Me.pnlLeft.Controls.Add(Me.btnNoMarkers)
        Me.pnlLeft.Controls.Add(Me.btnCancel)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(260, 461)
        Me.pnlLeft.TabIndex = 0
        '
        'lblChoose
        '
        Me.lblChoose.Location = New System.Drawing.Point(8, 8)
        Me.lblChoose.Name = "lblChoose"
        Me.lblChoose.Size = New System.Drawing.Size(244, 16)
        Me.lblChoose.TabIndex = 0
        Me.lblChoose.Text = "Choisissez les annotations à utiliser"
        '
        'lvMarkersSets
        '
        Me.lvMarkersSets.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNumber, Me.colDate, Me.colCount})
        Me.lvMarkersSets.FullRowSelect = True
        Me.lvMarkersSets.HideSelection = False
        Me.lvMarkersSets.Location = New System.Drawing.Point(8, 28)
        Me.lvMarkersSets.MultiSelect = False
        Me.lvMarkersSets.Name = "lvMarkersSets"
        Me.lvMarkersSets.Size = New System.Drawing.Size(244, 130)
        Me.lvMarkersSets.TabIndex = 1
        Me.lvMarkersSets.UseCompatibleStateImageBehavior = False
        Me.lvMarkersSets.View = System.Windows.Forms.View.Details
        '
        'colNumber
        '
        Me.colNumber.Text = "N°"
        Me.colNumber.Width = 30
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 120
        '
        'colCount
        '
        Me.colCount.Text = "Nbre. de repères"
        Me.colCount.Width = 90
        '
        'chkShowGenericMarkers
        '
        Me.chkShowGenericMarkers.AutoSize = True
        Me.chkShowGenericMarkers.Checked = True
        Me.chkShowGenericMarkers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowGenericMarkers.Location = New System.Drawing.Point(8, 168)
        Me.chkShowGenericMarkers.Name = "chkShowGenericMarkers"
        Me.chkShowGenericMarkers.Size = New System.Drawing.Size(180, 17)
        Me.chkShowGenericMarkers.TabIndex = 2
        Me.chkShowGenericMarkers.Text = "Afficher les autres annotations"
        Me.chkShowGenericMarkers.UseVisualStyleBackColor = True
        '
        'chkShowLineMarkers
        '
        Me.chkShowLineMarkers.AutoSize = True
        Me.chkShowLineMarkers.Checked = True
        Me.chkShowLineMarkers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowLineMarkers.Location = New System.Drawing.Point(8, 190)
        Me.chkShowLineMarkers.Name = "chkShowLineMarkers"
        Me.chkShowLineMarkers.Size = New System.Drawing.Size(180, 17)
        Me.chkShowLineMarkers.TabIndex = 3
        Me.chkShowLineMarkers.Text = "Afficher les numéros de ligne"
        Me.chkShowLineMarkers.UseVisualStyleBackColor = True
        '
        'rdAutoZoom
        '
        Me.rdAutoZoom.AutoSize = True
        Me.rdAutoZoom.Checked = True
        Me.rdAutoZoom.Location = New System.Drawing.Point(8, 220)
        Me.rdAutoZoom.Name = "rdAutoZoom"
        Me.rdAutoZoom.Size = New System.Drawing.Size(100, 17)
        Me.rdAutoZoom.TabIndex = 4
        Me.rdAutoZoom.TabStop = True
        Me.rdAutoZoom.Text = "Image entière"
        Me.rdAutoZoom.UseVisualStyleBackColor = True
        '
        'rdRealSize
        '
        Me.rdRealSize.AutoSize = True
        Me.rdRealSize.Location = New System.Drawing.Point(130, 220)
        Me.rdRealSize.Name = "rdRealSize"
        Me.rdRealSize.Size = New System.Drawing.Size(100, 17)
        Me.rdRealSize.TabIndex = 5
        Me.rdRealSize.Text = "Zoom 100 %"
        Me.rdRealSize.UseVisualStyleBackColor = True
        '
        'btnChoose
        '
        Me.btnChoose.Image = My.Resources.Resources.grp_element_ok
        Me.btnChoose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChoose.Location = New System.Drawing.Point(8, 352)
        Me.btnChoose.Name = "btnChoose"
        Me.btnChoose.Size = New System.Drawing.Size(244, 30)
        Me.btnChoose.TabIndex = 6
        Me.btnChoose.Text = "Choisir ces annotations"
        Me.btnChoose.UseVisualStyleBackColor = True
        '
        'btnNoMarkers
        '
        Me.btnNoMarkers.Image = My.Resources.Resources.grp_element_delete
        Me.btnNoMarkers.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNoMarkers.Location = New System.Drawing.Point(8, 386)
        Me.btnNoMarkers.Name = "btnNoMarkers"
        Me.btnNoMarkers.Size = New System.Drawing.Size(244, 30)
        Me.btnNoMarkers.TabIndex = 7
        Me.btnNoMarkers.Text = "Aucune annotation"
        Me.btnNoMarkers.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(8, 420)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(244, 30)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Annuler la restauration"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlMediaView
        '
        Me.pnlMediaView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMediaView.Location = New System.Drawing.Point(260, 0)
        Me.pnlMediaView.Name = "pnlMediaView"
        Me.pnlMediaView.Size = New System.Drawing.Size(424, 461)
        Me.pnlMediaView.TabIndex = 1
        '
        'frmMarkersSetChoose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.pnlMediaView)
        Me.Controls.Add(Me.pnlLeft)
        Me.MinimizeBox = False
        Me.Name = "frmMarkersSetChoose"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choisissez les annotations à utiliser"
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents lblChoose As System.Windows.Forms.Label
    Friend WithEvents lvMarkersSets As System.Windows.Forms.ListView
    Friend WithEvents colNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkShowGenericMarkers As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowLineMarkers As System.Windows.Forms.CheckBox
    Friend WithEvents rdAutoZoom As System.Windows.Forms.RadioButton
    Friend WithEvents rdRealSize As System.Windows.Forms.RadioButton
    Friend WithEvents btnChoose As System.Windows.Forms.Button
    Friend WithEvents btnNoMarkers As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlMediaView As Champollion.mediaView
End Class
