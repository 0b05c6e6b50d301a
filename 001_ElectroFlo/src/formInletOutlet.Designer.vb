<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formInletOutlet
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
        Me.pnlOutlet = New ElectroFlo.ctlCollapse()
        Me.pnlInlet = New ElectroFlo.ctlCollapse()
        Me.CtlPlaneInlet = New ElectroFlo.ctlPlane()
        Me.CtlPlaneOutlet = New ElectroFlo.ctlPlane()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.pnlInlet.SuspendLayout()
        Me.pnlOutlet.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOutlet
        '
        Me.pnlOutlet.Controls.Add(Me.CtlPlaneOutlet)
        Me.pnlOutlet.AllowDrop = True
        Me.pnlOutlet.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlOutlet.CaptionTitle = "Outlet"
        Me.pnlOutlet.Location = New System.Drawing.Point(0, 200)
        Me.pnlOutlet.Size = New System.Drawing.Size(290, 205)
        Me.pnlOutlet.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOutlet.Name = "pnlOutlet"
        '
        'pnlInlet
        '
        Me.pnlInlet.Controls.Add(Me.CtlPlaneInlet)
        Me.pnlInlet.AllowDrop = True
        Me.pnlInlet.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlInlet.CaptionTitle = "Inlet"
        Me.pnlInlet.Location = New System.Drawing.Point(0, 0)
        Me.pnlInlet.Size = New System.Drawing.Size(290, 205)
        Me.pnlInlet.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInlet.Name = "pnlInlet"
        '
        'CtlPlaneInlet
        '
        Me.CtlPlaneInlet.BackColor = System.Drawing.Color.Transparent
        Me.CtlPlaneInlet.IsDirectional = True
        Me.CtlPlaneInlet.Location = New System.Drawing.Point(23, 24)
        Me.CtlPlaneInlet.Size = New System.Drawing.Size(236, 178)
        Me.CtlPlaneInlet.Name = "CtlPlaneInlet"
        '
        'CtlPlaneOutlet
        '
        Me.CtlPlaneOutlet.BackColor = System.Drawing.Color.Transparent
        Me.CtlPlaneOutlet.IsDirectional = True
        Me.CtlPlaneOutlet.Location = New System.Drawing.Point(23, 24)
        Me.CtlPlaneOutlet.Size = New System.Drawing.Size(236, 178)
        Me.CtlPlaneOutlet.Name = "CtlPlaneOutlet"
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.IncludeCheckBox)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Location = New System.Drawing.Point(0, 408)
        Me.BottomPanel.Size = New System.Drawing.Size(290, 70)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.Name = "BottomPanel"
        '
        'IncludeCheckBox
        '
        Me.IncludeCheckBox.AutoSize = True
        Me.IncludeCheckBox.Checked = True
        Me.IncludeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeCheckBox.Location = New System.Drawing.Point(110, 6)
        Me.IncludeCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.IncludeCheckBox.Text = "Include"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 32)
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        Me.ApplyButton.Name = "ApplyButton"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 32)
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Name = "CloseButton"
        '
        'formInletOutlet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.pnlOutlet)
        Me.Controls.Add(Me.pnlInlet)
        Me.Name = "formInletOutlet"
        Me.pnlInlet.ResumeLayout(False)
        Me.pnlInlet.PerformLayout()
        Me.pnlOutlet.ResumeLayout(False)
        Me.pnlOutlet.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlOutlet As ElectroFlo.ctlCollapse
    Friend WithEvents pnlInlet As ElectroFlo.ctlCollapse
    Friend WithEvents CtlPlaneInlet As ElectroFlo.ctlPlane
    Friend WithEvents CtlPlaneOutlet As ElectroFlo.ctlPlane
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
