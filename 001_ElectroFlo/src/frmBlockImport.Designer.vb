<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBlockImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.btnImport = New System.Windows.Forms.Button()
        Me.txtBlockFileName = New System.Windows.Forms.TextBox()
        Me.txtSolidName = New System.Windows.Forms.TextBox()
        Me.txtPrecision = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSTLFileName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.btnBlkFileDialog = New System.Windows.Forms.Button()
        Me.OpenFileDialogBlock = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialogSTL = New System.Windows.Forms.OpenFileDialog()
        Me.btnSTLFileDialog = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(107, 164)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 0
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'txtBlockFileName
        '
        Me.txtBlockFileName.Location = New System.Drawing.Point(107, 12)
        Me.txtBlockFileName.Name = "txtBlockFileName"
        Me.txtBlockFileName.Size = New System.Drawing.Size(164, 20)
        Me.txtBlockFileName.TabIndex = 1
        '
        'txtSolidName
        '
        Me.txtSolidName.Location = New System.Drawing.Point(107, 38)
        Me.txtSolidName.Name = "txtSolidName"
        Me.txtSolidName.Size = New System.Drawing.Size(164, 20)
        Me.txtSolidName.TabIndex = 1
        '
        'txtPrecision
        '
        Me.txtPrecision.Location = New System.Drawing.Point(107, 90)
        Me.txtPrecision.Name = "txtPrecision"
        Me.txtPrecision.Size = New System.Drawing.Size(164, 20)
        Me.txtPrecision.TabIndex = 1
        Me.txtPrecision.Text = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Blocks File Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Solid Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Material"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Precision"
        '
        'txtSTLFileName
        '
        Me.txtSTLFileName.Location = New System.Drawing.Point(141, 116)
        Me.txtSTLFileName.Name = "txtSTLFileName"
        Me.txtSTLFileName.Size = New System.Drawing.Size(130, 20)
        Me.txtSTLFileName.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "STL File Name (optional)"
        '
        'cboMat
        '
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(107, 64)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(164, 21)
        Me.cboMat.TabIndex = 3
        '
        'btnBlkFileDialog
        '
        Me.btnBlkFileDialog.Location = New System.Drawing.Point(277, 12)
        Me.btnBlkFileDialog.Name = "btnBlkFileDialog"
        Me.btnBlkFileDialog.Size = New System.Drawing.Size(34, 23)
        Me.btnBlkFileDialog.TabIndex = 4
        Me.btnBlkFileDialog.Text = "..."
        Me.btnBlkFileDialog.UseVisualStyleBackColor = True
        '
        'OpenFileDialogBlock
        '
        Me.OpenFileDialogBlock.FileName = "OpenFileDialog1"
        Me.OpenFileDialogBlock.Filter = "Block Files|*.blk|All files|*.*"
        '
        'OpenFileDialogSTL
        '
        Me.OpenFileDialogSTL.Filter = "STL Files|*.stl*|All Files|*.*"
        '
        'btnSTLFileDialog
        '
        Me.btnSTLFileDialog.Location = New System.Drawing.Point(276, 114)
        Me.btnSTLFileDialog.Name = "btnSTLFileDialog"
        Me.btnSTLFileDialog.Size = New System.Drawing.Size(34, 23)
        Me.btnSTLFileDialog.TabIndex = 4
        Me.btnSTLFileDialog.Text = "..."
        Me.btnSTLFileDialog.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(188, 164)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmBlockImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 197)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSTLFileDialog)
        Me.Controls.Add(Me.btnBlkFileDialog)
        Me.Controls.Add(Me.cboMat)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPrecision)
        Me.Controls.Add(Me.txtSolidName)
        Me.Controls.Add(Me.txtSTLFileName)
        Me.Controls.Add(Me.txtBlockFileName)
        Me.Controls.Add(Me.btnImport)
        Me.Name = "frmBlockImport"
        Me.Text = "Block File Import"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents txtBlockFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtSolidName As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecision As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSTLFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents btnBlkFileDialog As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialogBlock As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialogSTL As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSTLFileDialog As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
