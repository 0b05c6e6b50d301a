<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComponentListview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.Table1 = New XPTable.Models.Table()
        Me.ColumnModel1 = New XPTable.Models.ColumnModel()
        Me.TableModel1 = New XPTable.Models.TableModel()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Table1
        '
        Me.Table1.ColumnModel = Me.ColumnModel1
        Me.Table1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Table1.FullRowSelect = True
        Me.Table1.Location = New System.Drawing.Point(0, 0)
        Me.Table1.MultiSelect = True
        Me.Table1.Name = "Table1"
        Me.Table1.Size = New System.Drawing.Size(678, 374)
        Me.Table1.SortedColumnBackColor = System.Drawing.Color.Transparent
        Me.Table1.TabIndex = 3
        Me.Table1.TableModel = Me.TableModel1
        Me.Table1.Text = "Table1"
        '
        'frmComponentListview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(678, 374)
        Me.Controls.Add(Me.Table1)
        Me.Name = "frmComponentListview"
        Me.Text = "frmComponentListview"
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Table1 As XPTable.Models.Table
    Friend WithEvents ColumnModel1 As XPTable.Models.ColumnModel
    Friend WithEvents TableModel1 As XPTable.Models.TableModel
End Class
