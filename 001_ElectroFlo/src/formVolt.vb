#Region " Option Statements "

Option Explicit On

#End Region 'Options

#Region " Imports "


#End Region 'Imports

''' <summary>
''' The radio buttons and check boxes drive the layout here, so most handlers run on both check and
''' uncheck and set visibility to match the new state.
''' </summary>
Public Class formVolt
#Region " Constructor/Destructors "

    'called when instance is created
    Public Sub New()
        'the following call is required for the windows form designer
        InitializeComponent()
        'add initialization code after the incode component call

    End Sub

#End Region 'Constructors/Destructors

#Region " Methods "

    'functions were placed here is stop the intial generation of the window designer code file
    Private Sub newName(ByRef name_ As String)
        ' The result is "Volt_" plus the next free index for that prefix in the model's voltage
        ' dictionary. Callers pass NameTextBox.Text, a property, ByRef. VB copies the new value
        ' back into the property when the call returns, and that copy-back is what refreshes the
        ' text box.
        name_ = "Volt_" & GlbDefinition.User.getNextNameIndexDict("Volt_", GlbModelE.EMod.BCVoltages)
    End Sub

    ' close button is pressed
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        'close the window
        Try
            ' Closing is done by removing this form's tab through the shared form registry. Any
            ' error goes to PrintErr and is not rethrown, which is the pattern used by every
            ' handler below.
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmVolt)
        Catch ex As Exception  ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region 'Methods

#Region " Properites "

    ''' <summary>
    ''' Returns whichever geometry text box is showing: the add/remove box while the extra-select
    ''' panel is visible, otherwise the region box.
    ''' </summary>
    Public Property SurfSolTextBox() As TextBox
        Get
            If Me.CtlGeomSelect1.pnlExtraSelect.Visible = True Then
                Return Me.CtlGeomSelect1.AddRemoveTextBox
            Else
                Return Me.CtlGeomSelect1.RegionTextBox
            End If
        End Get
        Set(ByVal value As TextBox)
            ' The setter never swaps the control. It copies value.Text into whichever box is
            ' currently showing, so the caller's TextBox object is not kept.
            If Me.CtlGeomSelect1.pnlExtraSelect.Visible = True Then
                Me.CtlGeomSelect1.AddRemoveTextBox.Text = value.Text
            Else
                Me.CtlGeomSelect1.RegionTextBox.Text = value.Text
            End If
        End Set
    End Property

#End Region 'Properites

    ''' <summary>
    ''' On load, the collapse bar is placed 3 pixels below the name panel, which matches the
    ''' create-mode layout.
    ''' </summary>
    Private Sub FoRMVolt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'set positions of forms
            Me.pnlCollapseBar.Top = Me.NamePanel.Top + Me.NamePanel.Height + 3

            'moved from constructor for preformance issue
            Me.CtlPlane1.cbodir.SelectedIndex = 0
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Switches between modify mode (list of existing voltages with per-part apply buttons) and
    ''' create mode (name box with a single Apply). The handler also runs when the button is
    ''' unchecked, so the Else branch is the create-mode layout.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked Then
                ' refresh the boundary condition list
                RefreshListBox()
                'set position to line up
                Me.ListPanel.Left = Me.NamePanel.Left
                ' hide the name panel
                Me.NamePanel.Visible = False
                ' show the list panel
                Me.ListPanel.Visible = True
                ' Modify mode edits geometry and data separately through their own panels, so the
                ' single Apply button is hidden.
                Me.pnlApplyData.Visible = True
                Me.pnlApplyGeom.Visible = True
                Me.ApplyButton.Visible = False
                ' The Close button is centred in the bottom panel. "/" gives a Double and CType
                ' rounds it to Integer. For example, a width of 301 and a button width of 75 give
                ' 150.5 - 37.5 = 113.
                Me.CloseButton.Left = CType((Me.BottomPanel.Width / 2) - (Me.CloseButton.Width / 2), Integer)
                Me.pnlCollapseBar.Top = Me.ListPanel.Top + Me.ListPanel.Height + 3
                Me.pnlCopyMove.Visible = True
                ' Copy/move is shown collapsed. It is enabled or disabled later by the kind of
                ' geometry of the selected voltage.
                Me.pnlCopyMove.Collapse()
            Else
                ' In create mode the collapse bar is always usable, because nothing needs to be
                ' selected first.
                Me.pnlCollapseBar.Enabled = True
                Me.ListPanel.Visible = False
                Me.NamePanel.Visible = True

                ' generate new name
                Me.newName(Me.NameTextBox.Text)

                ' A fresh name is drawn before the panels are hidden, so a new voltage never
                ' reuses the name of the last one shown in modify mode.
                Me.pnlApplyData.Visible = False
                Me.pnlApplyGeom.Visible = False
                ' With Apply visible again, Close sits 3 pixels to its right instead of centred.
                Me.CloseButton.Left = Me.ApplyButton.Left + Me.ApplyButton.Width + 3
                Me.ApplyButton.Visible = True
                Me.pnlCollapseBar.Top = Me.NamePanel.Top + Me.NamePanel.Height + 3
                Me.pnlCopyMove.Visible = False
            End If
            ' Selection in the shared text boxes is reset whichever mode was entered.
            GlbDefinition.User.resetTextBoxSelection()
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Region mode hides the geometry picker and shows the coordinate panel. It also sets the point
    ''' and key-plane options on MDI3D and hides its point panel, so the 3D window matches
    ''' coordinate entry.
    ''' </summary>
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged
        Try
            If RegionRadioButton.Checked Then
                Me.RegionPanel.Visible = True
                Me.CtlGeomSelect1.Visible = False

                MDI3D.PointRadioButton.Checked = True
                MDI3D.KeyPlanesRadioButton.Checked = True
                MDI3D.PointPanel.Visible = False
            Else
                Me.RegionPanel.Visible = False
                Me.CtlGeomSelect1.Visible = True
            End If
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub VariableRadioButton_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        Try
            ' Variable voltage shows the table/function panel, and constant voltage shows the
            ' single value box. Only one is ever visible.
            If Me.VariableRadioButton.Checked Then
                Me.ConstantPanel.Visible = False
                Me.pnlVariable.Visible = True
            Else
                Me.pnlVariable.Visible = False
                Me.ConstantPanel.Visible = True
            End If
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Include flag to every selected voltage in modify mode.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            ' With nothing selected there is no target, so nothing changes.
            If Me.NameListBox.SelectedItems.Count = 0 Then     ' if there is no boundary selected exit
                Exit Sub
            End If

            ' flag becomes True only if at least one selected voltage differs from the check box.
            ' When the selection handler sets the box to the value it just loaded and all selected
            ' entries agree, no modify call is made.
            Dim flag As Boolean = False
            If Me.ModifyRadioButton.Checked Then
                Dim names As String = ""

                For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                    Dim volt As BCVoltage.Voltage = CType(Me.NameListBox.SelectedItems(i), BCVoltage.Voltage)

                    If volt.Include <> Me.IncludeCheckBox.Checked Then
                        flag = True
                    End If
                    ' Names are packed as bracketed "[Voltage name]" entries, for example
                    ' "[Voltage Volt_1][Voltage Volt_2]". CType of a Boolean to String gives
                    ' "True" or "False" for the new value.
                    names = names & "[Voltage " & volt.Name & "]"
                Next

                If flag = True Then
                    ' The modify call goes through a fresh Voltage instance; the targets are named
                    ' in the names string.
                    Dim volt As New BCVoltage.Voltage
                    volt.modify_BCs_include(names, CType(Me.IncludeCheckBox.Checked, String))
                End If
            End If
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' True only while VisibleChanged refreshes the form. NameListBox_SelectedIndexChanged checks
    ''' it to skip loading a voltage into the controls while the list is being repopulated.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' Each time the form is shown, the table/function lists of both the voltage and the resistance
    ''' controls are updated. In modify mode the voltage list is rebuilt, and then a new name is
    ''' generated.
    ''' </summary>
    Private Sub FoRMVolt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                isRefreshing = True
                ' isRefreshing must be set before RefreshListBox, because repopulating the list
                ' can raise SelectedIndexChanged.
                GlbDefinition.User.UpdateCtlTabsFunsOnForm(Me.CtrlTabFuns1)
                GlbDefinition.User.UpdateCtlTabsFunsOnForm(Me.CtrlTabFunsResist)
                ' if the boundary conditition list is in modify
                If Me.ModifyRadioButton.Checked Then
                    RefreshListBox()
                Else
                    Me.pnlCollapseBar.Enabled = True
                End If

                ' generate new name
                Me.newName(Me.NameTextBox.Text)

            End If
            ' Runs on hide as well as show.
            GlbDefinition.User.resetTextBoxSelection()
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        Finally
            ' Finally clears the flag even if the refresh throws, so later list selections still
            ' load their voltage.
            isRefreshing = False
        End Try
    End Sub


    ''' <summary>
    ''' In modify mode, a change in list height moves the hide panel to 1 pixel below the list. It
    ''' also moves the collapse bar 3 pixels below the list panel so the layout stays stacked.
    ''' </summary>
    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            If Me.ModifyRadioButton.Checked Then
                Me.HidePanel.Top = CType(Me.NameListBox.Top + Me.NameListBox.Height + 1, Integer)
                ' reposition the collased bar
                Me.pnlCollapseBar.Top = Me.ListPanel.Top + Me.ListPanel.Height + 3
            End If
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Create-mode Apply. The steps run in order: pick the geometry kind, validate or gather the
    ''' geometry, read the voltage and resistance settings, map the coordinates, create the voltage,
    ''' then prepare a new name. Any exception stops the sequence before the voltage is created and
    ''' leaves the inputs as they were.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click 'button to accept the inputed information
        Try
            ' define data variables
            Dim assoc As Byte
            Dim region As String = ""
            Dim volt_sw As Byte
            Dim Volt_Dict As String = ""
            Dim Resist_Dict As String = ""
            ' The region kind comes from the three radio buttons. When neither Point nor 2D is
            ' checked, 3D is assumed.
            Dim region_type As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum
            Dim resist_sw As Byte

            If Me.rdbPoint.Checked = True Then
                region_type = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf Me.rdb2DRegion.Checked = True Then
                region_type = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                region_type = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If


            Dim X1 As String
            Dim Y1 As String
            Dim Z1 As String
            Dim X2 As String
            Dim Y2 As String
            Dim Z2 As String

            ' Region mode (assoc = 1) needs a normal-axis entry even for a point or a 3D box,
            ' because the check comes before the Select. The check helper for the chosen kind then
            ' validates the typed coordinates, and an exception from it lands in the Catch with
            ' nothing created.
            If Me.RegionRadioButton.Checked Then     ' if region check boxed is check
                assoc = 1
                If Me.CtlPlane1.cbodir.Text = "" Then
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case region_type
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        GlbDefinition.User.check_point_coords(Me.CtlPoint1.X1TextBox.Text, Me.CtlPoint1.Y1TextBox.Text, Me.CtlPoint1.Z1TextBox.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        GlbDefinition.User.check_plane_coords(Me.CtlPlane1.X1TextBox.Text, Me.CtlPlane1.Y1TextBox.Text, Me.CtlPlane1.Y2TextBox.Text, _
                                                      Me.CtlPlane1.Z1TextBox.Text, Me.CtlPlane1.Z2TextBox.Text, Me.CtlPlane1.cbodir.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Me.Ctl3DRegion1
                            GlbDefinition.User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, _
             .Z1TextBox.Text, .Z2TextBox.Text)
                        End With
                End Select
                ' Design/Modify Geometry Region
            ElseIf Me.AssocRadioButton.Checked = True Then ' if associated check boxed is check
                ' Associated mode (assoc = 0) joins the non-empty lines of the geometry box,
                ' separated by spaces, inside brackets. Lines "Surf_1", "" and "Blk_2" give
                ' "[Surf_1 Blk_2]", and an empty box gives "[]". If neither mode is checked, assoc
                ' keeps its default of 0 and region stays "".
                assoc = 0
                region = "["
                For i As Integer = 0 To Me.CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                    If CType(Me.CtlGeomSelect1.RegionTextBox.Lines(i), String) <> "" Then
                        region = region & CType(Me.CtlGeomSelect1.RegionTextBox.Lines(i), String) & " "
                    End If
                Next
                region = region.TrimEnd(" "c)
                region = region & "]"
            End If

            ' Voltage switch: 0 means a constant taken from VoltageTextBox with no dictionary. 1
            ' means variable, with the names in the table/function list wrapped in brackets. If
            ' neither button is checked, the switch stays 0 and the dictionary stays "".
            If Me.ConstantRadioButton.Checked Then     ' if constant check boxed is check
                volt_sw = 0
                Volt_Dict = ""
            ElseIf Me.VariableRadioButton.Checked Then   ' if variable check boxed is check
                volt_sw = 1

                ' calculate k(x) dictonary
                Volt_Dict = "[" & GlbDefinition.User.getNamesFromListBox(Me.CtrlTabFuns1.TabFunListBox) & "]"
            End If

            'resistance variable
            If Me.rdbConstResist.Checked Then     ' if constant check boxed is check
                ' The resistance switch follows the same 0/1 rule, using txtResistance and the
                ' resistance table/function list.
                resist_sw = 0
                Resist_Dict = ""
            ElseIf Me.rdbVarResist.Checked Then   ' if variable check boxed is check
                resist_sw = 1

                ' calculate k(x) dictonary
                Resist_Dict = "[" & GlbDefinition.User.getNamesFromListBox(Me.CtrlTabFunsResist.TabFunListBox) & "]"
            End If
            ' Every coordinate starts at "0", so a point only fills X1..Z1 and still passes "0"
            ' for X2..Z2.
            X1 = "0"
            Y1 = "0"
            Z1 = "0"
            X2 = "0"
            Y2 = "0"
            Z2 = "0"


            Select Case region_type
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With Me.CtlPoint1
                        X1 = .X1TextBox.Text
                        Y1 = .Y1TextBox.Text
                        Z1 = .Z1TextBox.Text
                    End With
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' The plane control's X1 box holds the coordinate along the normal, and its
                    ' Y1/Y2 and Z1/Z2 boxes hold the two in-plane ranges. Indices 0..2 and 3..5
                    ' each name x, y and z in turn, following the case comments. The fixed
                    ' coordinate is written to both the 1 and the 2 slot of the normal axis.
                    Select Case Me.CtlPlane1.cbodir.SelectedIndex
                        Case 0, 3       'x-dir
                            X1 = Me.CtlPlane1.X1TextBox.Text
                            Y1 = Me.CtlPlane1.Y1TextBox.Text
                            Z1 = Me.CtlPlane1.Z1TextBox.Text
                            X2 = Me.CtlPlane1.X1TextBox.Text
                            Y2 = Me.CtlPlane1.Y2TextBox.Text
                            Z2 = Me.CtlPlane1.Z2TextBox.Text
                        Case 1, 4       'y-dir
                            ' y-normal: the Y boxes carry the x range and the Z boxes the z range,
                            ' while both Y slots get the fixed value from the X1 box.
                            X1 = Me.CtlPlane1.Y1TextBox.Text
                            Y1 = Me.CtlPlane1.X1TextBox.Text
                            Z1 = Me.CtlPlane1.Z1TextBox.Text
                            X2 = Me.CtlPlane1.Y2TextBox.Text
                            Y2 = Me.CtlPlane1.X1TextBox.Text
                            Z2 = Me.CtlPlane1.Z2TextBox.Text
                        Case 2, 5       'z-dir
                            ' z-normal: the Y boxes carry x, the Z boxes carry y, and the X1 box
                            ' is z. For example, X1 = 5, Y1..Y2 = 0..2 and Z1..Z2 = 1..3 give
                            ' (0,1,5) to (2,3,5).
                            X1 = Me.CtlPlane1.Y1TextBox.Text
                            Y1 = Me.CtlPlane1.Z1TextBox.Text
                            Z1 = Me.CtlPlane1.X1TextBox.Text
                            X2 = Me.CtlPlane1.Y2TextBox.Text
                            Y2 = Me.CtlPlane1.Z2TextBox.Text
                            Z2 = Me.CtlPlane1.X1TextBox.Text
                        ' Any other index, including -1 for no selection, is mapped like x-normal.
                        Case Else ' there is a problem with boundary condition type
                            X1 = Me.CtlPlane1.X1TextBox.Text
                            Y1 = Me.CtlPlane1.Y1TextBox.Text
                            Z1 = Me.CtlPlane1.Z1TextBox.Text
                            X2 = Me.CtlPlane1.X1TextBox.Text
                            Y2 = Me.CtlPlane1.Y2TextBox.Text
                            Z2 = Me.CtlPlane1.Z2TextBox.Text
                    End Select

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Me.Ctl3DRegion1
                        X1 = .X1TextBox.Text
                        Y1 = .Y1TextBox.Text
                        Z1 = .Z1TextBox.Text
                        X2 = .X2TextBox.Text
                        Y2 = .Y2TextBox.Text
                        Z2 = .Z2TextBox.Text
                    End With
            End Select


            ' update data variables

            If Me.CreateRadioButton.Checked Then
                ' Only create mode builds a voltage. Everything is passed as strings, including
                ' the switches, the include flag and the direction index.
                Dim volt As New BCVoltage.Voltage
                volt.create_Voltage(Me.NameTextBox.Text, X1, Y1, Z1, X2, Y2, Z2, _
                                    CType(assoc, String), region, CType(volt_sw, String), Volt_Dict, _
                                    CType(Me.IncludeCheckBox.Checked, String), Me.VoltageTextBox.Text, _
                                    CType(Me.CtlPlane1.cbodir.SelectedIndex, String), CType(region_type, String), Me.txtResistance.Text, CType(resist_sw, String), Resist_Dict)
            End If
            'generate new name
            newName(Me.NameTextBox.Text)

            GlbDefinition.User.resetTextBoxSelection()
            Me.CtlGeomSelect1.RegionTextBox.Clear()

        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the first selected voltage into the controls and highlights every selected one in the
    ''' drawing.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' An empty selection disables the collapse bar, since the apply, copy and delete
            ' actions need a target.
            If Me.NameListBox.SelectedItems.Count = 0 Then
                Me.pnlCollapseBar.Enabled = False
                Exit Sub
            End If

            Me.pnlCollapseBar.Enabled = True
            ' During a VisibleChanged refresh, the bar is enabled but the fields are not
            ' overwritten.
            If isRefreshing Then Exit Sub
            Dim Volt As BCVoltage.Voltage = CType(Me.NameListBox.SelectedItem, BCVoltage.Voltage)
            Me.NameTextBox.Text = Volt.Name

            ' Checking a geometry radio raises its CheckedChanged handler, which shows the
            ' matching point, plane or 3D control.
            Select Case Volt.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    Me.rdbPoint.Checked = True
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    Me.rdb2DRegion.Checked = True
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    Me.rdb3DRegion.Checked = True
            End Select

            ' PlaneSW 1 means coordinates were typed in. Copy/move is then allowed and region mode
            ' is checked.
            If Volt.PlaneSW = 1 Then
                Me.pnlCopyMove.Enabled = True
                Me.RegionRadioButton.Checked = True

                Select Case Volt.GeomType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        With Me.CtlPoint1
                            .X1TextBox.Text = CType(Volt.X1, String)
                            .Y1TextBox.Text = CType(Volt.Y1, String)
                            .Z1TextBox.Text = CType(Volt.Z1, String)
                        End With
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        With Me.CtlPlane1
                            ' The direction combo is set from the stored direction, and the labels
                            ' and boxes are refilled as the reverse of the mapping in
                            ' ApplyButton_Click. The X1 box always gets the coordinate along the
                            ' normal.
                            .cbodir.SelectedIndex = CType(Volt.Direction, Integer)

                            Select Case Volt.Direction
                                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos  'yz
                                    .XLabel.Text = "X"
                                    .YLabel.Text = "Y"
                                    .ZLabel.Text = "Z"

                                    .X1TextBox.Text = CType(Volt.X1user, String)
                                    .Y1TextBox.Text = CType(Volt.Y1user, String)
                                    .Z1TextBox.Text = CType(Volt.Z1user, String)
                                    .Y2TextBox.Text = CType(Volt.Y2user, String)
                                    .Z2TextBox.Text = CType(Volt.Z2user, String)
                                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos  'xz
                                    ' y-normal: the X1 box shows Y, and the Y boxes show the x
                                    ' range.
                                    .XLabel.Text = "Y"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Z"

                                    .X1TextBox.Text = CType(Volt.Y1user, String)
                                    .Y1TextBox.Text = CType(Volt.X1user, String)
                                    .Z1TextBox.Text = CType(Volt.Z1user, String)
                                    .Y2TextBox.Text = CType(Volt.X2user, String)
                                    .Z2TextBox.Text = CType(Volt.Z2user, String)
                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos  'xy
                                    ' z-normal: the X1 box shows Z, the Y boxes show x and the Z
                                    ' boxes show y.
                                    .XLabel.Text = "Z"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Y"

                                    .X1TextBox.Text = CType(Volt.Z1user, String)
                                    .Y1TextBox.Text = CType(Volt.X1user, String)
                                    .Z1TextBox.Text = CType(Volt.Y1user, String)
                                    .Y2TextBox.Text = CType(Volt.X2user, String)
                                    .Z2TextBox.Text = CType(Volt.Y2user, String)
                            End Select
                        End With
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Me.Ctl3DRegion1
                            ' A 3D box copies the stored user coordinates straight across, X to X,
                            ' Y to Y and Z to Z.
                            .X1TextBox.Text = CType(Volt.X1user, String)
                            .Y1TextBox.Text = CType(Volt.Y1user, String)
                            .Z1TextBox.Text = CType(Volt.Z1user, String)
                            .X2TextBox.Text = CType(Volt.X2user, String)
                            .Y2TextBox.Text = CType(Volt.Y2user, String)
                            .Z2TextBox.Text = CType(Volt.Z2user, String)
                        End With
                End Select
            Else
                ' For associated geometry, copy/move is collapsed and disabled. The shared
                ' CurrentGeometry list is rebuilt from the voltage's surfaces, then blocks, then
                ' solids, and the geometry box is filled from that list joined by spaces.
                Me.pnlCopyMove.Collapse()
                Me.pnlCopyMove.Enabled = False
                Me.AssocRadioButton.Checked = True

                GlbDrawE.CurrentGeometry.Clear()
                For Each surf As GlbSurface.Surface In Volt.Surfaces
                    GlbDrawE.CurrentGeometry.Add(surf)
                Next
                For Each blk As GlbBlk.Block In Volt.Blocks
                    GlbDrawE.CurrentGeometry.Add(blk)
                Next
                For Each sol As GlbGeom.Solid In Volt.Solids
                    GlbDrawE.CurrentGeometry.Add(sol)
                Next

                Me.CtlGeomSelect1.RegionTextBox.Text = GlbDefinition.User.getStringOfList(GlbDrawE.CurrentGeometry, " ")
            End If

            ' DataSW 1 refills the voltage table/function list, tables first and then functions.
            ' In that case VoltageTextBox is left as it was; it is only filled for a constant.
            If Volt.DataSW = 1 Then
                Me.VariableRadioButton.Checked = True
                Me.CtrlTabFuns1.TabFunListBox.Items.Clear()
                For i As Integer = 0 To Volt.Tables.Count - 1
                    Me.CtrlTabFuns1.TabFunListBox.Items.Add(Volt.Tables(i))
                Next
                For i As Integer = 0 To Volt.Functs.Count - 1
                    Me.CtrlTabFuns1.TabFunListBox.Items.Add(Volt.Functs(i))
                Next
            Else
                Me.ConstantRadioButton.Checked = True
                Me.VoltageTextBox.Text = CType(Volt.VoltageValue, String)
            End If

            ' The resistance data is loaded the same way from ResistVar.
            If Volt.ResistVar.DataSW = 1 Then
                Me.rdbVarResist.Checked = True
                Me.CtrlTabFunsResist.TabFunListBox.Items.Clear()
                For i As Integer = 0 To Volt.ResistVar.Tables.Count - 1
                    Me.CtrlTabFunsResist.TabFunListBox.Items.Add(Volt.ResistVar.Tables(i))
                Next
                For i As Integer = 0 To Volt.ResistVar.Functs.Count - 1
                    Me.CtrlTabFunsResist.TabFunListBox.Items.Add(Volt.ResistVar.Functs(i))
                Next
            Else
                Me.rdbConstResist.Checked = True
                Me.txtResistance.Text = CType(Volt.ResistVar.Value, String)
            End If

            ' Setting Checked raises CheckedChanged only when the value actually changes. A change
            ' here therefore runs the hide and include handlers, which write the loaded value back
            ' to the selected voltages.
            Me.HideCheckBox.Checked = Volt.Hidden
            Me.IncludeCheckBox.Checked = Volt.Include

            ' Old highlights are cleared first, so only the current selection ends up highlighted.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
            For Each namelb As BCVoltage.Voltage In Me.NameListBox.SelectedItems
                GlbDrawE.Draw_Volt(namelb, True)
            Next

        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Modify-mode geometry apply. It validates and gathers the geometry with the same rules and
    ''' the same axis mapping as ApplyButton_Click, then writes it to each selected voltage under
    ''' its existing name. Data, include and hide are left untouched.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try
            ' define data variables
            Dim assoc As Byte
            Dim region As String = ""
            Dim region_type As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum
            If Me.rdbPoint.Checked = True Then
                region_type = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf Me.rdb2DRegion.Checked = True Then
                region_type = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                region_type = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If

            ' Region mode checks the normal axis and the typed coordinates just as in create mode.
            ' A failed check stops the handler before any voltage changes.
            If Me.RegionRadioButton.Checked = True Then     ' if region check boxed is check
                assoc = 1
                If Me.CtlPlane1.cbodir.Text = "" Then
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case region_type
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        GlbDefinition.User.check_point_coords(Me.CtlPoint1.X1TextBox.Text, Me.CtlPoint1.Y1TextBox.Text, Me.CtlPoint1.Z1TextBox.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        GlbDefinition.User.check_plane_coords(Me.CtlPlane1.X1TextBox.Text, Me.CtlPlane1.Y1TextBox.Text, Me.CtlPlane1.Y2TextBox.Text, _
                                                      Me.CtlPlane1.Z1TextBox.Text, Me.CtlPlane1.Z2TextBox.Text, Me.CtlPlane1.cbodir.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Me.Ctl3DRegion1
                            GlbDefinition.User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, _
             .Z1TextBox.Text, .Z2TextBox.Text)
                        End With
                End Select
                ' Design/Modify Geometry Region
            ElseIf Me.AssocRadioButton.Checked = True Then ' if associated check boxed is check
                ' Associated geometry becomes a bracketed list of the non-empty lines, separated
                ' by spaces, for example "[Surf_1 Blk_2]".
                assoc = 0
                region = "["
                For i As Integer = 0 To Me.CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                    If CType(Me.CtlGeomSelect1.RegionTextBox.Lines(i), String) <> "" Then
                        region = region & CType(Me.CtlGeomSelect1.RegionTextBox.Lines(i), String) & " "
                    End If
                Next
                region = region.TrimEnd(" "c)
                region = region & "]"
            End If

            ' As in create mode, each coordinate defaults to "0".
            Dim X1Value As String = "0"
            Dim Y1Value As String = "0"
            Dim Z1Value As String = "0"
            Dim X2Value As String = "0"
            Dim Y2Value As String = "0"
            Dim Z2Value As String = "0"

            Select Case region_type
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With Me.CtlPoint1
                        X1Value = .X1TextBox.Text
                        Y1Value = .Y1TextBox.Text
                        Z1Value = .Z1TextBox.Text
                    End With
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' Same axis mapping as in ApplyButton_Click. The normal coordinate comes from
                    ' the X1 box and is written to both ends of its axis.
                    Select Case Me.CtlPlane1.cbodir.SelectedIndex
                        Case 0, 3       'x-dir
                            X1Value = Me.CtlPlane1.X1TextBox.Text
                            Y1Value = Me.CtlPlane1.Y1TextBox.Text
                            Z1Value = Me.CtlPlane1.Z1TextBox.Text
                            X2Value = Me.CtlPlane1.X1TextBox.Text
                            Y2Value = Me.CtlPlane1.Y2TextBox.Text
                            Z2Value = Me.CtlPlane1.Z2TextBox.Text
                        Case 1, 4       'y-dir
                            X1Value = Me.CtlPlane1.Y1TextBox.Text
                            Y1Value = Me.CtlPlane1.X1TextBox.Text
                            Z1Value = Me.CtlPlane1.Z1TextBox.Text
                            X2Value = Me.CtlPlane1.Y2TextBox.Text
                            Y2Value = Me.CtlPlane1.X1TextBox.Text
                            Z2Value = Me.CtlPlane1.Z2TextBox.Text
                        Case 2, 5       'z-dir
                            X1Value = Me.CtlPlane1.Y1TextBox.Text
                            Y1Value = Me.CtlPlane1.Z1TextBox.Text
                            Z1Value = Me.CtlPlane1.X1TextBox.Text
                            X2Value = Me.CtlPlane1.Y2TextBox.Text
                            Y2Value = Me.CtlPlane1.Z2TextBox.Text
                            Z2Value = Me.CtlPlane1.X1TextBox.Text
                        Case Else ' there is a problem with boundary condition type
                            X1Value = Me.CtlPlane1.X1TextBox.Text
                            Y1Value = Me.CtlPlane1.Y1TextBox.Text
                            Z1Value = Me.CtlPlane1.Z1TextBox.Text
                            X2Value = Me.CtlPlane1.X1TextBox.Text
                            Y2Value = Me.CtlPlane1.Y2TextBox.Text
                            Z2Value = Me.CtlPlane1.Z2TextBox.Text
                    End Select

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Me.Ctl3DRegion1
                        X1Value = .X1TextBox.Text
                        Y1Value = .Y1TextBox.Text
                        Z1Value = .Z1TextBox.Text
                        X2Value = .X2TextBox.Text
                        Y2Value = .Y2TextBox.Text
                        Z2Value = .Z2TextBox.Text
                    End With

            End Select


            ' Every selected voltage gets the same geometry. With nothing selected, the loop does
            ' nothing.
            For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim volt As BCVoltage.Voltage = CType(Me.NameListBox.SelectedItems(i), BCVoltage.Voltage)
                With volt
                    .modify_Voltage_plane(.Name, X1Value, Y1Value, Z1Value, X2Value, _
                                                    Y2Value, Z2Value, _
                                                    CType(assoc, String), region, CType(Me.CtlPlane1.cbodir.SelectedIndex, String), CType(region_type, String))
                End With
            Next
            GlbDefinition.User.resetTextBoxSelection()

        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub


    ''' <summary>
    ''' Modify-mode data apply. It builds the voltage and resistance switches and dictionaries as
    ''' create mode does, then writes them to every selected voltage.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            ' define data variables
            Dim DictName As String = ""
            Dim volt_sw As Byte

            Dim Resist_Dict As String = ""
            Dim resist_sw As Byte

            If Me.ConstantRadioButton.Checked = True Then     ' if constant check boxed is check
                volt_sw = 0
                DictName = ""
            ElseIf Me.VariableRadioButton.Checked = True Then   ' if variable check boxed is check
                volt_sw = 1

                ' calculate k(x) dictonary
                DictName = "[" & GlbDefinition.User.getNamesFromListBox(Me.CtrlTabFuns1.TabFunListBox) & "]"
            End If

            'resistance variable
            If Me.rdbConstResist.Checked = True Then     ' if constant check boxed is check
                resist_sw = 0
                Resist_Dict = ""
            ElseIf Me.rdbVarResist.Checked = True Then   ' if variable check boxed is check
                resist_sw = 1

                ' calculate k(x) dictonary
                Resist_Dict = "[" & GlbDefinition.User.getNamesFromListBox(Me.CtrlTabFunsResist.TabFunListBox) & "]"
            End If


            For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim volt As BCVoltage.Voltage = CType(Me.NameListBox.SelectedItems(i), BCVoltage.Voltage)
                With volt

                    ' The value boxes are passed whichever switch is set, so the constant text
                    ' goes along even when the data is variable.
                    .modify_Voltage_data(.Name, CType(volt_sw, String), DictName, Me.VoltageTextBox.Text, _
                    Me.txtResistance.Text, CType(resist_sw, String), Resist_Dict)
                End With
            Next

        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Deletes all selected boundary conditions in a single call, then rebuilds the list and
    ''' redraws the model.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try    ' delete a Boundary
            Dim names As String = ""
            ' Each entry is tagged with its runtime class name from GetType. Walking the selection
            ' from the end gives reverse order; for example, selected A and B give "[<type>
            ' B][<type> A]".
            For i As Integer = Me.NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim bc As GlbBC.BC = CType(Me.NameListBox.SelectedItems(i), GlbBC.BC)
                names = names & "[" & bc.GetType.Name & " " & bc.Name & "]"
            Next

            ' The delete goes through a new Convection object, with the targets named in the names
            ' string.
            Dim conv As New BCConvection.Convection
            conv.delete_BCs(names)
            RefreshListBox()

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies or moves the selected boundary conditions by the dX/dY/dZ offsets typed in the
    ''' copy/move control.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim names As String = ""
            For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim bc As GlbBC.BC = CType(Me.NameListBox.SelectedItems(i), GlbBC.BC)
                names = names & "[" & bc.GetType.Name & " " & bc.Name & "]"
            Next


            Dim current As New BCCurrent.Current
            ' Copy also passes the number of copies and then rebuilds the list, because new
            ' entries appear. Move passes only the offsets and leaves the list as it is.
            If Me.CtlCopyMove1.CopyCheckBox.Checked = True Then
                current.copy_BCs(names, Me.CtlCopyMove1.dXTextBox.Text, Me.CtlCopyMove1.dYTextBox.Text, _
                                                   Me.CtlCopyMove1.dZTextBox.Text, CType(Me.CtlCopyMove1.CopiesNumericUpDown.Value, String))

                RefreshListBox()
            Else
                current.move_BCs(names, Me.CtlCopyMove1.dXTextBox.Text, Me.CtlCopyMove1.dYTextBox.Text, _
                                                   Me.CtlCopyMove1.dZTextBox.Text)
            End If

            ' Both paths redraw the model afterwards so the changed positions show.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the name list from the model's voltage dictionary, then re-stacks the collapse bar
    ''' and bottom panel 3 pixels apart. If the rebuild leaves nothing selected, the collapse bar is
    ''' disabled.
    ''' </summary>
    Sub RefreshListBox()
        GlbDefinition.User.RefreshListboxDict(Me.NameListBox, GlbModelE.EMod.BCVoltages, 10)

        Me.pnlCollapseBar.Top = Me.ListPanel.Top + Me.ListPanel.Height + 3
        Me.BottomPanel.Top = Me.pnlCollapseBar.Top + Me.pnlCollapseBar.Height + 3

        If Me.NameListBox.SelectedItems.Count = 0 Then
            Me.pnlCollapseBar.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Writes the Hide flag to every selected voltage and redraws. It exits early when the list box
    ''' has no current item text.
    ''' </summary>
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            If Me.NameListBox.Text = "" Then
                Exit Sub
            End If

            Dim names As String = ""
            For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim volt As BCVoltage.Voltage = CType(Me.NameListBox.SelectedItems(i), BCVoltage.Voltage)
                ' Entries use the same "[Voltage name]" format as the include handler.
                names = names & "[Voltage " & volt.Name & "]"
            Next

            Dim VoltageBC As New BCVoltage.Voltage
            VoltageBC.modify_BCs_hidden(names, CType(Me.HideCheckBox.Checked, String))

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the Hide All state to every voltage in the model, selected or not, then redraws.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim names As String = ""
            For Each volt As BCVoltage.Voltage In GlbModelE.EMod.BCVoltages.Values
                names = names & "[Voltage " & volt.Name & "]"
            Next

            Dim VoltageBC As New BCVoltage.Voltage
            VoltageBC.modify_BCs_hidden(names, CType(Me.HideAllCheckBox.Checked, String))

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub


    ''' <summary>
    ''' Runs on check and on uncheck, so the plane control is shown only while 2D is chosen.
    ''' </summary>
    Private Sub rdb2DRegion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb2DRegion.CheckedChanged
        Try
            Dim rdb As RadioButton = CType(sender, RadioButton)

            Me.CtlPlane1.Visible = rdb.Checked
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the 2D handler: the point control is visible only while Point is checked.
    ''' </summary>
    Private Sub rdbPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPoint.CheckedChanged
        Try
            Dim rdb As RadioButton = CType(sender, RadioButton)

            Me.CtlPoint1.Visible = rdb.Checked
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub rdb3DRegion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb3DRegion.CheckedChanged
        Try
            Dim rdb As RadioButton = CType(sender, RadioButton)

            Me.Ctl3DRegion1.Visible = rdb.Checked

            ' A 3D region may only use blocks. Surfaces are switched to blocks and the surfaces
            ' option is disabled, then enabled again when 3D is unchecked.
            If rdb.Checked Then 'only allow blocks in 3D Regions
                If Me.CtlGeomSelect1.rdbSurfaces.Checked = True Then
                    Me.CtlGeomSelect1.rdbBlocks.Checked = True
                End If
                Me.CtlGeomSelect1.rdbSurfaces.Enabled = False
            Else
                Me.CtlGeomSelect1.rdbSurfaces.Enabled = True
            End If
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The handler is wired to rdbVarResist alone, which flips on both check and uncheck. Each
    ''' panel follows its own radio button: the table list for variable resistance and the value box
    ''' for constant.
    ''' </summary>
    Private Sub rdbVarResist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbVarResist.CheckedChanged
        Try
            Me.pnlResistVar.Visible = Me.rdbVarResist.Checked
            Me.pnlDataResist.Visible = Me.rdbConstResist.Checked
        Catch ex As Exception ' if exception occurred
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
