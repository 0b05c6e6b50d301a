<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlTabFuns
   Inherits System.Windows.Forms.UserControl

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
      Me.TabFunListBox = New System.Windows.Forms.ListBox
      Me.Label1 = New System.Windows.Forms.Label
      Me.RemoveButton = New System.Windows.Forms.Button
      Me.AddButton = New System.Windows.Forms.Button
      Me.cbofuntab = New System.Windows.Forms.ComboBox
      Me.DetailsButton = New System.Windows.Forms.Button
      Me.Label9 = New System.Windows.Forms.Label
      Me.NewTableButton = New System.Windows.Forms.Button
      Me.NewFunctionButton = New System.Windows.Forms.Button
      Me.SuspendLayout()
      '
      'TabFunListBox
      '
      Me.TabFunListBox.FormattingEnabled = True
      Me.TabFunListBox.Location = New System.Drawing.Point(7, 118)
      Me.TabFunListBox.Name = "TabFunListBox"
      Me.TabFunListBox.Size = New System.Drawing.Size(240, 56)
      Me.TabFunListBox.TabIndex = 17
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(9, 98)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(124, 13)
      Me.Label1.TabIndex = 16
      Me.Label1.Text = "Active Table / Functions"
      '
      'RemoveButton
      '
      Me.RemoveButton.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.RemoveButton.Location = New System.Drawing.Point(143, 58)
      Me.RemoveButton.Name = "RemoveButton"
      Me.RemoveButton.Size = New System.Drawing.Size(80, 25)
      Me.RemoveButton.TabIndex = 15
      Me.RemoveButton.Text = "Remove"
      Me.RemoveButton.UseVisualStyleBackColor = False
      '
      'AddButton
      '
      Me.AddButton.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.AddButton.Location = New System.Drawing.Point(12, 58)
      Me.AddButton.Name = "AddButton"
      Me.AddButton.Size = New System.Drawing.Size(80, 25)
      Me.AddButton.TabIndex = 14
      Me.AddButton.Text = "Add"
      Me.AddButton.UseVisualStyleBackColor = False
      '
      'cbofuntab
      '
      Me.cbofuntab.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
      Me.cbofuntab.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
      Me.cbofuntab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cbofuntab.FormattingEnabled = True
      Me.cbofuntab.Location = New System.Drawing.Point(2, 23)
      Me.cbofuntab.Name = "cbofuntab"
      Me.cbofuntab.Size = New System.Drawing.Size(143, 21)
      Me.cbofuntab.Sorted = True
      Me.cbofuntab.TabIndex = 12
      '
      'DetailsButton
      '
      Me.DetailsButton.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.DetailsButton.Location = New System.Drawing.Point(165, 23)
      Me.DetailsButton.Name = "DetailsButton"
      Me.DetailsButton.Size = New System.Drawing.Size(83, 20)
      Me.DetailsButton.TabIndex = 13
      Me.DetailsButton.Text = "Details..."
      Me.DetailsButton.UseVisualStyleBackColor = False
      '
      'Label9
      '
      Me.Label9.AutoSize = True
      Me.Label9.Location = New System.Drawing.Point(9, 3)
      Me.Label9.Name = "Label9"
      Me.Label9.Size = New System.Drawing.Size(111, 13)
      Me.Label9.TabIndex = 11
      Me.Label9.Text = "Avail Table/Functions"
      '
      'NewTableButton
      '
      Me.NewTableButton.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.NewTableButton.Location = New System.Drawing.Point(126, -1)
      Me.NewTableButton.Name = "NewTableButton"
      Me.NewTableButton.Size = New System.Drawing.Size(58, 20)
      Me.NewTableButton.TabIndex = 13
      Me.NewTableButton.Text = "NewTabl"
      Me.NewTableButton.UseVisualStyleBackColor = False
      '
      'NewFunctionButton
      '
      Me.NewFunctionButton.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.NewFunctionButton.Location = New System.Drawing.Point(189, -1)
      Me.NewFunctionButton.Name = "NewFunctionButton"
      Me.NewFunctionButton.Size = New System.Drawing.Size(61, 20)
      Me.NewFunctionButton.TabIndex = 13
      Me.NewFunctionButton.Text = "NewFunc"
      Me.NewFunctionButton.UseVisualStyleBackColor = False
      '
      'ctrlTabFuns
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.Transparent
      Me.Controls.Add(Me.TabFunListBox)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.RemoveButton)
      Me.Controls.Add(Me.AddButton)
      Me.Controls.Add(Me.cbofuntab)
      Me.Controls.Add(Me.NewFunctionButton)
      Me.Controls.Add(Me.NewTableButton)
      Me.Controls.Add(Me.DetailsButton)
      Me.Controls.Add(Me.Label9)
      Me.Name = "ctrlTabFuns"
      Me.Size = New System.Drawing.Size(250, 178)
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents TabFunListBox As System.Windows.Forms.ListBox
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents RemoveButton As System.Windows.Forms.Button
   Friend WithEvents AddButton As System.Windows.Forms.Button
   Friend WithEvents cbofuntab As System.Windows.Forms.ComboBox
   Friend WithEvents DetailsButton As System.Windows.Forms.Button
   Friend WithEvents Label9 As System.Windows.Forms.Label
   Friend WithEvents NewTableButton As System.Windows.Forms.Button
   Friend WithEvents NewFunctionButton As System.Windows.Forms.Button

End Class
