' Drives the geometry-modification tab: it lays out the translate, rotate, mirror and scale
' panels, keeps axis-dependent inputs and labels in step with the radio buttons, and turns the
' user's entries into calls on a new Solid instance. The two combo-shift methods stack the chosen
' action panel just below its action panel, push the bottom panel below that, and hide the other
' three. The click handler reads the selected solids from NameListBox and the frame from
' cboCoordAction1, which the VisibleChanged handler refills each time the form is shown. Small
' wrappers give offset access to the dgvProps grid, and SetDimPanels swaps the dimension panels.
Partial Public Class formGeomMod
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

#Region "Functions related to dgvProps"
    ' Public Functions to set and get the Row and Cell of the Solid Property Table
    ' These Function should only be used to save code-repetition of declaring DGV
    ' each time as input and by "ByRef"
    Public Sub setNumRows(ByVal numRows As Integer)
        ' The grid gets one row more than requested, so setNumRows(5) leaves RowCount at 6.
        dgvProps.RowCount = numRows + 1
    End Sub
    Public Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        ' Callers use offset indices: row 2 and column 1 map to grid row 0 and column 0, so
        ' setCell(2, 1, v) writes the top-left cell. getCellVal and isCellBlank use the same
        ' mapping, so all three must be called with matching indices.
        User.setCellValueOfDGV(dgvProps, rowInd - 2, colInd - 1, val)
    End Sub
    Public Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        Return User.getCellValueFromDGV(dgvProps, rowInd - 2, colInd - 1)
    End Function
    Public Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        Return User.isDGVCellValueBlank(dgvProps, rowInd - 2, colInd - 1)
    End Function
    Public Sub ClearCells()
        ' Removes every row, so a later setNumRows call is needed before cells can be written
        ' again.
        dgvProps.Rows.Clear()
    End Sub
    Public Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)
        ' Column indices here are one-based: setColumnHeader(1, "Name") renames grid column 0,
        ' matching the column offset used by setCell.
        dgvProps.Columns(colInd - 1).HeaderText = txt
    End Sub
#End Region

    Public Sub ActionBasicComboShift()
        ' Each branch places its panel 3 pixels below ActionPanel and BottomPanel 3 pixels below
        ' that panel. For example, with ActionPanel at Top 10 and Height 40, the panel goes to 53;
        ' if that panel is 100 high, BottomPanel goes to 156. An index outside 0 to 3, such as -1,
        ' leaves the layout unchanged.
        If ActionBasicComboBox.SelectedIndex = 0 Then
            MoveGroupBox.Top = ActionPanel.Top + ActionPanel.Height + 3
            MoveGroupBox.Visible = True
            BottomPanel.Top = MoveGroupBox.Top + MoveGroupBox.Height + 3
            RotatePanel.Visible = False
            MirrorPanel.Visible = False
            ScaleGroupBox.Visible = False
            CopiesTextBox.Enabled = True
        ElseIf ActionBasicComboBox.SelectedIndex = 1 Then
            RotatePanel.Left = NameListBox.Left
            RotatePanel.Top = ActionPanel.Top + ActionPanel.Height + 3
            RotatePanel.Visible = True
            BottomPanel.Top = RotatePanel.Top + RotatePanel.Height + 3
            MoveGroupBox.Visible = False
            MirrorPanel.Visible = False
            ScaleGroupBox.Visible = False
            CopiesTextBox.Enabled = True

        ElseIf ActionBasicComboBox.SelectedIndex = 2 Then
            MirrorPanel.Left = NameListBox.Left
            MirrorPanel.Top = ActionPanel.Top + ActionPanel.Height + 3
            MirrorPanel.Visible = True
            BottomPanel.Top = MirrorPanel.Top + MirrorPanel.Height + 3
            MoveGroupBox.Visible = False
            RotatePanel.Visible = False
            ScaleGroupBox.Visible = False
            ' Mirror and Scale force the copy count to "1" and lock the box, so it cannot be
            ' edited while either is selected. Translate and Rotate unlock it again but keep
            ' whatever value was left.
            CopiesTextBox.Text = 1
            CopiesTextBox.Enabled = False

        ElseIf ActionBasicComboBox.SelectedIndex = 3 Then
            ScaleGroupBox.Left = NameListBox.Left
            ScaleGroupBox.Top = ActionPanel.Top + ActionPanel.Height + 3
            ScaleGroupBox.Visible = True
            BottomPanel.Top = ScaleGroupBox.Top + ScaleGroupBox.Height + 3
            MoveGroupBox.Visible = False
            RotatePanel.Visible = False
            MirrorPanel.Visible = False
            CopiesTextBox.Text = 1
            CopiesTextBox.Enabled = False

        End If
    End Sub

    Private Sub ActionComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionBasicComboBox.SelectedIndexChanged
        Try
            ' Wrapped in Try so a layout error is reported through User.PrintErr instead of
            ' escaping the event.
            ActionBasicComboShift()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    '*****************************************************************************************
    Public Sub ActionComplexComboShift()
        ' Works the same way as ActionBasicComboShift, but on the second set of controls
        ' (Action2Panel, Bottom2Panel, Copies2TextBox). It also aligns the Rotate, Mirror and
        ' Scale panels to NameListBox.Left.
        If ActionComplexComboBox.SelectedIndex = 0 Then
            Move2GroupBox.Top = Action2Panel.Top + Action2Panel.Height + 3
            Move2GroupBox.Visible = True
            Bottom2Panel.Top = Move2GroupBox.Top + Move2GroupBox.Height + 3
            Rotate2Panel.Visible = False
            Mirror2Panel.Visible = False
            Scale2GroupBox.Visible = False
            Copies2TextBox.Enabled = True
        ElseIf ActionComplexComboBox.SelectedIndex = 1 Then
            Rotate2Panel.Left = NameListBox.Left
            Rotate2Panel.Top = Action2Panel.Top + Action2Panel.Height + 3
            Rotate2Panel.Visible = True
            Bottom2Panel.Top = Rotate2Panel.Top + Rotate2Panel.Height + 3
            Move2GroupBox.Visible = False
            Mirror2Panel.Visible = False
            Scale2GroupBox.Visible = False
            Copies2TextBox.Enabled = True

        ElseIf ActionComplexComboBox.SelectedIndex = 2 Then
            Mirror2Panel.Left = NameListBox.Left
            Mirror2Panel.Top = Action2Panel.Top + Action2Panel.Height + 3
            Mirror2Panel.Visible = True
            Bottom2Panel.Top = Mirror2Panel.Top + Mirror2Panel.Height + 3
            Move2GroupBox.Visible = False
            Rotate2Panel.Visible = False
            Scale2GroupBox.Visible = False
            Copies2TextBox.Text = 1
            Copies2TextBox.Enabled = False

        ElseIf ActionComplexComboBox.SelectedIndex = 3 Then
            Scale2GroupBox.Left = NameListBox.Left
            Scale2GroupBox.Top = Action2Panel.Top + Action2Panel.Height + 3
            Scale2GroupBox.Visible = True
            Bottom2Panel.Top = Scale2GroupBox.Top + Scale2GroupBox.Height + 3
            Move2GroupBox.Visible = False
            Rotate2Panel.Visible = False
            Mirror2Panel.Visible = False
            Copies2TextBox.Text = 1
            Copies2TextBox.Enabled = False

        End If
    End Sub

    Private Sub ActionComplexComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionComplexComboBox.SelectedIndexChanged
        Try
            ActionComplexComboShift()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub YRRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YRRadioButton.CheckedChanged, ZRRadioButton.CheckedChanged, ZC2RadioButton.CheckedChanged, YC2RadioButton.CheckedChanged
        Try

            ' The text box for the rotation axis's own coordinate is disabled and the other two
            ' stay enabled. For example, rotating about Z leaves the X and Y centre boxes
            ' editable. If no button is checked, the boxes keep their current state.
            If XRRadioButton.Checked = True Then
                XCTextBox.Enabled = False
                YCTextBox.Enabled = True
                ZCTextBox.Enabled = True
            ElseIf YRRadioButton.Checked = True Then
                XCTextBox.Enabled = True
                YCTextBox.Enabled = False
                ZCTextBox.Enabled = True
            ElseIf ZRRadioButton.Checked = True Then
                XCTextBox.Enabled = True
                YCTextBox.Enabled = True
                ZCTextBox.Enabled = False
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Removes this form's tab, TabFrmGeomMod, from its container.
            RemoveTab(TabFrmGeomMod)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub MirXYZRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MirXRadioButton.CheckedChanged, MirZRadioButton.CheckedChanged, MirYRadioButton.CheckedChanged


        ' Sets the label of the coordinate that fixes the mirror plane. Mirroring across X puts "X
        ' =" before the value box.
        If MirXRadioButton.Checked = True Then
            MirrorPlnCmpLabel.Text = "X  ="
        ElseIf MirYRadioButton.Checked = True Then
            MirrorPlnCmpLabel.Text = "Y  ="
        ElseIf MirZRadioButton.Checked = True Then
            MirrorPlnCmpLabel.Text = "Z  ="
        End If
    End Sub

    Private Sub XYZMRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XMRadioButton.CheckedChanged, ZMRadioButton.CheckedChanged, YMRadioButton.CheckedChanged
        Try
            ' These buttons are the ones the basic click handler reads for the mirror axis, so
            ' this label describes MirrorValueTextBox.
            If XMRadioButton.Checked = True Then
                MirrorPlaneLabel.Text = "X  ="

            ElseIf YMRadioButton.Checked = True Then
                MirrorPlaneLabel.Text = "Y  ="
            ElseIf ZMRadioButton.Checked = True Then
                MirrorPlaneLabel.Text = "Z  ="
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub MoveCopyBasicButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveCopyBasicButton.Click
        Try
            Dim copyNumber As Integer = 0
            Dim XMoveValue, YMoveValue, ZMoveValue As Double
            Dim XCoordinate, YCoordinate, ZCoordinate As Double
            Dim myAxis As Integer
            Dim AngleVal As Integer
            Dim mirrorValue As Double
            Dim SfactorX As Double
            Dim SfactorY As Double
            Dim SfactorZ As Double
            ' If no coordinate frame is selected, CoordDefSU is Nothing, and reading
            ' CoordDefSU.Name later throws. The Catch block then reports the error and no solid is
            ' changed.
            Dim CoordDefSU As CoordFrame = cboCoordAction1.SelectedItem
            ' The action is chosen by the combo's display text rather than its index, so the item
            ' texts must read exactly "Translate", "Rotate", "Mirror" and "Scale".
            If ActionBasicComboBox.Text = "Translate" Then
                If Copy1CheckBox.Checked = True Then
                    ' Text is converted implicitly to a number. Non-numeric or empty text raises
                    ' InvalidCastException, which the outer Catch reports before any solid is
                    ' changed.
                    copyNumber = CopiesTextBox.Text
                End If
                XMoveValue = XMTextBox.Text
                YMoveValue = YMTextBox.Text
                ZMoveValue = ZMTextBox.Text
                Dim Names As String = ""
                ' Builds a space-separated name list. Selected solids A and B give "A B" after the
                ' trailing space is trimmed, and an empty selection gives "".
                For Each SUSolid As Solid In NameListBox.SelectedItems
                    Names = Names + SUSolid.Name + " "
                Next
                Names = Names.TrimEnd(" ")
                Dim Temp As New Solid
                ' A copy count of 0 means the selected solids are moved in place. Any positive
                ' count makes copies instead, with OverWrite_CB and CopyBCsCheckBox passed
                ' through.
                If copyNumber = 0 Then
                    Temp.move_solids(Names, XMoveValue, YMoveValue, ZMoveValue, CoordDefSU.Name, False)
                Else
                    Temp.copy_solids(Names, XMoveValue, YMoveValue, ZMoveValue, copyNumber, CoordDefSU.Name, OverWrite_CB.Checked, CopyBCsCheckBox.Checked)
                End If

            ElseIf ActionBasicComboBox.Text = "Rotate" Then
                If Copy1CheckBox.Checked = True Then
                    copyNumber = CopiesTextBox.Text
                End If
                XCoordinate = XCTextBox.Text
                YCoordinate = YCTextBox.Text
                ZCoordinate = ZCTextBox.Text
                If XRRadioButton.Checked Then
                    myAxis = 1
                ElseIf YRRadioButton.Checked Then
                    myAxis = 2
                Else
                    myAxis = 3
                End If
                ' If neither 90 nor 180 is checked, the angle is 270. In the same way, the axis
                ' falls back to 3 (Z) unless X or Y is checked.
                If NinetyRadioButton.Checked Then
                    AngleVal = 90
                ElseIf OneEightyRadioButton.Checked Then
                    AngleVal = 180
                Else
                    AngleVal = 270
                End If
                Dim Names As String = ""
                For Each SUSolid As Solid In NameListBox.SelectedItems
                    Names = Names + SUSolid.Name + " "
                Next
                Names = Names.TrimEnd(" ")
                Dim Temp As New Solid
                ' Rotate receives the copy count directly, so one call covers both rotating in
                ' place (0) and rotating copies.
                Temp.rotate_solids(Names, XCoordinate, YCoordinate, ZCoordinate, AngleVal, myAxis, copyNumber, CoordDefSU.Name, OverWrite_CB.Checked, CopyBCsCheckBox.Checked)

            ElseIf ActionBasicComboBox.Text = "Mirror" Then
                If Copy1CheckBox.Checked = True Then
                    copyNumber = CopiesTextBox.Text
                End If
                If XMRadioButton.Checked Then
                    myAxis = 1
                ElseIf YMRadioButton.Checked Then
                    myAxis = 2
                ElseIf ZMRadioButton.Checked Then
                    myAxis = 3
                End If
                ' Axis codes are 1, 2 and 3 for X, Y and Z, the same codes the rotate branch
                ' passes.
                mirrorValue = MirrorValueTextBox.Text
                Dim Names As String = ""
                For Each SUSolid As Solid In NameListBox.SelectedItems
                    Names = Names + SUSolid.Name + " "
                Next
                Names = Names.TrimEnd(" ")
                Dim Temp As New Solid
                Temp.mirror_solids(Names, mirrorValue, myAxis, copyNumber, CoordDefSU.Name, OverWrite_CB.Checked, CopyBCsCheckBox.Checked)
            ElseIf ActionBasicComboBox.Text = "Scale" Then
                If Copy1CheckBox.Checked = True Then
                    copyNumber = CopiesTextBox.Text
                End If
                SfactorX = XscaleTextBox.Text
                SfactorY = XscaleTextBox.Text
                SfactorZ = XscaleTextBox.Text
                Dim Names As String = ""
                For Each SUSolid As Solid In NameListBox.SelectedItems
                    Names = Names + SUSolid.Name + " "
                Next
                Names = Names.TrimEnd(" ")
                Dim Temp As New Solid
                ' This call receives the checkbox state rather than copyNumber. The refresh below
                ' still depends on copyNumber, which is read from the text box when the box is
                ' checked.
                Temp.scale_solids(Names, SfactorX, SfactorY, SfactorZ, Copy1CheckBox.Checked, CoordDefSU.Name, OverWrite_CB.Checked, CopyBCsCheckBox.Checked)
            End If
            ' Only copy operations clear CurrentGeometry and rebuild the list, because only they
            ' add new solids. A plain move does not trigger the refresh.
            If copyNumber > 0 Then
                CurrentGeometry.Clear()
                RefreshListBox()
            End If
            ' Re-anchors DelPanel 3 pixels below the list box, which may have changed height.
            DelPanel.Top = NameListBox.Top + NameListBox.Height + 3
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    '*****************************************************************************************
    Private Sub formGeomMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts with only the basic panel shown and sets default selections. These
            ' assignments raise SelectedIndexChanged handlers, and an index beyond a combo's item
            ' count throws, which the Catch reports.
            Me.pnlMainComplex.Visible = False
            Me.cboCrossType.SelectedIndex = 0
            Me.cboExtrAxis.SelectedIndex = 2
            Me.cboThickDir.SelectedIndex = 0

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            ' Runs in Finally, so the flag is cleared even if one of the default selections
            ' failed.
            blnIgnoreSelectedIndexChange = False
        End Try
    End Sub

    Private Sub formGeomMod_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Work is done only when the form becomes visible, not when it is hidden.
            If Me.Visible = True Then
                RefreshListBox()
                ' Both action panels stay disabled until at least one solid is selected after the
                ' refresh.
                If NameListBox.SelectedItems.Count = 0 Then
                    pnlMainBasic.Enabled = False
                    pnlMainComplex.Enabled = False
                Else
                    pnlMainBasic.Enabled = True
                    pnlMainComplex.Enabled = True
                End If
                ' The material and coordinate-frame combos are refilled on every show, so entries
                ' created elsewhere appear here. This includes cboCoordAction1, which the basic
                ' click handler reads.
                Call User.UpdateMaterialBox(cbomat1)
                Call User.UpdateMaterialBox(cbomat2)
                Call User.UpdateCoordFrameBox(cboCoord1)
                Call User.UpdateCoordFrameBox(cboCoord2)
                Call User.UpdateCoordFrameBox(cboCoordAction1)
                Call User.UpdateCoordFrameBox(cboCoordAction2)
                DelPanel.Top = NameListBox.Top + NameListBox.Height + 3
                User.resetTextBoxSelection()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ComboBox_Dimension_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Dimension.SelectedIndexChanged
        Try
            SetDimPanels()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Public Sub SetDimPanels()
        ' A 2D solid whose SolidType index is 0 shows only grp2DDim. The visibility of DimBox and
        ' GroupBoxLoc is then left as it was.
        If chkIs2D.Checked = True AndAlso SolidType.SelectedIndex = 0 Then
            grp2DDim.Left = DimBox.Left
            grp2DDim.Visible = True
        Else
            grp2DDim.Visible = False
            ' Index 0 shows the plain dimension box. Indices 1 and 2 switch to GroupBoxLoc and set
            ' its title; each of these three cases then reloads the X, Y and Z values for that
            ' mode.
            If ComboBox_Dimension.SelectedIndex = 0 Then
                'Dimensions
                BlockEncPanel.Visible = True


                DimBox.Visible = True
                GroupBoxLoc.Visible = False
                GeomPanel.Visible = True

                SetXYZValuesBasedOnSolidAndTYpe(ComboBox_Dimension.SelectedIndex)

            ElseIf ComboBox_Dimension.SelectedIndex = 1 Then
                'Origin and Dimensions
                BlockEncPanel.Visible = True
                GroupBoxLoc.Left = DimBox.Left
                GroupBoxLoc.Visible = True
                GroupBoxLoc.Text = "Origin and Dimensions"
                DimBox.Visible = False
                GeomPanel.Visible = False
                SetXYZValuesBasedOnSolidAndTYpe(ComboBox_Dimension.SelectedIndex)

            ElseIf ComboBox_Dimension.SelectedIndex = 2 Then
                'Center and Dimension 
                BlockEncPanel.Visible = True
                GroupBoxLoc.Left = DimBox.Left
                GroupBoxLoc.Visible = True
                GroupBoxLoc.Text = "Center and Dimensions"
                DimBox.Visible = False
                GeomPanel.Visible = False
                SetXYZValuesBasedOnSolidAndTYpe(ComboBox_Dimension.SelectedIndex)
            Else
                ' Any other index, including -1, shows GroupBoxLoc without setting its title and
                ' without reloading the X, Y and Z values.
                DimBox.Visible = False
                GroupBoxLoc.Visible = True
                GroupBoxLoc.Left = DimBox.Left

            End If
        End If
    End Sub


End Class
