<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formWizard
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unit")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Transient")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Turbulent")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Initial Temperature")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Gravity")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Include Electrical")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Include Radiation")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Model", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("File Import")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Geometry", New System.Windows.Forms.TreeNode() {TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Convection Reg")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Non-CFD", New System.Windows.Forms.TreeNode() {TreeNode11})
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Convection")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Radiation Network")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Current")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Voltage")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Resistance")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Temperature")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Heat Flux")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Heated Volume")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Velocity")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Boundary Conditions", New System.Windows.Forms.TreeNode() {TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21})
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Materials")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Mesh")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Run")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Results")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formWizard))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.StepNameLabel = New System.Windows.Forms.Label()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.QuestionLabel = New System.Windows.Forms.Label()
        Me.ctrlPanel = New System.Windows.Forms.Panel()
        Me.DescriptionTextBox = New ElectroFlo.MyTextbox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.StepNameLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 69)
        Me.Panel1.TabIndex = 0
        '
        'StepNameLabel
        '
        Me.StepNameLabel.AutoSize = True
        Me.StepNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepNameLabel.Location = New System.Drawing.Point(41, 20)
        Me.StepNameLabel.Name = "StepNameLabel"
        Me.StepNameLabel.Size = New System.Drawing.Size(98, 24)
        Me.StepNameLabel.TabIndex = 0
        Me.StepNameLabel.Text = "Step Title"
        '
        'BackButton
        '
        Me.BackButton.Location = New System.Drawing.Point(408, 414)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(75, 23)
        Me.BackButton.TabIndex = 1
        Me.BackButton.Text = "< Back"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Enabled = False
        Me.NextButton.Location = New System.Drawing.Point(489, 414)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 1
        Me.NextButton.Text = "Next >"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(570, 414)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gray
        Me.Panel2.Controls.Add(Me.TreeView1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 69)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(165, 380)
        Me.Panel2.TabIndex = 2
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "UnitNode"
        TreeNode1.Text = "Unit"
        TreeNode2.Name = "TransNode"
        TreeNode2.Text = "Transient"
        TreeNode3.Name = "TurbNode"
        TreeNode3.Text = "Turbulent"
        TreeNode4.Name = "InitTempNode"
        TreeNode4.Text = "Initial Temperature"
        TreeNode5.Name = "GravNode"
        TreeNode5.Text = "Gravity"
        TreeNode6.Name = "IncElecNode"
        TreeNode6.Text = "Include Electrical"
        TreeNode7.Name = "IncRadNode"
        TreeNode7.Text = "Include Radiation"
        TreeNode8.Name = "ModelNode"
        TreeNode8.Text = "Model"
        TreeNode9.Name = "FileNode"
        TreeNode9.Text = "File Import"
        TreeNode10.Name = "GeometryNode"
        TreeNode10.Text = "Geometry"
        TreeNode11.Name = "CnvRegNode"
        TreeNode11.Text = "Convection Reg"
        TreeNode12.Name = "NonCFDNode"
        TreeNode12.Text = "Non-CFD"
        TreeNode13.Name = "CnvNode"
        TreeNode13.Text = "Convection"
        TreeNode14.Name = "RadNetNode"
        TreeNode14.Text = "Radiation Network"
        TreeNode15.Name = "CurrNode"
        TreeNode15.Text = "Current"
        TreeNode16.Name = "VoltNode"
        TreeNode16.Text = "Voltage"
        TreeNode17.Name = "ResistNode"
        TreeNode17.Text = "Resistance"
        TreeNode18.Name = "TempNode"
        TreeNode18.Text = "Temperature"
        TreeNode19.Name = "HFluxNode"
        TreeNode19.Text = "Heat Flux"
        TreeNode20.Name = "HVolNode"
        TreeNode20.Text = "Heated Volume"
        TreeNode21.Name = "VelNode"
        TreeNode21.Text = "Velocity"
        TreeNode22.Name = "BCsNode"
        TreeNode22.Text = "Boundary Conditions"
        TreeNode23.Name = "MaterialsNode"
        TreeNode23.Text = "Materials"
        TreeNode24.Name = "MeshNode"
        TreeNode24.Text = "Mesh"
        TreeNode25.Name = "RunNode"
        TreeNode25.Text = "Run"
        TreeNode26.Name = "ResultsNode"
        TreeNode26.Text = "Results"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode10, TreeNode22, TreeNode23, TreeNode24, TreeNode25, TreeNode26})
        Me.TreeView1.Size = New System.Drawing.Size(165, 380)
        Me.TreeView1.TabIndex = 4
        Me.TreeView1.TabStop = False
        '
        'QuestionLabel
        '
        Me.QuestionLabel.AutoSize = True
        Me.QuestionLabel.Location = New System.Drawing.Point(180, 83)
        Me.QuestionLabel.Name = "QuestionLabel"
        Me.QuestionLabel.Size = New System.Drawing.Size(117, 13)
        Me.QuestionLabel.TabIndex = 3
        Me.QuestionLabel.Text = "Question? or Command"
        '
        'ctrlPanel
        '
        Me.ctrlPanel.BackColor = System.Drawing.Color.White
        Me.ctrlPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctrlPanel.Location = New System.Drawing.Point(171, 110)
        Me.ctrlPanel.Name = "ctrlPanel"
        Me.ctrlPanel.Size = New System.Drawing.Size(497, 229)
        Me.ctrlPanel.TabIndex = 4
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.DescriptionTextBox.Location = New System.Drawing.Point(171, 345)
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionTextBox.Size = New System.Drawing.Size(497, 63)
        Me.DescriptionTextBox.TabIndex = 6
        Me.DescriptionTextBox.Text = "Description/Tips of what to do"
        '
        'formWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 449)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.ctrlPanel)
        Me.Controls.Add(Me.QuestionLabel)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "formWizard"
        Me.Text = "EFlo Wizard"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents StepNameLabel As System.Windows.Forms.Label
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents QuestionLabel As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ctrlPanel As System.Windows.Forms.Panel
    Friend WithEvents DescriptionTextBox As ElectroFlo.MyTextbox
End Class
