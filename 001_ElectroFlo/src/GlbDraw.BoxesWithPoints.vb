' Takes a point picked in the 3D drawing area and writes it into the coordinate fields of
' whichever dialog belongs to the currently selected MDI3D tab. Set_BoxesWithPoints picks its
' branch by comparing the selected tab's caption with each form's tab caption in turn, and the
' first match wins. Most branches pass the point, the target text boxes and the view name in
' coords to Fill_BlockBoxWithPoint or Fill_PlaneBoxWithPoint. Others write boxes directly, call a
' form's own pick method, or draw guide lines. The geometry tabs first convert the point through a
' chosen coordinate frame, and their spreadsheet mode moves a shared row counter forward so that
' each click fills the next row. With no tab open, or no caption match, the location goes to
' PrintLocationToSession instead.
Option Strict Off
Option Explicit On
Imports System
Imports System.Math
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports XPTable
Partial Module GlbDraw

    '*******************************************************************************
    'Subroutine Name: Set_BoxesWithPoints
    'Purpose: This SUb routine is called whenever a point is clicked on the 3D
    '         drawing area. It is used to set values in dialogs for key coordinates
    '         based on the global coordinate system
    '*******************************************************************************
    Public Sub Set_BoxesWithPoints(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        ' Holds the caption of the selected tab. Each form is found by caption text, so if two
        ' forms shared a caption the earlier branch in the chain would always take the click.
        Dim CurrentTab As String
        ' With no tabs open there is no selected tab to read, so control drops to the final Else
        ' and the point is only printed to the session.
        If MDI3D.TabControl.TabCount > 0 Then
            CurrentTab = ElectroFlo.MDI3D.TabControl.SelectedTab.Text
            '--------------------------------------------------------------
            'MODELS
            '--------------------------------------------------------------
            If CurrentTab = GlbFormDeclaration.TabFrmGeom.Text Then
                ' BlkTmp is created only so the coordinate-frame conversion method can be called
                ' on it. CoordTmp is the frame chosen in Coord_CB.
                Dim BlkTmp As GlbBlk.Block
                Dim CoordTmp As GlbBlk.CoordFrame

                CoordTmp = CType(frmGeom.Coord_CB.SelectedItem, GlbBlk.CoordFrame)
                BlkTmp = New GlbBlk.Block
                ' The same x, y, z are passed both as the input point and as the last three
                ' arguments, and the code that follows works on x, y, z. The conversion runs
                ' before the solid-type test, so both the spreadsheet and text-box paths below see
                ' the same values.
                BlkTmp.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, CoordTmp, x, y, z)

                ' Index 2 of cboSolidType selects the branch that uses cboExtrAxis and the Ir_
                ' boxes. Any other index takes the 3D or 2D box path further down.
                If GlbFormDeclaration.frmGeom.cboSolidType.SelectedIndex = 2 Then
                    ' When the spreadsheet is the active target, the click goes into two cells of
                    ' row SS_Row_Clicked and not into the Ir_ text boxes.
                    If User.TextBoxSelected = User_Functions.RegionTBEnum.SpreadSheet Then
                        ' Subtracting the Ir_ values stores the cells as offsets from that
                        ' reference point. For example, a click at x = 5 with Ir_X holding "2"
                        ' writes 3. CDbl raises an exception if any Ir_ box is empty or
                        ' non-numeric, so all three must hold numbers before a spreadsheet click.
                        x = x - CDbl(frmGeom.Ir_X.Text)
                        y = y - CDbl(frmGeom.Ir_Y.Text)
                        z = z - CDbl(frmGeom.Ir_Z.Text)

                        ' The axis index decides which two coordinates fill columns 1 and 2: index
                        ' 0 gives y and z, 1 gives x and z, 2 gives x and y. A column is written
                        ' only when the clicked view shows that coordinate. For example, with axis
                        ' 0, an XY click sets column 1 to y and leaves column 2 as it was.
                        Select Case GlbFormDeclaration.frmGeom.cboExtrAxis.SelectedIndex
                            Case 0
                                ' Under axis 0, y appears in the XY and YZ views and z in the XZ
                                ' and YZ views. A YZ click therefore fills both columns at once.
                                If coords = "XY" Or coords = "YZ" Then
                                    frmGeom.setCell(frmGeom.SS_Row_Clicked, 1, y)
                                End If
                                If coords = "XZ" Or coords = "YZ" Then
                                    frmGeom.setCell(frmGeom.SS_Row_Clicked, 2, z)
                                End If
                            ' Under axis 1, x is visible in XY and XZ and z in XZ and YZ. Only an
                            ' XZ click fills both columns.
                            Case 1
                                If coords = "XY" Or coords = "XZ" Then
                                    frmGeom.setCell(frmGeom.SS_Row_Clicked, 1, x)
                                End If
                                If coords = "XZ" Or coords = "YZ" Then
                                    frmGeom.setCell(frmGeom.SS_Row_Clicked, 2, z)
                                End If
                            ' Under axis 2, x is visible in XY and XZ and y in XY and YZ. Only an
                            ' XY click fills both columns.
                            Case 2
                                If coords = "XY" Or coords = "XZ" Then
                                    frmGeom.setCell(frmGeom.SS_Row_Clicked, 1, x)
                                End If
                                If coords = "XY" Or coords = "YZ" Then
                                    frmGeom.setCell(frmGeom.SS_Row_Clicked, 2, y)
                                End If
                        End Select
                        ' The row moves forward after every spreadsheet click, whichever columns
                        ' were written. Three clicks starting at row r fill rows r, r+1 and r+2
                        ' and leave the counter at r+3.
                        frmGeom.SS_Row_Clicked += 1
                    Else
                        ' Outside spreadsheet mode the Ir_ boxes receive the point. The same three
                        ' boxes are passed as both corners, so there is only one point to fill.
                        Fill_BlockBoxWithPoint(x, y, z, frmGeom.Ir_X, frmGeom.Ir_Y, frmGeom.Ir_Z, frmGeom.Ir_X, frmGeom.Ir_Y, frmGeom.Ir_Z, coords)
                    End If

                Else '3D

                    ' For a solid that is not 2D, ComboBox_Dimension index 0 fills the two-corner
                    ' X1..Z2 boxes. Any other index fills the single X/Y/Z set, which is passed
                    ' for both corners.
                    If Not (frmGeom.chkIs2D.Checked) Then
                        If (frmGeom.ComboBox_Dimension.SelectedIndex = 0) Then
                            Fill_BlockBoxWithPoint(x, y, z, frmGeom.X1TextBox, frmGeom.Y1TextBox, frmGeom.Z1TextBox, frmGeom.X2TextBox, frmGeom.Y2TextBox, frmGeom.Z2TextBox, coords)
                        Else
                            Fill_BlockBoxWithPoint(x, y, z, frmGeom.XTextBox, frmGeom.YTextBox, frmGeom.ZTextBox, frmGeom.XTextBox, frmGeom.YTextBox, frmGeom.ZTextBox, coords)
                        End If

                    Else
                        ' One is added to the combo index before the cast, so combo index i maps
                        ' to Direction2DEnum value i + 1. If the result matches none of the three
                        ' cases, the click fills nothing.
                        Select Case CType(frmGeom.cboThickDir.SelectedIndex + 1, GlbGeom.Direction2DEnum)
                            Case GlbGeom.Direction2DEnum.TwoDX
                                ' txt2DX sits in the X slot of both corners, so both corners share
                                ' the one box there. Y and Z each get separate first and second
                                ' boxes.
                                Fill_BlockBoxWithPoint(x, y, z, _
                                frmGeom.txt2DX, frmGeom.txt2DY1, frmGeom.txt2DZ1, frmGeom.txt2DX, frmGeom.txt2DY2, frmGeom.txt2DZ2, coords)

                            Case GlbGeom.Direction2DEnum.TwoDY
                                ' For TwoDY the argument order changes: txt2DX takes the Y slot of
                                ' both corners, and txt2DY1/txt2DY2 sit in the X slot.
                                Fill_BlockBoxWithPoint(x, y, z, _
                                frmGeom.txt2DY1, frmGeom.txt2DX, frmGeom.txt2DZ1, frmGeom.txt2DY2, frmGeom.txt2DX, frmGeom.txt2DZ2, coords)

                            Case GlbGeom.Direction2DEnum.TwoDZ
                                ' For TwoDZ, txt2DX moves to the Z slot of both corners. The Y and
                                ' Z pairs fill the X and Y slots.
                                Fill_BlockBoxWithPoint(x, y, z, _
                                frmGeom.txt2DY1, frmGeom.txt2DZ1, frmGeom.txt2DX, frmGeom.txt2DY2, frmGeom.txt2DZ2, frmGeom.txt2DX, coords)
                        End Select
                    End If
                End If

                '----------------------------------------------------------------------------------
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmGeomMod.Text Then
                Dim BlkTmp As GlbBlk.Block
                Dim CoordTmp As GlbBlk.CoordFrame

                ' Unlike frmGeom, this form picks its frame inside each branch: cboCoord2 for
                ' solid type index 2 and cboCoord1 otherwise. The conversion therefore uses
                ' whichever frame belongs to the path taken.
                If frmGeomMod.SolidType.SelectedIndex = 2 Then
                    CoordTmp = CType(frmGeomMod.cboCoord2.SelectedItem, GlbBlk.CoordFrame)
                    BlkTmp = New GlbBlk.Block
                    BlkTmp.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, CoordTmp, x, y, z)

                    ' Spreadsheet mode works as on frmGeom: the point is offset by the Ir_ boxes,
                    ' two columns are chosen by cboExtrAxis and the view, and SS_Row_Clicked moves
                    ' forward by one per click.
                    If User.TextBoxSelected = User_Functions.RegionTBEnum.SpreadSheet Then
                        x = x - CDbl(frmGeomMod.Ir_X.Text)
                        y = y - CDbl(frmGeomMod.Ir_Y.Text)
                        z = z - CDbl(frmGeomMod.Ir_Z.Text)

                        Select Case frmGeomMod.cboExtrAxis.SelectedIndex
                            Case 0
                                If coords = "XY" Or coords = "YZ" Then
                                    frmGeomMod.setCell(frmGeomMod.SS_Row_Clicked, 1, y)
                                End If
                                If coords = "XZ" Or coords = "YZ" Then
                                    frmGeomMod.setCell(frmGeomMod.SS_Row_Clicked, 2, z)
                                End If
                            Case 1
                                If coords = "XY" Or coords = "XZ" Then
                                    frmGeomMod.setCell(frmGeomMod.SS_Row_Clicked, 1, x)
                                End If
                                If coords = "XZ" Or coords = "YZ" Then
                                    frmGeomMod.setCell(frmGeomMod.SS_Row_Clicked, 2, z)
                                End If
                            Case 2
                                If coords = "XY" Or coords = "XZ" Then
                                    frmGeomMod.setCell(frmGeomMod.SS_Row_Clicked, 1, x)
                                End If
                                If coords = "XY" Or coords = "YZ" Then
                                    frmGeomMod.setCell(frmGeomMod.SS_Row_Clicked, 2, y)
                                End If
                        End Select
                        ' One row per click, whichever columns were written, as on frmGeom.
                        frmGeomMod.SS_Row_Clicked += 1
                    Else
                        ' The same Ir_ boxes are passed as both corners, so a click outside
                        ' spreadsheet mode sets one point.
                        Fill_BlockBoxWithPoint(x, y, z, frmGeomMod.Ir_X, frmGeomMod.Ir_Y, frmGeomMod.Ir_Z, frmGeomMod.Ir_X, frmGeomMod.Ir_Y, frmGeomMod.Ir_Z, coords)
                    End If

                Else
                    ' Every solid type other than index 2 converts through cboCoord1, and there is
                    ' no separate 2D branch as on frmGeom.
                    CoordTmp = CType(frmGeomMod.cboCoord1.SelectedItem, GlbBlk.CoordFrame)
                    BlkTmp = New GlbBlk.Block
                    BlkTmp.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, CoordTmp, x, y, z)

                    ' Dimension index 0 fills both corners. Any other index passes the single
                    ' X/Y/Z set twice.
                    If (frmGeomMod.ComboBox_Dimension.SelectedIndex = 0) Then
                        Fill_BlockBoxWithPoint(x, y, z, frmGeomMod.X1TextBox, frmGeomMod.Y1TextBox, frmGeomMod.Z1TextBox, frmGeomMod.X2TextBox, frmGeomMod.Y2TextBox, frmGeomMod.Z2TextBox, coords)
                    Else
                        Fill_BlockBoxWithPoint(x, y, z, frmGeomMod.XTextBox, frmGeomMod.YTextBox, frmGeomMod.ZTextBox, frmGeomMod.XTextBox, frmGeomMod.YTextBox, frmGeomMod.ZTextBox, coords)
                    End If

                End If

                '------------------------
                'Convert
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmCnvRst.Text Then
                ' The convert and heat-region tabs always fill a two-corner box, with no mode
                ' choice.
                Fill_BlockBoxWithPoint(x, y, z, frmCnvRst.X1TextBox, frmCnvRst.Y1TextBox, frmCnvRst.Z1TextBox, frmCnvRst.X2TextBox, frmCnvRst.Y2TextBox, frmCnvRst.Z2TextBox, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmHtRg.Text Then
                Fill_BlockBoxWithPoint(x, y, z, frmHtRg.X1TextBox, frmHtRg.Y1TextBox, frmHtRg.Z1TextBox, frmHtRg.X2TextBox, frmHtRg.Y2TextBox, frmHtRg.Z2TextBox, coords)

            ElseIf CurrentTab = GlbFormDeclaration.TabFrmTmp.Text Then
                ' The radio buttons choose the target. In point mode CtlPoint1's boxes serve as
                ' both corners, in 2D region mode the plane control takes the click, and otherwise
                ' the 3D region corners are filled.
                With frmTmp
                    If .rdbPoint.Checked = True Then
                        Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)
                    ElseIf .rdb2DRegion.Checked = True Then
                        ' A plane fill takes one X box, two Y boxes and two Z boxes, plus the
                        ' direction text from cbodir. How the point spreads over those five boxes
                        ' for each direction is left to Fill_PlaneBoxWithPoint.
                        Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, frmTmp.CtlPlane1.cbodir.Text, coords)
                    Else
                        Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmHFL.Text Then
                ' Heat flux, convection, Rx, PlnRth, velocity and heat-exchanger tabs all use this
                ' same five-box plane fill with their own cbodir text.
                Fill_PlaneBoxWithPoint(x, y, z, frmHFL.X1TextBox, frmHFL.Y1TextBox, frmHFL.Y2TextBox, frmHFL.Z1TextBox, frmHFL.Z2TextBox, frmHFL.cbodir.Text, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmCnv.Text Then
                Fill_PlaneBoxWithPoint(x, y, z, frmCnv.X1TextBox, frmCnv.Y1TextBox, frmCnv.Y2TextBox, frmCnv.Z1TextBox, frmCnv.Z2TextBox, frmCnv.cbodir.Text, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmRx.Text Then
                Fill_PlaneBoxWithPoint(x, y, z, frmRx.X1TextBox, frmRx.Y1TextBox, frmRx.Y2TextBox, frmRx.Z1TextBox, frmRx.Z2TextBox, frmRx.cbodir.Text, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmPlnRth.Text Then
                Fill_PlaneBoxWithPoint(x, y, z, frmPlnRth.X1TextBox, frmPlnRth.Y1TextBox, frmPlnRth.Y2TextBox, frmPlnRth.Z1TextBox, frmPlnRth.Z2TextBox, frmPlnRth.cbodir.Text, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmVolt.Text Then
                ' The voltage, current and external-wire tabs repeat the frmTmp three-way choice
                ' of point, plane or 3D region.
                With frmVolt
                    If .rdbPoint.Checked = True Then
                        Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)
                    ElseIf .rdb2DRegion.Checked = True Then
                        Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, frmVolt.CtlPlane1.cbodir.Text, coords)
                    Else
                        Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmCurrent.Text Then
                With frmCurrent
                    If .rdbPoint.Checked = True Then
                        Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)
                    ElseIf .rdb2DRegion.Checked = True Then
                        Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, frmCurrent.CtlPlane1.cbodir.Text, coords)
                    Else
                        Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmExternalWire.Text Then
                With frmExternalWire
                    If .rdbPoint.Checked = True Then
                        Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)
                    ElseIf .rdb2DRegion.Checked = True Then
                        Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, frmExternalWire.CtlPlane1.cbodir.Text, coords)
                    Else
                        Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmVel.Text Then
                Fill_PlaneBoxWithPoint(x, y, z, frmVel.X1TextBox, frmVel.Y1TextBox, frmVel.Y2TextBox, frmVel.Z1TextBox, frmVel.Z2TextBox, frmVel.cbodir.Text, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmCoord.Text Then
                ' Only the origin of the coordinate frame is picked. The origin boxes are passed
                ' as both corners.
                Fill_BlockBoxWithPoint(x, y, z, frmCoord.XorigTextBox, frmCoord.YorigTextBox, frmCoord.ZorigTextBox, frmCoord.XorigTextBox, frmCoord.YorigTextBox, frmCoord.ZorigTextBox, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmNet.Text Then
                ' getRegOption turns each combo index into an option value. The boolean argument
                ' differs between the two calls, and the results are cast to two separate enum
                ' types.
                Dim reg1 As GlbLink.LnkAR1Enum = CType(frmNet.getRegOption(frmNet.cboAppReg1.SelectedIndex, False), GlbLink.LnkAR1Enum)
                Dim reg2 As GlbLink.LnkAR2Enum = CType(frmNet.getRegOption(frmNet.cboAppReg2.SelectedIndex, True), GlbLink.LnkAR2Enum)
                ' Both regions set to XYZ fill the two corner sets. If only one region is XYZ,
                ' that region's boxes are passed for both corners. If neither is XYZ, the click
                ' changes nothing and nothing is printed to the session.
                If reg1 = GlbLink.LnkAR1Enum.XYZ AndAlso reg2 = GlbLink.LnkAR2Enum.XYZ Then
                    Fill_BlockBoxWithPoint(x, y, z, frmNet.X1TextBox, frmNet.Y1TextBox, frmNet.Z1TextBox, frmNet.X2TextBox, frmNet.Y2TextBox, frmNet.Z2TextBox, coords)
                ElseIf reg1 = GlbLink.LnkAR1Enum.XYZ Then
                    Fill_BlockBoxWithPoint(x, y, z, frmNet.X1TextBox, frmNet.Y1TextBox, frmNet.Z1TextBox, frmNet.X1TextBox, frmNet.Y1TextBox, frmNet.Z1TextBox, coords)
                ElseIf reg2 = GlbLink.LnkAR2Enum.XYZ Then
                    Fill_BlockBoxWithPoint(x, y, z, frmNet.X2TextBox, frmNet.Y2TextBox, frmNet.Z2TextBox, frmNet.X2TextBox, frmNet.Y2TextBox, frmNet.Z2TextBox, coords)
                End If
                'Radiation BoundaryCondition
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmRdBk.Text Then
                ' In single-surface mode the pick is handed to the form's parametric or
                ' screen-pick method. If neither radio is checked, the click is ignored.
                If frmRdBk.SingleSurfRadioButton.Checked Then
                    If frmRdBk.ParametricRadioButton.Checked Then
                        frmRdBk.ParamPickPoints(x, y, z)
                    ElseIf frmRdBk.ScreenPickRadioButton.Checked Then
                        frmRdBk.ScreenPickPoints(x, y, z)
                    End If
                Else
                    ' MyBrush is a white Pen used for guide lines drawn across the full model
                    ' extents.
                    Dim MyBrush As System.Drawing.Pen
                    MyBrush = Pens.White

                    ' Outside normal mode, a multi-surface click does nothing.
                    If frmRdBk.NormalRadioButton.Checked Then
                        If frmRdBk.XRadioButton.Checked = True Then
                            'XY Plane
                            frmRdBk.XTextBox.Text = x
                            ' A plane of constant x shows up as a line in both views that contain
                            ' X: across the Y range in XY and across the Z range in XZ.
                            DrawLineXY(x, ModelsYmin, x, ModelsYmax, MyBrush, False)
                            'XZ Plane
                            DrawLineXZ(x, ModelsZmin, x, ModelsZmax, MyBrush, False)
                        ElseIf frmRdBk.YRadioButton.Checked = True Then
                            ' Assigning a Double to Text relies on the implicit conversion that
                            ' Option Strict Off allows, which formats the number with the current
                            ' culture.
                            frmRdBk.YTextBox.Text = y
                            'XY plane
                            DrawLineXY(ModelsXmin, y, ModelsXmax, y, MyBrush, False)
                            'YZ plane
                            DrawLineYZ(y, ModelsZmin, y, ModelsZmax, MyBrush, False)
                        ElseIf frmRdBk.ZRadioButton.Checked = True Then
                            frmRdBk.ZTextBox.Text = z
                            ' For constant z, z is the second coordinate of both the XZ and YZ
                            ' calls, giving a horizontal line across the X range and the Y range.
                            DrawLineXZ(ModelsXmin, z, ModelsXmax, z, MyBrush, False)
                            'Yz PLANE
                            DrawLineYZ(ModelsYmin, z, ModelsYmax, z, MyBrush, False)
                        End If
                        ' Called once after whichever pair of lines was drawn, and also when none
                        ' of the axis radios is checked.
                        RefreshGraphics()
                    End If
                End If

            ElseIf CurrentTab = GlbFormDeclaration.TabFrmRadPltOpt.Text Then
                ' Same axis choice as the radiation tab, but the value is only written to a box
                ' with ToString and no lines are drawn.
                With frmRadPltOpt
                    If .NormalRadioButton.Checked Then
                        If .XRadioButton.Checked = True Then
                            .XTextBox.Text = x.ToString
                        ElseIf .YRadioButton.Checked = True Then
                            .YTextBox.Text = y.ToString
                        ElseIf .ZRadioButton.Checked = True Then
                            .ZTextBox.Text = z.ToString
                        End If
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmMshEdit.Text Then
                ' Mesh editing takes the raw point and view name and does all further handling
                ' itself.
                frmMshEdit.clickPoint(x, y, z, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmHst.Text Then
                With frmHst
                    ' Clicks are taken only while PointRadioButton is checked. Otherwise the
                    ' history tab ignores them.
                    If .PointRadioButton.Checked = True Then
                        ' The axis the clicked view does not show is taken from the view name,
                        ' checked YZ first and then XZ. Any other view writes X and Y. For
                        ' example, a click in the YZ view writes Y and Z and leaves X alone.
                        If coords = "YZ" Then
                            .YTextBox.Text = y
                            .ZTextBox.Text = z
                        ElseIf coords = "XZ" Then
                            .XTextBox.Text = x
                            .ZTextBox.Text = z
                        Else '(z = 0) Then
                            .XTextBox.Text = x
                            .YTextBox.Text = y
                        End If
                    End If
                End With

            ElseIf CurrentTab = GlbFormDeclaration.TabFrmNode.Text Then
                ' A node is a single point, so its X/Y/Z boxes are passed for both corners.
                Fill_BlockBoxWithPoint(x, y, z, frmNode.XTextBox, frmNode.YTextBox, frmNode.ZTextBox, frmNode.XTextBox, frmNode.YTextBox, frmNode.ZTextBox, coords)
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmSplitModel.Text Then
                With frmSplitModel
                    Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmBlock.Text Then
                ' Only dimension mode takes clicks. Any other mode leaves the block boxes
                ' unchanged.
                With frmBlock
                    If .DimensionRadioButton.Checked Then

                        Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmNKey.Text Then
                With frmNKey
                    ' One box takes one coordinate. When neither the X nor the Y radio is checked,
                    ' z is written, so Z is the fallback.
                    If .XRadioButton.Checked = True Then
                        .CoordTextBox.Text = x
                    ElseIf .YRadioButton.Checked = True Then
                        .CoordTextBox.Text = y
                    Else
                        .CoordTextBox.Text = z
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmHeatEx.Text Then
                With frmHeatEx
                    Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, .cbodir.Text, coords)
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmGrpAsmPrt.Text Then
                Dim CoordTmp As GlbBlk.CoordFrame
                With frmGrpAsmPrt
                    CoordTmp = CType(.cboCoord.SelectedItem, GlbBlk.CoordFrame)
                    If CoordTmp Is Nothing Then
                        CoordTmp = GlbModel.CMod.CoordFrames.Item(0)
                    End If

                    ' The current mode decides the target. Mirror writes one coordinate to
                    ' MirVTextBox (z unless the X or Y radio is checked), Rotate fills the
                    ' XC/YC/ZC boxes, and Translate fills the XM/YM/ZM boxes. Any other mode
                    ' writes nothing.
                    Select Case .curMode
                        Case formGrpAsmPrt.grpAsmPrtCMode.Mirror
                            If .MirXRadioButton.Checked = True Then
                                .MirVTextBox.Text = x.ToString
                            ElseIf .MirYRadioButton.Checked = True Then
                                .MirVTextBox.Text = y.ToString
                            Else
                                .MirVTextBox.Text = z.ToString
                            End If
                        Case formGrpAsmPrt.grpAsmPrtCMode.Rotate
                            .XCTextBox.Text = x.ToString
                            .YCTextBox.Text = y.ToString
                            .ZCTextBox.Text = z.ToString
                        Case formGrpAsmPrt.grpAsmPrtCMode.Translate
                            .XMTextBox.Text = x.ToString
                            .YMTextBox.Text = y.ToString
                            .ZMTextBox.Text = z.ToString
                    End Select
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmVia.Text Then
                ' The selected text-box marker routes the click. TopMin, MidMin and BotMin write
                ' only x, y or z to the X, Y or Z box, and BotMax writes z into Pt2TextBox.
                If User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin Then
                    frmVia.XTextBox.Text = x
                ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin Then
                    frmVia.YTextBox.Text = y
                ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin Then
                    frmVia.ZTextBox.Text = z
                ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax Then
                    frmVia.Pt2TextBox.Text = z

                Else
                    ' With no marker matched, the view name picks the two boxes that the view
                    ' shows. For example, a YZ click sets Y and Z and leaves X as it was. An
                    ' unknown view name writes nothing.
                    If coords = "XY" Then
                        frmVia.XTextBox.Text = x
                        frmVia.YTextBox.Text = y
                    ElseIf coords = "XZ" Then
                        frmVia.XTextBox.Text = x
                        frmVia.ZTextBox.Text = z
                    ElseIf coords = "YZ" Then
                        frmVia.ZTextBox.Text = z
                        frmVia.YTextBox.Text = y
                    End If
                End If

            ElseIf CurrentTab = GlbFormDeclaration.TabFrmVent.Text Then
                With frmVent
                    ' VB names are case-insensitive, so X1Textbox and X1TextBox refer to the same
                    ' member.
                    Fill_BlockBoxWithPoint(x, y, z, .X1Textbox, .Y1Textbox, .Z1Textbox, .X2TextBox, .Y2Textbox, .Z2Textbox, coords)
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmInletOutlet.Text Then
                With frmInletOutlet
                    ' The expanded inlet panel decides whether the inlet or the outlet plane takes
                    ' the click. These two calls pass cbodir.SelectedIndex where the other plane
                    ' fills pass cbodir.Text.
                    If frmInletOutlet.pnlInlet.blnExpanded Then
                        With frmInletOutlet.CtlPlaneInlet
                            Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, .cbodir.SelectedIndex, coords)
                        End With
                    Else
                        With frmInletOutlet.CtlPlaneOutlet
                            Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, .cbodir.SelectedIndex, coords)
                        End With
                    End If
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmRegionResult.Text Then
                With frmRegionResult
                    Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                End With
            ElseIf CurrentTab = GlbFormDeclaration.TabFrmFlowBars.Text Then
                With frmFlowBars
                    ' In spreadsheet mode the view name is lower-cased, so "XY" and "xy" both
                    ' match, and each view adds its two visible coordinates to the next grid row.
                    If User.TextBoxSelected = User_Functions.RegionTBEnum.SpreadSheet Then
                        Select Case coords.ToLower
                            Case "xy"
                                .SetNextDGVRowXY(x, y)
                            Case "xz"
                                .SetNextDGVRowXZ(x, z)
                            Case "yz"
                                .SetNextDGVRowYZ(y, z)
                        End Select
                    Else
                        ' Otherwise the click builds a flow bar whose second point differs from
                        ' the first along one axis only: the in-plane axis with the larger
                        ' distance from the first point to the click.
                        Select Case coords.ToLower
                            Case "xy"
                                ' While point 1 is a new point, a click either sets the first
                                ' point or, once that point is complete, the second.
                                If .CtlFlowBarPoint1.rdbNew.Checked Then
                                    'First Point
                                    If .CtlFlowBarPoint1.txtX.Text <> "" AndAlso .CtlFlowBarPoint1.txtY.Text <> "" AndAlso .CtlFlowBarPoint2.rdbNew.Checked Then
                                        Dim ptX, ptY, ptZ As Double
                                        If .CtlFlowBarPoint1.rdbNew.Checked Then
                                            ptX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                            ptY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                            ' An empty txtZ takes the click's z, because only txtX
                                            ' and txtY were checked for text.
                                            If .CtlFlowBarPoint1.txtZ.Text <> "" Then
                                                ptZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                            Else
                                                ptZ = z
                                            End If
                                        Else
                                            Dim myFBP As BCFlowBar.EFlowBar.FBPoint = CType(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBar.EFlowBar.FBPoint)
                                            ptX = myFBP.X
                                            ptY = myFBP.Y
                                            ptZ = myFBP.Z
                                        End If
                                        'Find Greatest delta
                                        If Math.Abs(ptX - x) > Math.Abs(ptY - y) Then
                                            'Change new y to equal last y
                                            .CtlFlowBarPoint2.txtX.Text = x
                                            ' For example, first point (0, 0) and a click at (5,
                                            ' 2): |0 - 5| = 5 beats |0 - 2| = 2, so point 2
                                            ' becomes x = 5 with y = 0 and z copied from the first
                                            ' point, and LastX records 5.
                                            .CtlFlowBarPoint2.txtY.Text = ptY
                                            .CtlFlowBarPoint2.txtZ.Text = ptZ
                                            .LastX = x
                                        Else
                                            ' Equal distances also land here, so a tie moves the
                                            ' bar along Y. Point 2 takes the clicked y and keeps
                                            ' the first point's x and z.
                                            .CtlFlowBarPoint2.txtY.Text = y
                                            .CtlFlowBarPoint2.txtX.Text = ptX
                                            .CtlFlowBarPoint2.txtZ.Text = ptZ
                                            .LastY = y
                                        End If
                                    Else
                                        ' First click: point 1 and point 2 both get the clicked X
                                        ' and Y, so the bar starts with zero length. The Z boxes
                                        ' are not touched in the XY view.
                                        .CtlFlowBarPoint1.txtX.Text = x
                                        .CtlFlowBarPoint1.txtY.Text = y
                                        .CtlFlowBarPoint2.txtX.Text = x
                                        .CtlFlowBarPoint2.txtY.Text = y
                                        .LastX = x
                                        .LastY = y
                                    End If
                                Else
                                    ' When point 1 is an existing flow-bar point, its X, Y, Z come
                                    ' from the FBPoint selected in cboExisting, and every click
                                    ' places point 2 with no first-point step.
                                    Dim ptX, ptY, ptZ As Double
                                    If .CtlFlowBarPoint1.rdbNew.Checked Then
                                        ptX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                        ptY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                        ptZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                    Else
                                        Dim myFBP As BCFlowBar.EFlowBar.FBPoint = CType(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBar.EFlowBar.FBPoint)
                                        ptX = myFBP.X
                                        ptY = myFBP.Y
                                        ptZ = myFBP.Z
                                    End If
                                    'Find Greatest delta
                                    If Math.Abs(ptX - x) > Math.Abs(ptY - y) Then
                                        'Change new y to equal last y
                                        .CtlFlowBarPoint2.txtX.Text = x
                                        .CtlFlowBarPoint2.txtY.Text = ptY
                                        .CtlFlowBarPoint2.txtZ.Text = ptZ
                                        .LastX = x
                                    Else
                                        .CtlFlowBarPoint2.txtY.Text = y
                                        .CtlFlowBarPoint2.txtX.Text = ptX
                                        .CtlFlowBarPoint2.txtZ.Text = ptZ
                                        .LastY = y
                                    End If
                                End If

                            ' The XZ view follows the XY rule with z in place of y. The distances
                            ' compared are along X and Z, and y is carried over from the first
                            ' point.
                            Case "xz"
                                If .CtlFlowBarPoint1.rdbNew.Checked Then
                                    'First Point
                                    If .CtlFlowBarPoint1.txtX.Text <> "" AndAlso .CtlFlowBarPoint1.txtZ.Text <> "" AndAlso .CtlFlowBarPoint2.rdbNew.Checked Then
                                        Dim ptX, ptY, ptZ As Double
                                        If .CtlFlowBarPoint1.rdbNew.Checked Then
                                            ptX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                            ' Y is not part of the completeness check in this
                                            ' view, so an empty Y box takes the click's y.
                                            If .CtlFlowBarPoint1.txtY.Text <> "" Then
                                                ptY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                            Else
                                                ptY = y
                                            End If
                                            ptZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                        Else
                                            Dim myFBP As BCFlowBar.EFlowBar.FBPoint = CType(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBar.EFlowBar.FBPoint)
                                            ptX = myFBP.X
                                            ptY = myFBP.Y
                                            ptZ = myFBP.Z
                                        End If
                                        'Find Greatest delta
                                        If Math.Abs(ptX - x) > Math.Abs(ptZ - z) Then
                                            'Change new y to equal last y
                                            .CtlFlowBarPoint2.txtX.Text = x
                                            .CtlFlowBarPoint2.txtY.Text = ptY
                                            .CtlFlowBarPoint2.txtZ.Text = ptZ
                                            .LastX = x
                                        Else
                                            .CtlFlowBarPoint2.txtZ.Text = z
                                            .CtlFlowBarPoint2.txtX.Text = ptX
                                            .CtlFlowBarPoint2.txtY.Text = ptY
                                            .LastZ = z
                                        End If
                                    Else
                                        ' First XZ click: point 1 and point 2 get the clicked X
                                        ' and Z, and Y is left as typed.
                                        .CtlFlowBarPoint1.txtX.Text = x
                                        .CtlFlowBarPoint1.txtZ.Text = z
                                        .CtlFlowBarPoint2.txtX.Text = x
                                        .CtlFlowBarPoint2.txtZ.Text = z
                                        .LastX = x
                                        .LastZ = z
                                    End If
                                Else
                                    ' Existing first point in the XZ view: the larger-distance
                                    ' rule runs on every click, updating only point 2 and LastX or
                                    ' LastZ.
                                    Dim ptX, ptY, ptZ As Double
                                    If .CtlFlowBarPoint1.rdbNew.Checked Then
                                        ptX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                        ptY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                        ptZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                    Else
                                        Dim myFBP As BCFlowBar.EFlowBar.FBPoint = CType(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBar.EFlowBar.FBPoint)
                                        ptX = myFBP.X
                                        ptY = myFBP.Y
                                        ptZ = myFBP.Z
                                    End If
                                    'Find Greatest delta
                                    If Math.Abs(ptX - x) > Math.Abs(ptZ - z) Then
                                        'Change new y to equal last y
                                        .CtlFlowBarPoint2.txtX.Text = x
                                        .CtlFlowBarPoint2.txtY.Text = ptY
                                        .CtlFlowBarPoint2.txtZ.Text = ptZ
                                        .LastX = x
                                    Else
                                        .CtlFlowBarPoint2.txtZ.Text = z
                                        .CtlFlowBarPoint2.txtX.Text = ptX
                                        .CtlFlowBarPoint2.txtY.Text = ptY
                                        .LastZ = z
                                    End If
                                End If
                            ' The YZ view compares distances along Y and Z. X is carried over from
                            ' the first point, so LastX is never changed here.
                            Case "yz"
                                If .CtlFlowBarPoint1.rdbNew.Checked Then
                                    'First Point
                                    If .CtlFlowBarPoint1.txtY.Text <> "" AndAlso .CtlFlowBarPoint1.txtZ.Text <> "" AndAlso .CtlFlowBarPoint2.rdbNew.Checked Then
                                        Dim ptX, ptY, ptZ As Double
                                        If .CtlFlowBarPoint1.rdbNew.Checked Then
                                            ' X is not in the completeness check for this view, so
                                            ' an empty X box takes the click's x.
                                            If .CtlFlowBarPoint1.txtX.Text <> "" Then
                                                ptX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                            Else
                                                ptX = x
                                            End If
                                            ptY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                            ptZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                        Else
                                            Dim myFBP As BCFlowBar.EFlowBar.FBPoint = CType(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBar.EFlowBar.FBPoint)
                                            ptX = myFBP.X
                                            ptY = myFBP.Y
                                            ptZ = myFBP.Z
                                        End If

                                        'Find Greatest delta
                                        If Math.Abs(ptY - y) > Math.Abs(ptZ - z) Then
                                            'Change new y to equal last y
                                            .CtlFlowBarPoint2.txtY.Text = y
                                            .CtlFlowBarPoint2.txtX.Text = ptX
                                            .CtlFlowBarPoint2.txtZ.Text = ptZ
                                            .LastY = y
                                        Else
                                            .CtlFlowBarPoint2.txtZ.Text = z
                                            .CtlFlowBarPoint2.txtX.Text = ptX
                                            .CtlFlowBarPoint2.txtY.Text = ptY
                                            .LastZ = z
                                        End If
                                    Else
                                        ' First YZ click: point 1 and point 2 get the clicked Y
                                        ' and Z, with X left as typed, and LastY and LastZ record
                                        ' the start.
                                        .CtlFlowBarPoint1.txtY.Text = y
                                        .CtlFlowBarPoint1.txtZ.Text = z
                                        .CtlFlowBarPoint2.txtY.Text = y
                                        .CtlFlowBarPoint2.txtZ.Text = z
                                        .LastY = y
                                        .LastZ = z

                                    End If
                                Else
                                    ' Existing first point in the YZ view: each click updates
                                    ' point 2 along Y or Z, whichever distance is larger.
                                    Dim ptX, ptY, ptZ As Double
                                    If .CtlFlowBarPoint1.rdbNew.Checked Then
                                        ptX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                        ptY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                        ptZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                    Else
                                        Dim myFBP As BCFlowBar.EFlowBar.FBPoint = CType(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBar.EFlowBar.FBPoint)
                                        ptX = myFBP.X
                                        ptY = myFBP.Y
                                        ptZ = myFBP.Z
                                    End If
                                    'Find Greatest delta
                                    If Math.Abs(ptY - y) > Math.Abs(ptZ - z) Then
                                        'Change new y to equal last y
                                        .CtlFlowBarPoint2.txtY.Text = y
                                        .CtlFlowBarPoint2.txtX.Text = ptX
                                        .CtlFlowBarPoint2.txtZ.Text = ptZ
                                        .LastY = y
                                    Else
                                        .CtlFlowBarPoint2.txtZ.Text = z
                                        .CtlFlowBarPoint2.txtX.Text = ptX
                                        .CtlFlowBarPoint2.txtY.Text = ptY
                                        .LastZ = z
                                    End If
                                End If
                        End Select
                    End If
                End With
            Else
                'Print to yield function session screen
                PrintLocationToSession(coords, x, y, z)
            End If
        Else
            'Print to yield function session screen
            PrintLocationToSession(coords, x, y, z)
        End If

    End Sub

End Module
