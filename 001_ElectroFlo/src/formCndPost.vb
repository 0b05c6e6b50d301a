Option Explicit On

Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Collections.Generic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class formCndPost
    Inherits ElectroFlo.ControlTemplate

    ''' <summary>
    ''' InitializeComponent must run first, because assigning the WithEvents fields is what attaches
    ''' their Handles clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The DebuggerNonUserCode attribute makes the debugger step over Dispose by default, so
    ''' breakpoints elsewhere are not interrupted by teardown.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' InitializeComponent never assigns components, so it stays Nothing unless set elsewhere;
        ' this check avoids a NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, even when disposing is False, so the base class runs its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ShowButton = New System.Windows.Forms.Button
        Me.ShowCheckBox = New System.Windows.Forms.CheckBox
        Me.DataCGroupBox = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ResetButton = New System.Windows.Forms.Button
        Me.SelectedListBox = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SelectAllButton = New System.Windows.Forms.Button
        Me.ExistingListBox = New System.Windows.Forms.ListBox
        Me.ErrorButton = New System.Windows.Forms.Button
        Me.DisplayCheckBox = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.HScrollTextBox = New ElectroFlo.MyTextbox
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.ZRadioButton = New System.Windows.Forms.RadioButton
        Me.YRadioButton = New System.Windows.Forms.RadioButton
        Me.XRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateGroupButton = New System.Windows.Forms.Button
        Me.BCsAssocButton = New System.Windows.Forms.Button
        Me.ReloadButton = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.DataCGroupBox.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(171, 530)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 46
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ShowButton
        '
        Me.ShowButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ShowButton.Location = New System.Drawing.Point(22, 530)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(93, 27)
        Me.ShowButton.TabIndex = 45
        Me.ShowButton.Text = "Show"
        Me.ShowButton.UseVisualStyleBackColor = False
        '
        'ShowCheckBox
        '
        Me.ShowCheckBox.AutoSize = True
        Me.ShowCheckBox.Location = New System.Drawing.Point(5, 505)
        Me.ShowCheckBox.Name = "ShowCheckBox"
        Me.ShowCheckBox.Size = New System.Drawing.Size(185, 17)
        Me.ShowCheckBox.TabIndex = 44
        Me.ShowCheckBox.Text = "Show only conductors in 3D View"
        Me.ShowCheckBox.UseVisualStyleBackColor = True
        Me.ShowCheckBox.Visible = False
        '
        'DataCGroupBox
        '
        Me.DataCGroupBox.BackColor = System.Drawing.Color.White
        Me.DataCGroupBox.Controls.Add(Me.GroupBox3)
        Me.DataCGroupBox.Controls.Add(Me.GroupBox1)
        Me.DataCGroupBox.Location = New System.Drawing.Point(5, 32)
        Me.DataCGroupBox.Name = "DataCGroupBox"
        Me.DataCGroupBox.Size = New System.Drawing.Size(282, 315)
        Me.DataCGroupBox.TabIndex = 43
        Me.DataCGroupBox.TabStop = False
        Me.DataCGroupBox.Text = "Conducting Region Selection"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ResetButton)
        Me.GroupBox3.Controls.Add(Me.SelectedListBox)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 171)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(253, 139)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Selected Electrical Conducting Regions"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(93, 117)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(77, 20)
        Me.ResetButton.TabIndex = 1
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'SelectedListBox
        '
        Me.SelectedListBox.FormattingEnabled = True
        Me.SelectedListBox.Location = New System.Drawing.Point(11, 19)
        Me.SelectedListBox.Name = "SelectedListBox"
        Me.SelectedListBox.Size = New System.Drawing.Size(232, 95)
        Me.SelectedListBox.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SelectAllButton)
        Me.GroupBox1.Controls.Add(Me.ExistingListBox)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(253, 146)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Existing Electrical Conducting Regions"
        '
        'SelectAllButton
        '
        Me.SelectAllButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SelectAllButton.Location = New System.Drawing.Point(93, 118)
        Me.SelectAllButton.Name = "SelectAllButton"
        Me.SelectAllButton.Size = New System.Drawing.Size(77, 20)
        Me.SelectAllButton.TabIndex = 1
        Me.SelectAllButton.Text = "Select All"
        Me.SelectAllButton.UseVisualStyleBackColor = False
        '
        'ExistingListBox
        '
        Me.ExistingListBox.FormattingEnabled = True
        Me.ExistingListBox.Location = New System.Drawing.Point(11, 19)
        Me.ExistingListBox.Name = "ExistingListBox"
        Me.ExistingListBox.Size = New System.Drawing.Size(232, 95)
        Me.ExistingListBox.Sorted = True
        Me.ExistingListBox.TabIndex = 0
        '
        'ErrorButton
        '
        Me.ErrorButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ErrorButton.Location = New System.Drawing.Point(5, 353)
        Me.ErrorButton.Name = "ErrorButton"
        Me.ErrorButton.Size = New System.Drawing.Size(127, 25)
        Me.ErrorButton.TabIndex = 47
        Me.ErrorButton.Text = "Error Check"
        Me.ErrorButton.UseVisualStyleBackColor = False
        Me.ErrorButton.Visible = False
        '
        'DisplayCheckBox
        '
        Me.DisplayCheckBox.AutoSize = True
        Me.DisplayCheckBox.Location = New System.Drawing.Point(138, 358)
        Me.DisplayCheckBox.Name = "DisplayCheckBox"
        Me.DisplayCheckBox.Size = New System.Drawing.Size(104, 17)
        Me.DisplayCheckBox.TabIndex = 44
        Me.DisplayCheckBox.Text = "Display by Plane"
        Me.DisplayCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.HScrollTextBox)
        Me.GroupBox4.Controls.Add(Me.HScrollBar1)
        Me.GroupBox4.Controls.Add(Me.ZRadioButton)
        Me.GroupBox4.Controls.Add(Me.YRadioButton)
        Me.GroupBox4.Controls.Add(Me.XRadioButton)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 381)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(282, 67)
        Me.GroupBox4.TabIndex = 42
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Normal"
        '
        'HScrollTextBox
        '
        Me.HScrollTextBox.Location = New System.Drawing.Point(157, 39)
        Me.HScrollTextBox.Name = "HScrollTextBox"
        Me.HScrollTextBox.Size = New System.Drawing.Size(82, 20)
        Me.HScrollTextBox.TabIndex = 3
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(29, 39)
        Me.HScrollBar1.Minimum = 1
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(106, 20)
        Me.HScrollBar1.TabIndex = 2
        Me.HScrollBar1.Value = 1
        '
        'ZRadioButton
        '
        Me.ZRadioButton.AutoSize = True
        Me.ZRadioButton.Checked = True
        Me.ZRadioButton.Location = New System.Drawing.Point(168, 15)
        Me.ZRadioButton.Name = "ZRadioButton"
        Me.ZRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZRadioButton.TabIndex = 1
        Me.ZRadioButton.TabStop = True
        Me.ZRadioButton.Text = "Z"
        Me.ZRadioButton.UseVisualStyleBackColor = True
        '
        'YRadioButton
        '
        Me.YRadioButton.AutoSize = True
        Me.YRadioButton.Location = New System.Drawing.Point(97, 15)
        Me.YRadioButton.Name = "YRadioButton"
        Me.YRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YRadioButton.TabIndex = 0
        Me.YRadioButton.Text = "Y"
        Me.YRadioButton.UseVisualStyleBackColor = True
        '
        'XRadioButton
        '
        Me.XRadioButton.AutoSize = True
        Me.XRadioButton.Location = New System.Drawing.Point(19, 15)
        Me.XRadioButton.Name = "XRadioButton"
        Me.XRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XRadioButton.TabIndex = 0
        Me.XRadioButton.Text = "X"
        Me.XRadioButton.UseVisualStyleBackColor = True
        '
        'CreateGroupButton
        '
        Me.CreateGroupButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateGroupButton.Location = New System.Drawing.Point(30, 454)
        Me.CreateGroupButton.Name = "CreateGroupButton"
        Me.CreateGroupButton.Size = New System.Drawing.Size(223, 21)
        Me.CreateGroupButton.TabIndex = 45
        Me.CreateGroupButton.Text = "Create Group of Sel. Conductors"
        Me.CreateGroupButton.UseVisualStyleBackColor = False
        '
        'BCsAssocButton
        '
        Me.BCsAssocButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BCsAssocButton.Location = New System.Drawing.Point(30, 478)
        Me.BCsAssocButton.Name = "BCsAssocButton"
        Me.BCsAssocButton.Size = New System.Drawing.Size(223, 21)
        Me.BCsAssocButton.TabIndex = 45
        Me.BCsAssocButton.Text = "BC's Associated w/ Regions"
        Me.BCsAssocButton.UseVisualStyleBackColor = False
        '
        'ReloadButton
        '
        Me.ReloadButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ReloadButton.Location = New System.Drawing.Point(77, 6)
        Me.ReloadButton.Name = "ReloadButton"
        Me.ReloadButton.Size = New System.Drawing.Size(151, 20)
        Me.ReloadButton.TabIndex = 1
        Me.ReloadButton.Text = "Reload Elec Connection"
        Me.ReloadButton.UseVisualStyleBackColor = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'formCndPost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ReloadButton)
        Me.Controls.Add(Me.ErrorButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.BCsAssocButton)
        Me.Controls.Add(Me.CreateGroupButton)
        Me.Controls.Add(Me.ShowButton)
        Me.Controls.Add(Me.DisplayCheckBox)
        Me.Controls.Add(Me.ShowCheckBox)
        Me.Controls.Add(Me.DataCGroupBox)
        Me.Controls.Add(Me.GroupBox4)
        Me.Name = "formCndPost"
        Me.Size = New System.Drawing.Size(290, 647)
        Me.DataCGroupBox.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ShowButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Starts hidden (Visible is False), so it only appears if code sets Visible to True.
    ''' </summary>
    Friend WithEvents ShowCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DataCGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Sorted is True, so indexes follow alphabetical order, not the order items were added.
    ''' </summary>
    Friend WithEvents ExistingListBox As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents SelectedListBox As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Also starts hidden, like ShowCheckBox; clicks cannot reach it until it is made visible.
    ''' </summary>
    Friend WithEvents ErrorButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Shares TabIndex 44 with ShowCheckBox; with equal indexes, WinForms breaks the tab-order tie
    ''' by z-order.
    ''' </summary>
    Friend WithEvents DisplayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Z starts checked, so Z is the initial normal. X, Y and Z exclude each other because all
    ''' three sit in the same container, GroupBox4.
    ''' </summary>
    Friend WithEvents ZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents HScrollTextBox As ElectroFlo.MyTextbox
    ''' <summary>
    ''' Minimum and Value both start at 1; setting Value outside Minimum..Maximum throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents CreateGroupButton As System.Windows.Forms.Button
    Friend WithEvents BCsAssocButton As System.Windows.Forms.Button
    Friend WithEvents ReloadButton As System.Windows.Forms.Button
    ''' <summary>
    ''' WorkerReportsProgress is True; without it ReportProgress throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' These grids are Nothing until assigned, so check them before indexing.
    ''' </summary>
    Public CondGrid(,,) As Integer
    ''' <summary>
    ''' Byte cells hold 0 to 255 only; assigning 256 throws OverflowException under default checked
    ''' arithmetic.
    ''' </summary>
    Public ResXGrid(,,) As Byte
    Public ResYGrid(,,) As Byte
    Public ResZGrid(,,) As Byte
    ''' <summary>
    ''' Indexing a key that is absent throws KeyNotFoundException, so use ContainsKey or TryGetValue
    ''' for lookups that may miss.
    ''' </summary>
    Public lnkCondReg As New Dictionary(Of String, Integer)
    Public nodeCondReg As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Unlike the dictionaries above, these lists start as Nothing and must be assigned before use.
    ''' </summary>
    Public nonCondCurrs As List(Of String)
    Public nonCondVolts As List(Of String)

    ''' <summary>
    ''' A field of this type is usable before assignment only if the type is a Structure; a Class
    ''' field stays Nothing.
    ''' </summary>
    Private s2dInfo As GlbSolid2D.Solid2dEltInfo

    Private Const PEN_WIDTH_2D As Single = 2
    Private Const PERCENT_1 As Integer = 50
    Private Const PERCENT_2 As Integer = 75

    Public voltRegs As New Dictionary(Of String, Integer) 'used to determine which eltNumbers have to be added to nodeCondReg list (coarse dictionary table for all regions)
    Public MSHIndx As New List(Of Integer) 'mSH index of all the conducting elements used for post pro, which will be used as index in display panels
    ''' <summary>
    ''' All three are Integer and start at 0 until assigned.
    ''' </summary>
    Private CGridxMax, CGridyMax, CGridzMax As Integer
    ''' <summary>
    ''' Like nonCondCurrs, this list and the two below start as Nothing, unlike lstGrpNums, which is
    ''' created here.
    ''' </summary>
    Public GrpAssocs As List(Of Integer) 'list of group name num associations with the lstGrpNums
    Public RegsWithBCs As List(Of Integer)
    Public RegErrs As List(Of Integer)

    ''' <summary>
    ''' Stays Nothing until ReDim or assignment gives it a length, so check it before reading
    ''' Length.
    ''' </summary>
    Private NodeCheckedArray() As Boolean
    Public lstGrpNums As New List(Of Integer)
    Private lstGrpColors As New List(Of Color)
    Private lstSelRegs As New List(Of Integer)
    Private frmLoading As Form
    ''' <summary>
    ''' Starts as DateTime.MinValue, so it is a valid start time only after code assigns it.
    ''' </summary>
    Private t1 As DateTime
    Private lstNonConductingAssocs As List(Of String)

    ''' <summary>
    ''' Each pair starts at DateTime.MinValue, so subtracting a pair before both ends are set gives
    ''' a meaningless TimeSpan.
    ''' </summary>
    Private tCG1, tCG2 As DateTime
    Private tRG1, tRG2 As DateTime
    Private tGCG1, tGCG2 As DateTime
    Private tGLCG1, tGLCG2 As DateTime
    Private lstWarns As New List(Of String)

    Public CndRegAvgVolt As New List(Of Single)
    ''' <summary>
    ''' Private and Nothing until assigned, and separate from the public CondGrid even though both
    ''' are three-dimensional Integer arrays.
    ''' </summary>
    Private MeshGrid(,,) As Integer

End Class
