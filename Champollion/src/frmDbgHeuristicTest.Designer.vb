<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDbgHeuristicTest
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
        Me.grpReference = New System.Windows.Forms.GroupBox()
        Me.lblRefSlice = New System.Windows.Forms.Label()
        Me.nudRefSlice = New System.Windows.Forms.NumericUpDown()
        Me.lblRefItem = New System.Windows.Forms.Label()
        Me.nudRefItem = New System.Windows.Forms.NumericUpDown()
        Me.grpNext = New System.Windows.Forms.GroupBox()
        Me.lblNextSlice = New System.Windows.Forms.Label()
        Me.nudNextSlice = New System.Windows.Forms.NumericUpDown()
        Me.lblNextItem = New System.Windows.Forms.Label()
        Me.nudNextItem = New System.Windows.Forms.NumericUpDown()
        Me.grpHeuristic = New System.Windows.Forms.GroupBox()
        Me.lblDistanceLineTitle = New System.Windows.Forms.Label()
        Me.lblDistanceLine = New System.Windows.Forms.Label()
        Me.lblDistanceHorizontalTitle = New System.Windows.Forms.Label()
        Me.lblDistanceHorizontal = New System.Windows.Forms.Label()
        Me.lblColumnsProximityTitle = New System.Windows.Forms.Label()
        Me.lblColumnsProximity = New System.Windows.Forms.Label()
        Me.lblSumTitle = New System.Windows.Forms.Label()
        Me.lblSum = New System.Windows.Forms.Label()
        Me.grpRestrictions = New System.Windows.Forms.GroupBox()
        Me.lblMaxDeviation = New System.Windows.Forms.Label()
        Me.nudMaxDeviation = New System.Windows.Forms.NumericUpDown()
        Me.lblMaxColumns = New System.Windows.Forms.Label()
        Me.nudMaxColumns = New System.Windows.Forms.NumericUpDown()
        Me.btnFindBest = New System.Windows.Forms.Button()
        Me.btnPreviousHeuristic = New System.Windows.Forms.Button()
        Me.btnNextHeuristic = New System.Windows.Forms.Button()
        Me.btnAddSegment = New System.Windows.Forms.Button()
        Me.grpReference.SuspendLayout()
        CType(Me.nudRefSlice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRefItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNext.SuspendLayout()
        CType(Me.nudNextSlice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNextItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHeuristic.SuspendLayout()
        Me.grpRestrictions.SuspendLayout()
        CType(Me.nudMaxDeviation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpReference
        '
        Me.grpReference.Controls.Add(Me.lblRefSlice)
        Me.grpReference.Controls.Add(Me.nudRefSlice)
        Me.grpReference.Controls.Add(Me.lblRefItem)
        Me.grpReference.Controls.Add(Me.nudRefItem)
        Me.grpReference.Location = New System.Drawing.Point(8, 8)
        Me.grpReference.Name = "grpReference"
        Me.grpReference.Size = New System.Drawing.Size(170, 76)
        Me.grpReference.TabIndex = 0
        Me.grpReference.TabStop = False
        Me.grpReference.Text = "Segment de référence"
        '
        'lblRefSlice
        '
        Me.lblRefSlice.AutoSize = True
        Me.lblRefSlice.Location = New System.Drawing.Point(8, 22)
        Me.lblRefSlice.Name = "lblRefSlice"
        Me.lblRefSlice.Size = New System.Drawing.Size(48, 13)
        Me.lblRefSlice.TabIndex = 0
        Me.lblRefSlice.Text = "Colonne:"
        '
        'nudRefSlice
        '
        Me.nudRefSlice.Location = New System.Drawing.Point(90, 20)
        Me.nudRefSlice.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudRefSlice.Name = "nudRefSlice"
        Me.nudRefSlice.Size = New System.Drawing.Size(70, 20)
        Me.nudRefSlice.TabIndex = 1
        '
        'lblRefItem
        '
        Me.lblRefItem.AutoSize = True
        Me.lblRefItem.Location = New System.Drawing.Point(8, 48)
        Me.lblRefItem.Name = "lblRefItem"
        Me.lblRefItem.Size = New System.Drawing.Size(36, 13)
        Me.lblRefItem.TabIndex = 2
        Me.lblRefItem.Text = "Ligne:"
        '
        'nudRefItem
        '
        Me.nudRefItem.Location = New System.Drawing.Point(90, 46)
        Me.nudRefItem.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudRefItem.Name = "nudRefItem"
        Me.nudRefItem.Size = New System.Drawing.Size(70, 20)
        Me.nudRefItem.TabIndex = 3
        '
        'grpNext
        '
        Me.grpNext.Controls.Add(Me.lblNextSlice)
        Me.grpNext.Controls.Add(Me.nudNextSlice)
        Me.grpNext.Controls.Add(Me.lblNextItem)
        Me.grpNext.Controls.Add(Me.nudNextItem)
        Me.grpNext.Location = New System.Drawing.Point(186, 8)
        Me.grpNext.Name = "grpNext"
        Me.grpNext.Size = New System.Drawing.Size(170, 76)
        Me.grpNext.TabIndex = 1
        Me.grpNext.TabStop = False
        Me.grpNext.Text = "Second segment"
        '
        'lblNextSlice
        '
        Me.lblNextSlice.AutoSize = True
        Me.lblNextSlice.Location = New System.Drawing.Point(8, 22)
        Me.lblNextSlice.Name = "lblNextSlice"
        Me.lblNextSlice.Size = New System.Drawing.Size(48, 13)
        Me.lblNextSlice.TabIndex = 0
        Me.lblNextSlice.Text = "Colonne:"
        '
        'nudNextSlice
        '
        Me.nudNextSlice.Location = New System.Drawing.Point(90, 20)
        Me.nudNextSlice.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudNextSlice.Name = "nudNextSlice"
        Me.nudNextSlice.Size = New System.Drawing.Size(70, 20)
        Me.nudNextSlice.TabIndex = 1
        '
        'lblNextItem
        '
        Me.lblNextItem.AutoSize = True
        Me.lblNextItem.Location = New System.Drawing.Point(8, 48)
        Me.lblNextItem.Name = "lblNextItem"
        Me.lblNextItem.Size = New System.Drawing.Size(36, 13)
        Me.lblNextItem.TabIndex = 2
        Me.lblNextItem.Text = "Ligne:"
        '
        'nudNextItem
        '
        Me.nudNextItem.Location = New System.Drawing.Point(90, 46)
        Me.nudNextItem.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudNextItem.Name = "nudNextItem"
        Me.nudNextItem.Size = New System.Drawing.Size(70, 20)
        Me.nudNextItem.TabIndex = 3
        '
        'grpHeuristic
        '
        Me.grpHeuristic.Controls.Add(Me.lblDistanceLineTitle)
        Me.grpHeuristic.Controls.Add(Me.lblDistanceLine)
        Me.grpHeuristic.Controls.Add(Me.lblDistanceHorizontalTitle)
        Me.grpHeuristic.Controls.Add(Me.lblDistanceHorizontal)
        Me.grpHeuristic.Controls.Add(Me.lblColumnsProximityTitle)
        Me.grpHeuristic.Controls.Add(Me.lblColumnsProximity)
        Me.grpHeuristic.Controls.Add(Me.lblSumTitle)
        Me.grpHeuristic.Controls.Add(Me.lblSum)
        Me.grpHeuristic.Location = New System.Drawing.Point(8, 90)
        Me.grpHeuristic.Name = "grpHeuristic"
        Me.grpHeuristic.Size = New System.Drawing.Size(348, 112)
        Me.grpHeuristic.TabIndex = 2
        Me.grpHeuristic.TabStop = False
        Me.grpHeuristic.Text = "Heuristique"
        '
        'lblDistanceLineTitle
        '
        Me.lblDistanceLineTitle.AutoSize = True
        Me.lblDistanceLineTitle.Location = New System.Drawing.Point(8, 20)
        Me.lblDistanceLineTitle.Name = "lblDistanceLineTitle"
        Me.lblDistanceLineTitle.Size = New System.Drawing.Size(140, 13)
        Me.lblDistanceLineTitle.TabIndex = 0
        Me.lblDistanceLineTitle.Text = "Distance / meilleure droite"
        '
        'lblDistanceLine
        '
        Me.lblDistanceLine.Location = New System.Drawing.Point(200, 20)
        Me.lblDistanceLine.Name = "lblDistanceLine"
        Me.lblDistanceLine.Size = New System.Drawing.Size(140, 13)
        Me.lblDistanceLine.TabIndex = 1
        Me.lblDistanceLine.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDistanceHorizontalTitle
        '
        Me.lblDistanceHorizontalTitle.AutoSize = True
        Me.lblDistanceHorizontalTitle.Location = New System.Drawing.Point(8, 42)
        Me.lblDistanceHorizontalTitle.Name = "lblDistanceHorizontalTitle"
        Me.lblDistanceHorizontalTitle.Size = New System.Drawing.Size(120, 13)
        Me.lblDistanceHorizontalTitle.TabIndex = 2
        Me.lblDistanceHorizontalTitle.Text = "Distance / horizontale"
        '
        'lblDistanceHorizontal
        '
        Me.lblDistanceHorizontal.Location = New System.Drawing.Point(200, 42)
        Me.lblDistanceHorizontal.Name = "lblDistanceHorizontal"
        Me.lblDistanceHorizontal.Size = New System.Drawing.Size(140, 13)
        Me.lblDistanceHorizontal.TabIndex = 3
        Me.lblDistanceHorizontal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblColumnsProximityTitle
        '
        Me.lblColumnsProximityTitle.AutoSize = True
        Me.lblColumnsProximityTitle.Location = New System.Drawing.Point(8, 64)
        Me.lblColumnsProximityTitle.Name = "lblColumnsProximityTitle"
        Me.lblColumnsProximityTitle.Size = New System.Drawing.Size(100, 13)
        Me.lblColumnsProximityTitle.TabIndex = 4
        Me.lblColumnsProximityTitle.Text = "Proximité colonnes"
        '
        'lblColumnsProximity
        '
        Me.lblColumnsProximity.Location = New System.Drawing.Point(200, 64)
        Me.lblColumnsProximity.Name = "lblColumnsProximity"
        Me.lblColumnsProximity.Size = New System.Drawing.Size(140, 13)
        Me.lblColumnsProximity.TabIndex = 5
        Me.lblColumnsProximity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSumTitle
        '
        Me.lblSumTitle.AutoSize = True
        Me.lblSumTitle.Location = New System.Drawing.Point(8, 86)
        Me.lblSumTitle.Name = "lblSumTitle"
        Me.lblSumTitle.Size = New System.Drawing.Size(40, 13)
        Me.lblSumTitle.TabIndex = 6
        Me.lblSumTitle.Text = "Somme"
        '
        'lblSum
        '
        Me.lblSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSum.Location = New System.Drawing.Point(200, 86)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Size = New System.Drawing.Size(140, 13)
        Me.lblSum.TabIndex = 7
        Me.lblSum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpRestrictions
        '
        Me.grpRestrictions.Controls.Add(Me.lblMaxDeviation)
        Me.grpRestrictions.Controls.Add(Me.nudMaxDeviation)
        Me.grpRestrictions.Controls.Add(Me.lblMaxColumns)
        Me.grpRestrictions.Controls.Add(Me.nudMaxColumns)
        Me.grpRestrictions.Location = New System.Drawing.Point(8, 208)
        Me.grpRestrictions.Name = "grpRestrictions"
        Me.grpRestrictions.Size = New System.Drawing.Size(348, 76)
        Me.grpRestrictions.TabIndex = 3
        Me.grpRestrictions.TabStop = False
        Me.grpRestrictions.Text = "Restrictions"
        '
        'lblMaxDeviation
        '
        Me.lblMaxDeviation.AutoSize = True
        Me.lblMaxDeviation.Location = New System.Drawing.Point(8, 22)
        Me.lblMaxDeviation.Name = "lblMaxDeviation"
        Me.lblMaxDeviation.Size = New System.Drawing.Size(130, 13)
        Me.lblMaxDeviation.TabIndex = 0
        Me.lblMaxDeviation.Text = "Déviation maximale en %"
        '
        'nudMaxDeviation
        '
        Me.nudMaxDeviation.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudMaxDeviation.Location = New System.Drawing.Point(250, 20)
        Me.nudMaxDeviation.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudMaxDeviation.Name = "nudMaxDeviation"
        Me.nudMaxDeviation.Size = New System.Drawing.Size(90, 20)
        Me.nudMaxDeviation.TabIndex = 1
        Me.nudMaxDeviation.Value = New Decimal(New Integer() {250, 0, 0, 0})
        '
        'lblMaxColumns
        '
        Me.lblMaxColumns.AutoSize = True
        Me.lblMaxColumns.Location = New System.Drawing.Point(8, 48)
        Me.lblMaxColumns.Name = "lblMaxColumns"
        Me.lblMaxColumns.Size = New System.Drawing.Size(130, 13)
        Me.lblMaxColumns.TabIndex = 2
        Me.lblMaxColumns.Text = "Nombre de colonnes maxi:"
        '
        'nudMaxColumns
        '
        Me.nudMaxColumns.Location = New System.Drawing.Point(250, 46)
        Me.nudMaxColumns.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudMaxColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMaxColumns.Name = "nudMaxColumns"
        Me.nudMaxColumns.Size = New System.Drawing.Size(90, 20)
        Me.nudMaxColumns.TabIndex = 3
        Me.nudMaxColumns.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'btnFindBest
        '
        Me.btnFindBest.Location = New System.Drawing.Point(8, 292)
        Me.btnFindBest.Name = "btnFindBest"
        Me.btnFindBest.Size = New System.Drawing.Size(348, 26)
        Me.btnFindBest.TabIndex = 4
        Me.btnFindBest.Text = "Rechercher la meilleure heuristique"
        Me.btnFindBest.UseVisualStyleBackColor = True
        '
        'btnPreviousHeuristic
        '
        Me.btnPreviousHeuristic.Location = New System.Drawing.Point(8, 322)
        Me.btnPreviousHeuristic.Name = "btnPreviousHeuristic"
        Me.btnPreviousHeuristic.Size = New System.Drawing.Size(172, 26)
        Me.btnPreviousHeuristic.TabIndex = 5
        Me.btnPreviousHeuristic.Text = "Heuristique précédente"
        Me.btnPreviousHeuristic.UseVisualStyleBackColor = True
        '
        'btnNextHeuristic
        '
        Me.btnNextHeuristic.Location = New System.Drawing.Point(184, 322)
        Me.btnNextHeuristic.Name = "btnNextHeuristic"
        Me.btnNextHeuristic.Size = New System.Drawing.Size(172, 26)
        Me.btnNextHeuristic.TabIndex = 6
        Me.btnNextHeuristic.Text = "Heuristique suivante"
        Me.btnNextHeuristic.UseVisualStyleBackColor = True
        '
        'btnAddSegment
        '
        Me.btnAddSegment.Location = New System.Drawing.Point(8, 352)
        Me.btnAddSegment.Name = "btnAddSegment"
        Me.btnAddSegment.Size = New System.Drawing.Size(348, 26)
        Me.btnAddSegment.TabIndex = 7
        Me.btnAddSegment.Text = "Ajouter"
        Me.btnAddSegment.UseVisualStyleBackColor = True
        '
        'frmDbgHeuristicTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 386)
        Me.Controls.Add(Me.grpReference)
        Me.Controls.Add(Me.grpNext)
        Me.Controls.Add(Me.grpHeuristic)
        Me.Controls.Add(Me.grpRestrictions)
        Me.Controls.Add(Me.btnFindBest)
        Me.Controls.Add(Me.btnPreviousHeuristic)
        Me.Controls.Add(Me.btnNextHeuristic)
        Me.Controls.Add(Me.btnAddSegment)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDbgHeuristicTest"
        Me.ShowInTaskbar = False
        Me.Text = "Heuristique"
        Me.grpReference.ResumeLayout(False)
        Me.grpReference.PerformLayout()
        CType(Me.nudRefSlice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRefItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNext.ResumeLayout(False)
        Me.grpNext.PerformLayout()
        CType(Me.nudNextSlice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNextItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeuristic.ResumeLayout(False)
        Me.grpHeuristic.PerformLayout()
        Me.grpRestrictions.ResumeLayout(False)
        Me.grpRestrictions.PerformLayout()
        CType(Me.nudMaxDeviation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpReference As System.Windows.Forms.GroupBox
    Friend WithEvents lblRefSlice As System.Windows.Forms.Label
    Friend WithEvents nudRefSlice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRefItem As System.Windows.Forms.Label
    Friend WithEvents nudRefItem As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpNext As System.Windows.Forms.GroupBox
    Friend WithEvents lblNextSlice As System.Windows.Forms.Label
    Friend WithEvents nudNextSlice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNextItem As System.Windows.Forms.Label
    Friend WithEvents nudNextItem As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpHeuristic As System.Windows.Forms.GroupBox
    Friend WithEvents lblDistanceLineTitle As System.Windows.Forms.Label
    Friend WithEvents lblDistanceLine As System.Windows.Forms.Label
    Friend WithEvents lblDistanceHorizontalTitle As System.Windows.Forms.Label
    Friend WithEvents lblDistanceHorizontal As System.Windows.Forms.Label
    Friend WithEvents lblColumnsProximityTitle As System.Windows.Forms.Label
    Friend WithEvents lblColumnsProximity As System.Windows.Forms.Label
    Friend WithEvents lblSumTitle As System.Windows.Forms.Label
    Friend WithEvents lblSum As System.Windows.Forms.Label
    Friend WithEvents grpRestrictions As System.Windows.Forms.GroupBox
    Friend WithEvents lblMaxDeviation As System.Windows.Forms.Label
    Friend WithEvents nudMaxDeviation As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMaxColumns As System.Windows.Forms.Label
    Friend WithEvents nudMaxColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnFindBest As System.Windows.Forms.Button
    Friend WithEvents btnPreviousHeuristic As System.Windows.Forms.Button
    Friend WithEvents btnNextHeuristic As System.Windows.Forms.Button
    Friend WithEvents btnAddSegment As System.Windows.Forms.Button
End Class
