<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlRunStatus
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtIterationData = New System.Windows.Forms.TextBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.colMin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMax = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblIteration = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblErr = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnQuitWriteResults = New System.Windows.Forms.Button
        Me.btnWriteResults = New System.Windows.Forms.Button
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtIterationData
        '
        Me.txtIterationData.Location = New System.Drawing.Point(6, 243)
        Me.txtIterationData.Multiline = True
        Me.txtIterationData.Name = "txtIterationData"
        Me.txtIterationData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtIterationData.Size = New System.Drawing.Size(256, 234)
        Me.txtIterationData.TabIndex = 0
        Me.txtIterationData.WordWrap = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colMin, Me.colMax})
        Me.DataGridView1.Location = New System.Drawing.Point(8, 50)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 110
        Me.DataGridView1.Size = New System.Drawing.Size(254, 157)
        Me.DataGridView1.TabIndex = 1
        '
        'colMin
        '
        Me.colMin.HeaderText = "Minimum"
        Me.colMin.Name = "colMin"
        Me.colMin.Width = 70
        '
        'colMax
        '
        Me.colMax.HeaderText = "Maximum"
        Me.colMax.Name = "colMax"
        Me.colMax.Width = 70
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Solver Iteration"
        '
        'lblIteration
        '
        Me.lblIteration.AutoSize = True
        Me.lblIteration.Location = New System.Drawing.Point(125, 7)
        Me.lblIteration.Name = "lblIteration"
        Me.lblIteration.Size = New System.Drawing.Size(10, 13)
        Me.lblIteration.TabIndex = 2
        Me.lblIteration.Text = "."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Convergence Error"
        '
        'lblErr
        '
        Me.lblErr.AutoSize = True
        Me.lblErr.Location = New System.Drawing.Point(125, 27)
        Me.lblErr.Name = "lblErr"
        Me.lblErr.Size = New System.Drawing.Size(10, 13)
        Me.lblErr.TabIndex = 2
        Me.lblErr.Text = "."
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'btnQuitWriteResults
        '
        Me.btnQuitWriteResults.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnQuitWriteResults.Location = New System.Drawing.Point(6, 213)
        Me.btnQuitWriteResults.Name = "btnQuitWriteResults"
        Me.btnQuitWriteResults.Size = New System.Drawing.Size(153, 23)
        Me.btnQuitWriteResults.TabIndex = 3
        Me.btnQuitWriteResults.Text = "Stop Job and Write Results"
        Me.btnQuitWriteResults.UseVisualStyleBackColor = False
        '
        'btnWriteResults
        '
        Me.btnWriteResults.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnWriteResults.Location = New System.Drawing.Point(165, 213)
        Me.btnWriteResults.Name = "btnWriteResults"
        Me.btnWriteResults.Size = New System.Drawing.Size(97, 23)
        Me.btnWriteResults.TabIndex = 4
        Me.btnWriteResults.Text = "Write Results"
        Me.btnWriteResults.UseVisualStyleBackColor = False
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.AutoSize = True
        Me.chkAutoUpdate.Checked = True
        Me.chkAutoUpdate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoUpdate.Location = New System.Drawing.Point(8, 483)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.Size = New System.Drawing.Size(147, 17)
        Me.chkAutoUpdate.TabIndex = 5
        Me.chkAutoUpdate.Text = "Automatically Update Log"
        Me.chkAutoUpdate.UseVisualStyleBackColor = True
        '
        'ctlRunStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkAutoUpdate)
        Me.Controls.Add(Me.btnWriteResults)
        Me.Controls.Add(Me.btnQuitWriteResults)
        Me.Controls.Add(Me.lblIteration)
        Me.Controls.Add(Me.lblErr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.txtIterationData)
        Me.Name = "ctlRunStatus"
        Me.Size = New System.Drawing.Size(265, 503)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtIterationData As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblIteration As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblErr As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents colMin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnQuitWriteResults As System.Windows.Forms.Button
    Friend WithEvents btnWriteResults As System.Windows.Forms.Button
    Friend WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
End Class
