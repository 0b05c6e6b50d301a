<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formVolumetricResults
    Inherits ControlTemplate

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvRegionResults = New System.Windows.Forms.DataGridView()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboElementTypes = New System.Windows.Forms.ComboBox()
        Me.Ctl3DRegion1 = New ElectroFlo.ctl3DRegion()
        CType(Me.dgvRegionResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 224)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Region Results"
        '
        'dgvRegionResults
        '
        Me.dgvRegionResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRegionResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colType, Me.colValue, Me.colUnit})
        Me.dgvRegionResults.Location = New System.Drawing.Point(14, 240)
        Me.dgvRegionResults.Name = "dgvRegionResults"
        Me.dgvRegionResults.RowHeadersWidth = 10
        Me.dgvRegionResults.Size = New System.Drawing.Size(253, 340)
        Me.dgvRegionResults.TabIndex = 9
        '
        'colType
        '
        Me.colType.HeaderText = "Type"
        Me.colType.Name = "colType"
        Me.colType.Width = 80
        '
        'colValue
        '
        Me.colValue.HeaderText = "Value"
        Me.colValue.Name = "colValue"
        '
        'colUnit
        '
        Me.colUnit.HeaderText = "Unit"
        Me.colUnit.Name = "colUnit"
        Me.colUnit.Width = 50
        '
        'btnCalculate
        '
        Me.btnCalculate.Location = New System.Drawing.Point(63, 182)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(166, 27)
        Me.btnCalculate.TabIndex = 8
        Me.btnCalculate.Text = "Calculate Region Results"
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 158)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Element Types"
        '
        'cboElementTypes
        '
        Me.cboElementTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboElementTypes.FormattingEnabled = True
        Me.cboElementTypes.Items.AddRange(New Object() {"All Elements", "Solid Only", "Fluid Only"})
        Me.cboElementTypes.Location = New System.Drawing.Point(121, 155)
        Me.cboElementTypes.Name = "cboElementTypes"
        Me.cboElementTypes.Size = New System.Drawing.Size(121, 21)
        Me.cboElementTypes.TabIndex = 6
        '
        'Ctl3DRegion1
        '
        Me.Ctl3DRegion1.Location = New System.Drawing.Point(27, 3)
        Me.Ctl3DRegion1.Name = "Ctl3DRegion1"
        Me.Ctl3DRegion1.Size = New System.Drawing.Size(227, 138)
        Me.Ctl3DRegion1.TabIndex = 11
        '
        'formVolumetricResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Ctl3DRegion1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvRegionResults)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboElementTypes)
        Me.Name = "formVolumetricResults"
        Me.Size = New System.Drawing.Size(290, 583)
        CType(Me.dgvRegionResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvRegionResults As System.Windows.Forms.DataGridView
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboElementTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Ctl3DRegion1 As ElectroFlo.ctl3DRegion
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnit As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
