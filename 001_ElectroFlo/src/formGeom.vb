' Adds a solid to the model: a cuboid, an enclosure, or a cross-section extruded along an axis,
' where the cross-section is either a polygon typed into dgvProps or a prism shape such as a
' cylinder. The solid-type, dimension-mode, 2D and cross-section combo boxes drive SetPanels,
' SetDimensionPanels and ComBox_Cross_SelectedIndexChanged. These decide which group boxes are
' shown and restack BottomPanel under them. Clicking an input box or a grid cell records in
' User.TextBoxSelected and SS_Row_Clicked where the next pick in the drawing should land, so that
' state is shared with the picking code. ApplyButton_Click validates 2D thickness, turns the box
' text into low and high bounds, hands them to a GlbGeom creator, and then moves SolidName on to
' the next free "Solid_" name.
Partial Public Class formGeom
    Inherits ControlTemplate

    ''' <summary>
    ''' One more row is allocated than asked for, so numRows 5 gives RowCount 6.
    ''' </summary>
    Sub setNumRows(ByVal numRows As Integer)
        dgvProps.RowCount = numRows + 1
    End Sub

    ''' <summary>
    ''' The column is 1-based and the row counts two header rows, as SS_Row_Clicked does, so
    ''' setCell(2, 1, v) writes grid row 0, column 0.
    ''' </summary>
    Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        With User
            .setCellValueOfDGV(Me.dgvProps, rowInd - 2, colInd - 1, val)
        End With
    End Sub

    ''' <summary>
    ''' Uses the same offsets as setCell, so getCellVal(3, 2) reads grid row 1, column 1.
    ''' </summary>
    Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        With User
            Return .getCellValueFromDGV(Me.dgvProps, rowInd - 2, colInd - 1)
        End With
    End Function

    ''' <summary>
    ''' Uses the same row and column offsets as setCell and getCellVal.
    ''' </summary>
    Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        With User
            Return .isDGVCellValueBlank(Me.dgvProps, rowInd - 2, colInd - 1)
        End With
    End Function

    ''' <summary>
    ''' Removes every row of the user-defined cross-section grid; btnClear_Click calls this.
    ''' </summary>
    Sub ClearCells()
        Me.dgvProps.Rows.Clear()
    End Sub

    ''' <summary>
    ''' colInd is 1-based, so setColumnHeader(1, "X") renames Columns(0).
    ''' </summary>
    Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)
        dgvProps.Columns(colInd - 1).HeaderText = txt
    End Sub


    ''' <summary>
    ''' Lays out the form for the solid type, which ApplyButton_Click reads as 0 cuboid, 1 enclosure
    ''' and 2 extruded cross-section. The box and enclosure layouts defer to SetDimensionPanels for
    ''' the coordinate groups.
    ''' </summary>
    Private Sub SetPanels()
        If cboSolidType.SelectedIndex = 0 Then
            SetDimensionPanels()
            BlockEncPanel.Visible = True
            GroupBox_IRSolid.Visible = False

            ' Only Create_Enclosure takes a wall thickness, so the thickness boxes are hidden for
            ' a cuboid.
            EncThickMinTextBox.Visible = False
            EncLabel.Visible = False
            EncThickLocTextBox.Visible = False
            EncLabel2.Visible = False

            ' ResetButton is placed relative to Z1TextBox: two box heights below its top here,
            ' against one height plus 5 for an enclosure.
            ResetButton.Top = Z1TextBox.Top + 2 * Z1TextBox.Height

            BottomPanel.Top = BlockEncPanel.Top + BlockEncPanel.Height + 3
            GeomPanel.Visible = False


            BottomPanel.Top = BlockEncPanel.Top + BlockEncPanel.Height + 3
        ElseIf cboSolidType.SelectedIndex = 1 Then
            SetDimensionPanels()
            BlockEncPanel.Visible = True
            GroupBox_IRSolid.Visible = False
            GeomPanel.Visible = False

            ' The enclosure shows both thickness boxes; ApplyButton_Click reads EncThickMinTextBox
            ' in min/max mode and EncThickLocTextBox otherwise.
            EncThickMinTextBox.Visible = True
            EncLabel.Visible = True
            EncThickLocTextBox.Visible = True
            EncLabel2.Visible = True

            ResetButton.Top = Z1TextBox.Top + Z1TextBox.Height + 5

            BottomPanel.Top = BlockEncPanel.Top + BlockEncPanel.Height + 3
        ElseIf cboSolidType.SelectedIndex = 2 Then
            ' The extrusion layout hides the box panels and puts the cross-section group where
            ' DimBox sits, so each layout uses the same spot on the form.
            BlockEncPanel.Visible = False
            GroupBox_IRSolid.Visible = True
            GroupBox_IRSolid.Left = DimBox.Left

            GeomPanel.Left = 0
            GeomPanel.Visible = True

            If ComBox_Cross.SelectedIndex = 0 Then
                RectGroupBox.Left = DimBox.Left
                RectGroupBox.Visible = True
            End If

            UserDGroupBox.Left = DimBox.Left
            OvalGroupBox.Visible = False
            TriGroupBox.Visible = False
            UserDGroupBox.Visible = True
            RectGroupBox.Visible = False
            CircGroupBox.Visible = False
            ' Calling the cross-section handler directly shows the group for the current
            ' cross-section and restacks BottomPanel, because changing the solid type does not
            ' raise that event.
            ComBox_Cross_SelectedIndexChanged(ComBox_Cross, System.EventArgs.Empty)
            ' Hiding and then showing raises VisibleChanged twice, and the second run refills the
            ' material and coordinate frame boxes. Any exception here is swallowed.
            Try
                Me.Hide()
                Me.Show()
            Catch ex As Exception
            End Try




            MDI3D.ObjectPanel.Hide()
            ' BottomPanel goes 3 pixels below GeomPanel, which is the tallest visible panel in
            ' this layout.
            BottomPanel.Top = GeomPanel.Top + GeomPanel.Height + 3
        End If
    End Sub


    ''' <summary>
    ''' This handler and the others route exceptions to User.PrintErr, so a failure is reported and
    ''' not raised out of the event.
    ''' </summary>
    Private Sub SolidType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSolidType.SelectedIndexChanged
        Try
            SetPanels()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Cross-section indices are 0 user-defined grid, 1 cylinder, 2 rectangle, 3 circle, 4 oval and
    ''' 5 triangle. Each branch moves its group to DimBox.Left and hides the rest. ApplyButton_Click
    ''' sends index 0 to Solid_UserDefined and any other index to Prism, using ComBox_Cross.Text as
    ''' the shape name.
    ''' </summary>
    Private Sub ComBox_Cross_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComBox_Cross.SelectedIndexChanged
        Try
            If ComBox_Cross.SelectedIndex = 0 Then
                UserDGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = True
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 1 Then
                CylinderGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = True
            ElseIf ComBox_Cross.SelectedIndex = 2 Then
                CircGroupBox.Visible = False
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Left = DimBox.Left
                RectGroupBox.Visible = True
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 3 Then
                CircGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = True
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 4 Then
                OvalGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = True
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 5 Then
                TriGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = True
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False
            End If
            ' The groups differ in height, so BottomPanel is restacked after every change.
            BottomPanel.Top = GeomPanel.Top + GeomPanel.Height + 3
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Dimension modes, as ApplyButton_Click reads them, are 0 min/max corners, 1 origin plus size
    ''' and 2 centre plus size.
    ''' </summary>
    Private Sub ComboBox_Dimension_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Dimension.SelectedIndexChanged
        Try
            SetDimensionPanels()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The 2D branch applies only to a cuboid; an enclosure with chkIs2D checked falls through to
    ''' the dimension-mode branches. Modes 1 and 2 share GroupBoxLoc and differ only in how
    ''' ApplyButton_Click reads it.
    ''' </summary>
    Private Sub SetDimensionPanels()
        If chkIs2D.Checked AndAlso cboSolidType.SelectedIndex = 0 Then
            grp2DDim.Left = DimBox.Left

            BlockEncPanel.Visible = True
            DimBox.Visible = False
            GroupBoxLoc.Visible = False
            GroupBox_IRSolid.Visible = False
            grp2DDim.Visible = True
            pnlDimType.Visible = False
        ElseIf ComboBox_Dimension.SelectedIndex = 0 Then
            BlockEncPanel.Visible = True
            DimBox.Visible = True
            GroupBoxLoc.Visible = False
            GroupBox_IRSolid.Visible = False
            grp2DDim.Visible = False
            pnlDimType.Visible = True
        ElseIf ComboBox_Dimension.SelectedIndex = 1 Then
            BlockEncPanel.Visible = True
            GroupBoxLoc.Left = DimBox.Left
            GroupBoxLoc.Visible = True
            DimBox.Visible = False
            GroupBox_IRSolid.Visible = False
            GeomPanel.Visible = False
            grp2DDim.Visible = False
            pnlDimType.Visible = True
        ElseIf ComboBox_Dimension.SelectedIndex = 2 Then
            BlockEncPanel.Visible = True
            GroupBoxLoc.Left = DimBox.Left
            GroupBoxLoc.Visible = True
            DimBox.Visible = False
            GroupBox_IRSolid.Visible = False
            GeomPanel.Visible = False
            grp2DDim.Visible = False
            pnlDimType.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Closes this form by removing its tab.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmGeom)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each index set here raises its change handler when the value changes. Extrusion axis 2 is Z,
    ''' which titles the grid columns X and Y, and solid type 0 lays out the cuboid panels.
    ''' </summary>
    Private Sub formGeom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboExtrAxis.SelectedIndex = 2
            cboSolidType.SelectedIndex = 0
            ComboBox_Dimension.SelectedIndex = 0
            cboThickDir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs before anything is created; a throw here is caught by ApplyButton_Click and reported,
    ''' so no solid is added. Each solid type checks the box that holds its thickness: txt2DThick
    ''' for a cuboid, the enclosure box of the shown dimension group, or the extrusion distance. A
    ''' non-numeric entry makes CDbl throw, which also stops the apply.
    ''' </summary>
    Private Sub Check2DThicknessNotZero()
        If chkIs2D.Checked = False Then
            Exit Sub
        End If

        Select Case cboSolidType.SelectedIndex
            Case 0
                If txt2DThick.Text = "" OrElse CDbl(txt2DThick.Text) = 0 Then
                    Throw New Exception("Thickness must be greater than zero")
                End If
            Case 1
                If ComboBox_Dimension.SelectedIndex = 0 Then
                    If EncThickMinTextBox.Text = "" OrElse CDbl(EncThickMinTextBox.Text) = 0 Then
                        Throw New Exception("Thickness must be greater than zero")
                    End If
                Else
                    If EncThickLocTextBox.Text = "" OrElse CDbl(EncThickLocTextBox.Text) = 0 Then
                        Throw New Exception("Thickness must be greater than zero")
                    End If
                End If
            Case 2
                If ExDistTextBox.Text = "" OrElse CDbl(ExDistTextBox.Text) = 0 Then
                    Throw New Exception("Thickness must be greater than zero")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fills the material and coordinate frame boxes from the model each time the tab is shown;
    ''' GlbDrawE.Set_BoxesWithPoints reads the selected frame of Coord_CB on every pick.
    ''' </summary>
    Private Sub formGeom_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' Work is done only when the tab becomes visible, not when it is hidden.
            If Me.Visible = True Then
                User.UpdateMaterialBox(cbomat)
                User.UpdateCoordFrameBox(Coord_CB)
                User.resetTextBoxSelection()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the solid of the chosen type through its command word. The box coordinates are read as
    ''' formGeomMod.ModDim_Click reads them: min/max, origin plus size, or centre plus size, and
    ''' for a 2D cuboid txt2DX gives both bounds on the thickness axis.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' Must come first so that a zero or empty 2D thickness stops the apply before a
            ' creator runs.
            Check2DThicknessNotZero()

            If cboSolidType.SelectedIndex = 2 Then
                If ComBox_Cross.SelectedIndex = 0 Then
                    Dim ud As New GlbGeom.Solid_UserDefined
                    ' The polygon comes from the grid through getUserXYstrFromDGV, with Ir_X, Ir_Y
                    ' and Ir_Z as the origin and cboExtrAxis with ExDistTextBox as the extrusion.
                    ud.Create_UserDef(SolidName.Text, Coord_CB.Text, cbomat.Text, Ir_X.Text, Ir_Y.Text, Ir_Z.Text, HideCheckBox.Checked, OverWrite_CB.Checked, "", "", "True", "", BestRadioButton.Checked, ToleranceTB.Text, cboExtrAxis.Text, ExDistTextBox.Text, ud.getUserXYstrFromDGV(dgvProps), "", chkIs2D.Checked)
                Else
                    ' The cylinder radius goes in as L1, with L1Scale 1 and L2, L2Scale 0, as
                    ' formGeomMod sends it.
                    Dim pr As New GlbGeom.Prism
                    pr.create_prism(SolidName.Text, Coord_CB.Text, cbomat.Text, Ir_X.Text, Ir_Y.Text, Ir_Z.Text, cboExtrAxis.Text, ExDistTextBox.Text, ComBox_Cross.Text, txtCylinderRadius.Text, "1", "0", "0", HideCheckBox.Checked, "True", OverWrite_CB.Checked, BestRadioButton.Checked, ToleranceTB.Text, "", "", "", "", chkIs2D.Checked)
                End If
            Else
                ' The cuboid and enclosure paths reduce every input mode to low and high bounds
                ' per axis before calling a creator.
                Dim X, X_High, Y, Y_High, Z, Z_High As Double
                Dim dimType As Integer = ComboBox_Dimension.SelectedIndex
                Dim dir As GlbGeom.Direction2DEnum = GlbGeom.Direction2DEnum.ThreeD

                If chkIs2D.Checked AndAlso cboSolidType.SelectedIndex = 0 Then
                    ' The 2D boxes are min/max boxes.
                    dimType = 0
                    ' The thickness combo index is shifted by one before the cast, so index 0
                    ' gives value 1 and the unshifted value stays with ThreeD, set above.
                    dir = CType(cboThickDir.SelectedIndex + 1, GlbGeom.Direction2DEnum)
                    ' The flat axis gets equal bounds from txt2DX. For example, with thickness
                    ' along Y, txt2DX 5, Y pair 0 and 10, and Z pair 2 and 4, the box is X 0..10,
                    ' Y 5..5 and Z 2..4.
                    Select Case dir
                        Case GlbGeom.Direction2DEnum.TwoDX
                            X = CDbl(txt2DX.Text) : X_High = X
                            Y = CDbl(txt2DY1.Text) : Y_High = CDbl(txt2DY2.Text)
                            Z = CDbl(txt2DZ1.Text) : Z_High = CDbl(txt2DZ2.Text)
                        Case GlbGeom.Direction2DEnum.TwoDY
                            X = CDbl(txt2DY1.Text) : X_High = CDbl(txt2DY2.Text)
                            Y = CDbl(txt2DX.Text) : Y_High = Y
                            Z = CDbl(txt2DZ1.Text) : Z_High = CDbl(txt2DZ2.Text)
                        Case GlbGeom.Direction2DEnum.TwoDZ
                            X = CDbl(txt2DY1.Text) : X_High = CDbl(txt2DY2.Text)
                            Y = CDbl(txt2DZ1.Text) : Y_High = CDbl(txt2DZ2.Text)
                            Z = CDbl(txt2DX.Text) : Z_High = Z
                    End Select
                ElseIf dimType = 0 Then
                    ' Min/max mode takes each pair as typed and does not reorder them.
                    X = CDbl(X1TextBox.Text) : X_High = CDbl(X2TextBox.Text)
                    Y = CDbl(Y1TextBox.Text) : Y_High = CDbl(Y2TextBox.Text)
                    Z = CDbl(Z1TextBox.Text) : Z_High = CDbl(Z2TextBox.Text)
                ElseIf dimType = 1 Then
                    ' Origin plus size: X 1 with width 4 gives bounds 1..5.
                    X = CDbl(XTextBox.Text) : X_High = X + CDbl(WidthXTextBox.Text)
                    Y = CDbl(YTextBox.Text) : Y_High = Y + CDbl(DepthYTextBox.Text)
                    Z = CDbl(ZTextBox.Text) : Z_High = Z + CDbl(HeightZTextBox.Text)
                ElseIf dimType = 2 Then
                    ' Centre plus size: X 10 with width 4 gives X 10 - 2 = 8 and X_High 8 + 4 =
                    ' 12.
                    X = CDbl(XTextBox.Text) - CDbl(WidthXTextBox.Text) / 2 : X_High = X + CDbl(WidthXTextBox.Text)
                    Y = CDbl(YTextBox.Text) - CDbl(DepthYTextBox.Text) / 2 : Y_High = Y + CDbl(DepthYTextBox.Text)
                    Z = CDbl(ZTextBox.Text) - CDbl(HeightZTextBox.Text) / 2 : Z_High = Z + CDbl(HeightZTextBox.Text)
                End If

                If cboSolidType.SelectedIndex = 0 Then
                    ' A 3D cuboid sends "0" as thickness; only a 2D cuboid sends txt2DThick.
                    Dim thick As String = "0"
                    If chkIs2D.Checked Then thick = txt2DThick.Text
                    Dim cub As New GlbGeom.Cuboid
                    ' dimType is passed along with bounds already converted, and it is forced to 0
                    ' for a 2D cuboid. dir is sent as an integer.
                    cub.create_cuboid(SolidName.Text, Coord_CB.Text, cbomat.Text, dimType, X, X_High, Y, Y_High, Z, Z_High, HideCheckBox.Checked, OverWrite_CB.Checked, "", "", "", "", "True", chkIs2D.Checked, thick, CInt(dir))
                Else
                    ' The enclosure wall thickness box sits in whichever dimension group is shown.
                    Dim encThick As String = EncThickLocTextBox.Text
                    If dimType = 0 Then encThick = EncThickMinTextBox.Text
                    Dim enc As New GlbGeom.Enclosure
                    ' The same bounds as the cuboid are passed, plus the wall thickness picked
                    ' above.
                    enc.Create_Enclosure(SolidName.Text, Coord_CB.Text, cbomat.Text, dimType, X, X_High, Y, Y_High, Z, Z_High, HideCheckBox.Checked, OverWrite_CB.Checked, encThick, "", "", "", "True", "", chkIs2D.Checked)
                End If
            End If

            ' The name just used now exists, so the box moves on to the next free one.
            SolidName.Text = "Solid_" & User.getNextNameIndexDict("Solid_", EMod.Solids_Dict)
            ' The pick target is cleared after each apply, so the next pick does not land in a box
            ' of the solid just added.
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            ' Clears only the min/max corner boxes. The enclosure thickness boxes keep their text.
            X1TextBox.Text = ""
            X2TextBox.Text = ""
            Y1TextBox.Text = ""
            Y2TextBox.Text = ""
            Z1TextBox.Text = ""
            Z2TextBox.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub btnResetWidHghDpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetWidHghDpt.Click
        Try
            ' Clears the origin or centre boxes and the three sizes shared by dimension modes 1
            ' and 2.
            XTextBox.Text = ""
            YTextBox.Text = ""
            ZTextBox.Text = ""
            WidthXTextBox.Text = ""
            DepthYTextBox.Text = ""
            HeightZTextBox.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub btnResetComplexXYZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetComplexXYZ.Click
        Try
            ' Clears only the cross-section origin. The grid and the extrusion distance are kept.
            Ir_X.Text = ""
            Ir_Y.Text = ""
            Ir_Z.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub btn2DReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2DReset.Click
        Try
            ' Clears the 2D thickness and all five 2D coordinate boxes.
            txt2DThick.Text = ""
            txt2DX.Text = ""
            txt2DY1.Text = ""
            txt2DY2.Text = ""
            txt2DZ1.Text = ""
            txt2DZ2.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ModifySolidsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifySolidsButton.Click
        Try
            ' Opens the modification form in its own tab.
            AddTab(TabFrmGeomMod, frmGeomMod, "Mod. Geometry", FormEnum.GeomMod)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub LayersButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LayersButton.Click
        Try
            ' Opens the layers form in its own tab.
            AddTab(TabFrmLayer, frmLayer, "Layers", FormEnum.Layer)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ClearCells()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try
            ' Copies clipboard content into the cross-section grid;
            ' EUtil.pastefromclipboardtodatagridview does the parsing.
            EUtil.pastefromclipboardtodatagridview(dgvProps)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Picks go to the clicked row: GlbDrawE.Set_BoxesWithPoints writes row SS_Row_Clicked, which
    ''' counts the two header rows, so grid row 0 is stored as 2.
    ''' </summary>
    Private Sub dgvProps_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProps.CellClick
        Try
            ' With no cell selected, neither SS_Row_Clicked nor the pick target changes.
            If dgvProps.SelectedCells.Count > 0 Then
                SS_Row_Clicked = dgvProps.SelectedCells(0).RowIndex + 2
                ' Marks the grid as the pick target, so the next pick fills row SS_Row_Clicked and
                ' not a text box.
                User.TextBoxSelected = User_Functions.RegionTBEnum.SpreadSheet
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The two grid columns hold the axes across the extrusion axis.
    ''' </summary>
    Private Sub cboExtrAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExtrAxis.SelectedIndexChanged
        Try
            ' Runs whenever the axis changes, including the default of 2 set on load.
            Select Case cboExtrAxis.SelectedIndex
                Case 0 'X
                    setColumnHeader(1, "Y")
                    setColumnHeader(2, "Z")
                Case 1 'Y
                    setColumnHeader(1, "X")
                    setColumnHeader(2, "Z")
                Case 2 'Z
                    setColumnHeader(1, "X")
                    setColumnHeader(2, "Y")
            End Select
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The first label names the thickness axis and the other two the remaining axes in X, Y, Z
    ''' order, the order in which ApplyButton_Click and Set_BoxesWithPoints use the 2D boxes.
    ''' </summary>
    Private Sub cboThickDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboThickDir.SelectedIndexChanged
        Try
            ' Only the labels change. The boxes keep their text, which is then read under the new
            ' axis mapping.
            Select Case cboThickDir.SelectedIndex
                Case 0 'X
                    lbl2DX.Text = "X" : lbl2DY.Text = "Y" : lbl2DZ.Text = "Z"
                Case 1 'Y
                    lbl2DX.Text = "Y" : lbl2DY.Text = "X" : lbl2DZ.Text = "Z"
                Case 2 'Z
                    lbl2DX.Text = "Z" : lbl2DY.Text = "X" : lbl2DZ.Text = "Y"
            End Select
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the dimension panels are redone; SetPanels is not re-run, so the solid-type layout
    ''' stays as it was.
    ''' </summary>
    Private Sub chkIs2D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIs2D.CheckedChanged
        Try
            SetDimensionPanels()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' X, Y and Z map to Top, Mid and Bot, and the first corner and origin boxes to Min, as in
    ''' formGeomMod.
    ''' </summary>
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click, XTextBox.Click, Ir_X.Click
        Try
            ' All three boxes share the first X slot, because only one dimension group is shown at
            ' a time.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click, YTextBox.Click, Ir_Y.Click
        Try
            ' The first Y corner, the origin Y box and the cross-section Y box share the MidMin
            ' slot.
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click, ZTextBox.Click, Ir_Z.Click
        Try
            ' The first Z corner, the origin Z box and the cross-section Z box share the BotMin
            ' slot.
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub X2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X2TextBox.Click
        Try
            ' The second-corner boxes take the Max slot of their axis, which is TopMax for X.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            ' Second Y corner maps to MidMax.
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            ' Second Z corner maps to BotMax.
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub WidthXTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WidthXTextBox.Click
        Try
            ' A measured length picked while this box is selected fills the X width.
            User.TextBoxSelected = User_Functions.RegionTBEnum.SolidWidth
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' As in formGeomMod, the Y depth box sets SolidHeight and the Z height box SolidDepth.
    ''' </summary>
    Private Sub DepthYTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepthYTextBox.Click
        Try
            ' A Y depth is written through the SolidHeight slot.
            User.TextBoxSelected = User_Functions.RegionTBEnum.SolidHeight
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub HeightZTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeightZTextBox.Click
        Try
            ' A Z height is written through the SolidDepth slot.
            User.TextBoxSelected = User_Functions.RegionTBEnum.SolidDepth
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' GlbDrawE.Set_BoxesWithLengths puts a measured length into ExDistTextBox only while this is
    ''' the selected box.
    ''' </summary>
    Private Sub ExDistTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExDistTextBox.Click
        Try
            ' Marks the extrusion distance as the target for a measured length.
            User.TextBoxSelected = User_Functions.RegionTBEnum.Extrude_Dist
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Set_BoxesWithPoints fills the 2D boxes through the thickness direction: txt2DX holds the
    ''' thickness axis and the Y and Z pairs the other two axes in X, Y, Z order. The slot marked
    ''' is the one of the axis the clicked box holds (slots run TopMin, TopMax, MidMin, MidMax,
    ''' BotMin, BotMax for X, Y, Z).
    ''' </summary>
    Private Sub txt2D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt2DX.Click, txt2DY1.Click, txt2DY2.Click, txt2DZ1.Click, txt2DZ2.Click
        Try
            ' cboThickDir indices 0, 1 and 2 are the axes X, Y and Z, the same numbering used for
            ' axis below.
            Dim thickAxis As Integer = cboThickDir.SelectedIndex
            Dim axis As Integer
            If sender Is txt2DX Then
                axis = thickAxis
            ElseIf sender Is txt2DY1 OrElse sender Is txt2DY2 Then
                ' The Y pair holds the lower of the two remaining axes: X unless the thickness is
                ' along X, then Y.
                axis = If(thickAxis = 0, 1, 0)
            Else
                ' The Z pair holds the higher remaining axis: Z unless the thickness is along Z,
                ' then Y.
                axis = If(thickAxis = 2, 1, 2)
            End If
            ' Each axis owns two adjacent slots starting at TopMin. For example, with thickness
            ' along Z, txt2DZ2 gives axis 1 and slot TopMin + 2 + 1, which is MidMax.
            Dim slot As Integer = User_Functions.RegionTBEnum.TopMin + 2 * axis
            ' The second box of a pair takes the Max slot of its axis; txt2DX has no pair and
            ' always takes the Min slot.
            If sender Is txt2DY2 OrElse sender Is txt2DZ2 Then slot += 1
            User.TextBoxSelected = CType(slot, User_Functions.RegionTBEnum)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
