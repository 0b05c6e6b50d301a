' Routes a point picked in one of the 2D views into the inputs of whichever editor tab is active
' in MDI3D. Set_BoxesWithPoints reads the selected tab's caption. For each known editor it reads
' that form's radio buttons and combo boxes to choose the target text boxes, spreadsheet row or
' grid row. It then hands those targets, with x, y, z and the view name, to Fill_BlockBoxWithPoint
' or Fill_PlaneBoxWithPoint, or sets the text directly. Several forms first convert the point from
' their selected coordinate frame to solid coordinates. The coords string names the view ("XY",
' "XZ" or "YZ"), and since a view fixes only two axes it decides which values are written; when no
' tab is open, or the tab isn't handled here, the location goes to PrintLocationToSession.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbRad
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color


Partial Module GlbDrawE


#Region "Set location"


    ''' <summary>
    ''' x, y and z are the picked position, and coords names the view it came from. Nothing is
    ''' returned: the effects land on form controls, the spreadsheet row counters, the
    ''' LastX/LastY/LastZ fields of the flow-bar form, the guide lines drawn for the background
    ''' form, or the session print. Because the three values are ByVal, the coordinate conversions
    ''' and origin offsets applied below change only this call's copies and never reach the caller.
    ''' </summary>
    Public Sub Set_BoxesWithPoints(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        '' This Routine is modified to also fill the boxes which name is X1TextBox Y1TextBox Z1TextBox

        If MDI3D.TabControl.TabCount > 0 Then

            ' Tabs are matched by caption text against each form tab's Text. Select Case takes the
            ' first Case that matches, so if two tabs shared a caption the pick would always go to
            ' the earlier branch.
            Select Case MDI3D.TabControl.SelectedTab.Text

                Case TabFrmGeom.Text 'Geometry form
                    ' The frame selected in Coord_CB defines the coordinates the form's inputs are
                    ' expressed in; CType expects the selected item to be a CoordFrame.
                    With frmGeom
                        Dim cInputCoord As GlbBlk.CoordFrame = CType(.Coord_CB.SelectedItem, GlbBlk.CoordFrame)

                        '' Convert from input coords to solid coords.
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, cInputCoord, x, y, z)

                        ' Solid type index 2 works through the Ir boxes, the spreadsheet and
                        ' cboExtrAxis. Every other type uses the box or 2D inputs further down.
                        If .cboSolidType.SelectedIndex = 2 Then
                            ' When the spreadsheet is the active target, the point goes into the
                            ' row at SS_Row_Clicked, measured from the origin held in
                            ' Ir_X/Ir_Y/Ir_Z. Those boxes must hold text that CDbl can read.
                            If GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.SpreadSheet Then
                                ' Subtracting the origin stores relative values. For example, Ir_X
                                ' holding "10" and a picked x of 12.5 gives 2.5.
                                x -= CDbl(.Ir_X.Text)
                                y -= CDbl(.Ir_Y.Text)
                                z -= CDbl(.Ir_Z.Text)
                                ' Columns 1 and 2 take the two axes other than the extrusion axis:
                                ' index 0 gives y and z, 1 gives x and z, 2 gives x and y. A
                                ' column is written only if the view shows its axis. For example,
                                ' axis index 0 with view "XZ" writes z into column 2 and leaves
                                ' column 1 as it was.
                                Select Case .cboExtrAxis.SelectedIndex
                                    Case 0
                                        If coords = "XY" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 1, y)
                                        End If
                                        If coords = "XZ" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 2, z)
                                        End If
                                    Case 1
                                        If coords = "XY" OrElse coords = "XZ" Then
                                            .setCell(.SS_Row_Clicked, 1, x)
                                        End If
                                        If coords = "XZ" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 2, z)
                                        End If
                                    Case 2
                                        If coords = "XY" OrElse coords = "XZ" Then
                                            .setCell(.SS_Row_Clicked, 1, x)
                                        End If
                                        If coords = "XY" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 2, y)
                                        End If
                                End Select
                                ' The row advances after every pick in this branch, so the next
                                ' pick fills the next row. This happens even when the extrusion
                                ' axis index is outside 0 to 2 and no cell was written.
                                .SS_Row_Clicked += 1
                            Else
                                ' Passing the Ir boxes as both corner sets makes that single
                                ' origin the only target.
                                Fill_BlockBoxWithPoint(x, y, z, .Ir_X, .Ir_Y, .Ir_Z, .Ir_X, .Ir_Y, .Ir_Z, coords)
                            End If

                        ElseIf Not (.chkIs2D.Checked) Then
                            ' Dimension index 0 fills two separate corner sets. Any other index
                            ' passes the same three boxes as both corners.
                            If .ComboBox_Dimension.SelectedIndex = 0 Then
                                Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                            Else
                                Fill_BlockBoxWithPoint(x, y, z, .XTextBox, .YTextBox, .ZTextBox, .XTextBox, .YTextBox, .ZTextBox, coords)
                            End If
                        Else

                            ' The enum value is the combo index plus one, so the combo's order
                            ' must follow the enum's order.
                            Dim dir As GlbGeom.Direction2DEnum = CType(.cboThickDir.SelectedIndex + 1, GlbGeom.Direction2DEnum)
                            Select Case dir
                                ' For each thickness direction, the single txt2DX box is passed in
                                ' the same slot of both corners, and the two pairs of 2D boxes
                                ' fill the remaining slots.
                                Case GlbGeom.Direction2DEnum.TwoDX
                                    Fill_BlockBoxWithPoint(x, y, z, .txt2DX, .txt2DY1, .txt2DZ1, .txt2DX, .txt2DY2, .txt2DZ2, coords)
                                Case GlbGeom.Direction2DEnum.TwoDY
                                    Fill_BlockBoxWithPoint(x, y, z, .txt2DY1, .txt2DX, .txt2DZ1, .txt2DY2, .txt2DX, .txt2DZ2, coords)
                                Case GlbGeom.Direction2DEnum.TwoDZ
                                    Fill_BlockBoxWithPoint(x, y, z, .txt2DY1, .txt2DZ1, .txt2DX, .txt2DY2, .txt2DZ2, .txt2DX, coords)

                            End Select

                        End If
                    End With
                Case TabFrmGeomMod.Text 'GeometryMod form
                    ' m3d marks solid type index 2 in the modify form and chooses which
                    ' collapsible panel is checked below.
                    Dim m3d As Boolean = False
                    With frmGeomMod

                        If .SolidType.SelectedIndex = 2 Then m3d = True
                        ' AndAlso binds tighter than OrElse, so this reads as (not m3d and the
                        ' Dim1 panel collapsed) or (m3d and the complex panel collapsed). When the
                        ' relevant dimension panel is collapsed, picks feed the action inputs
                        ' instead of the dimensions.
                        If Not (m3d) AndAlso Not .CtlCollapseDim1.blnExpanded OrElse m3d AndAlso Not .CtlCollapseDimComplex.blnExpanded Then

                            Dim xBox As TextBox = Nothing
                            Dim yBox As TextBox = Nothing
                            Dim zBox As TextBox = Nothing
                            ' Do_It stays True only when the governing action combo has index 1 or
                            ' 2. Index 0 or no selection leaves the form untouched.
                            Dim Do_It As Boolean = True


                            ' Each choice flag copies one radio button of the active action group;
                            ' the checked one names the axis the action refers to.
                            Dim xchoice As Boolean
                            Dim ychoice As Boolean
                            Dim zchoice As Boolean

                            ' IsComplex selects the two-axis writing rule below and is set only
                            ' for the index-1 actions of either combo.
                            Dim IsComplex As Boolean = False 'Set this once as we go, not every time we call Set_BoxesWithPoint 

                            If m3d Then

                                ' In 3D mode the complex action combo decides the targets: index 1
                                ' uses the XC2/YC2/ZC2 boxes and their radio buttons.
                                If .ActionComplexComboBox.SelectedIndex = 1 Then ' translate

                                    xchoice = .XC2RadioButton.Checked
                                    ychoice = .YC2RadioButton.Checked
                                    zchoice = .ZC2RadioButton.Checked

                                    xBox = .XC2TextBox
                                    yBox = .YC2TextBox
                                    zBox = .ZC2TextBox

                                    IsComplex = True

                                ElseIf .ActionComplexComboBox.SelectedIndex = 2 Then

                                    xchoice = .MirXRadioButton.Checked
                                    ychoice = .MirYRadioButton.Checked
                                    zchoice = .MirZRadioButton.Checked

                                    ' Mirror keeps one value box for all three axes, so whichever
                                    ' slot the rule below writes lands in MirVTextBox.
                                    xBox = .MirVTextBox
                                    yBox = .MirVTextBox
                                    zBox = .MirVTextBox
                                Else

                                    Do_It = False 'Do Nothing
                                End If

                            ' Outside 3D mode the basic action combo decides: index 1 uses the
                            ' XC/YC/ZC boxes with the XR/YR/ZR radio buttons.
                            ElseIf .ActionBasicComboBox.SelectedIndex = 1 Then

                                xchoice = .XRRadioButton.Checked
                                ychoice = .YRRadioButton.Checked
                                zchoice = .ZRRadioButton.Checked

                                xBox = .XCTextBox
                                yBox = .YCTextBox
                                zBox = .ZCTextBox

                                IsComplex = True

                            ElseIf .ActionBasicComboBox.SelectedIndex = 2 Then

                                xchoice = .XMRadioButton.Checked
                                ychoice = .YMRadioButton.Checked
                                zchoice = .ZMRadioButton.Checked


                                ' Basic index 2 also funnels every axis into a single box,
                                ' MirrorValueTextBox.
                                xBox = .MirrorValueTextBox
                                yBox = .MirrorValueTextBox
                                zBox = .MirrorValueTextBox
                            Else

                                Do_It = False 'Do Nothing
                            End If

                            If Do_It Then

                                ' Under the IsComplex rule, the axis chosen by the radio button is
                                ' left alone and each other axis visible in the view is written.
                                ' For example, Y checked with view "XZ" writes x and z, while X
                                ' checked with view "XY" writes only y. If no radio is checked,
                                ' nothing is written.
                                If IsComplex Then
                                    Select Case coords
                                        Case "XY"
                                            If xchoice Then
                                                ' With Option Strict Off, the Double converts to
                                                ' text implicitly on assignment.
                                                yBox.Text = y
                                            ElseIf ychoice Then
                                                xBox.Text = x
                                            Else
                                                If zchoice Then
                                                    xBox.Text = x
                                                    yBox.Text = y
                                                End If
                                            End If
                                        Case "XZ"
                                            If xchoice Then
                                                zBox.Text = z
                                            ElseIf ychoice Then
                                                xBox.Text = x
                                                zBox.Text = z
                                            Else
                                                If zchoice Then
                                                    xBox.Text = x
                                                End If
                                            End If
                                        Case "YZ"
                                            If xchoice Then
                                                yBox.Text = y
                                                zBox.Text = z
                                            ElseIf ychoice Then
                                                zBox.Text = z
                                            Else
                                                If zchoice Then
                                                    yBox.Text = y
                                                End If
                                            End If
                                    End Select

                                Else
                                    ' Under the single-value rule, the checked axis is written
                                    ' only if the view shows it. For example, X checked with view
                                    ' "YZ" fails the first test, and with Y and Z unchecked
                                    ' nothing is written. All three boxes are the same mirror box
                                    ' here.
                                    If (xchoice) AndAlso Not (coords = "YZ") Then
                                        xBox.Text = x
                                    ElseIf (ychoice) AndAlso Not (coords = "XZ") Then
                                        yBox.Text = y
                                    ElseIf (zchoice) AndAlso Not (coords = "XY") Then
                                        zBox.Text = z
                                    End If
                                End If
                            End If

                        ' With the complex panel expanded on a 3D solid, the pick goes to the
                        ' spreadsheet or the Ir origin boxes, as on the geometry form. The action
                        ' path above applies no conversion, so its boxes get the raw picked
                        ' values.
                        ElseIf .SolidType.SelectedIndex = 2 Then
                            '' Convert from input coords to solid coords.
                            Dim cInputCoord As GlbBlk.CoordFrame = CType(.cboCoord2.SelectedItem, GlbBlk.CoordFrame)
                            ' The frame comes from cboCoord2 here, while the non-3D path below
                            ' uses cboCoord1.
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, cInputCoord, x, y, z)
                            If GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.SpreadSheet Then
                                x -= CDbl(.Ir_X.Text)
                                y -= CDbl(.Ir_Y.Text)
                                z -= CDbl(.Ir_Z.Text)
                                Select Case .cboExtrAxis.SelectedIndex
                                    Case 0
                                        If coords = "XY" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 1, y)
                                        End If
                                        If coords = "XZ" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 2, z)
                                        End If
                                    Case 1
                                        If coords = "XY" OrElse coords = "XZ" Then
                                            .setCell(.SS_Row_Clicked, 1, x)
                                        End If
                                        If coords = "XZ" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 2, z)
                                        End If
                                    Case 2
                                        If coords = "XY" OrElse coords = "XZ" Then
                                            .setCell(.SS_Row_Clicked, 1, x)
                                        End If
                                        If coords = "XY" OrElse coords = "YZ" Then
                                            .setCell(.SS_Row_Clicked, 2, y)
                                        End If
                                End Select
                                ' As on the geometry form, the row counter moves on after every
                                ' spreadsheet pick so consecutive clicks fill consecutive rows.
                                .SS_Row_Clicked += 1
                            Else
                                Fill_BlockBoxWithPoint(x, y, z, .Ir_X, .Ir_Y, .Ir_Z, .Ir_X, .Ir_Y, .Ir_Z, coords)
                            End If

                        Else
                            '' Convert from input coords to solid coords.
                            Dim cInputCoord As GlbBlk.CoordFrame = CType(.cboCoord1.SelectedItem, GlbBlk.CoordFrame)
                            ' For the other solid types the point is converted with cboCoord1's
                            ' frame before filling the dimension or 2D boxes.
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, cInputCoord, x, y, z)

                            If Not (.chkIs2D.Checked) Then
                                If .ComboBox_Dimension.SelectedIndex = 0 Then
                                    Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                                Else
                                    Fill_BlockBoxWithPoint(x, y, z, .XTextBox, .YTextBox, .ZTextBox, .XTextBox, .YTextBox, .ZTextBox, coords)
                                End If
                            Else

                                ' Same index-plus-one mapping and box layout as the geometry
                                ' form's 2D branch.
                                Dim dir As GlbGeom.Direction2DEnum = CType(.cboThickDir.SelectedIndex + 1, GlbGeom.Direction2DEnum)
                                Select Case dir
                                    Case GlbGeom.Direction2DEnum.TwoDX
                                        Fill_BlockBoxWithPoint(x, y, z, .txt2DX, .txt2DY1, .txt2DZ1, .txt2DX, .txt2DY2, .txt2DZ2, coords)
                                    Case GlbGeom.Direction2DEnum.TwoDY
                                        Fill_BlockBoxWithPoint(x, y, z, .txt2DY1, .txt2DX, .txt2DZ1, .txt2DY2, .txt2DX, .txt2DZ2, coords)
                                    Case GlbGeom.Direction2DEnum.TwoDZ
                                        Fill_BlockBoxWithPoint(x, y, z, .txt2DY1, .txt2DZ1, .txt2DX, .txt2DY2, .txt2DZ2, .txt2DX, coords)

                                End Select

                            End If

                        End If

                    End With

                Case TabFrmCnvRst.Text 'Convection Results form
                    With frmCnvRst
                        ' Region forms with two corners pass X1/Y1/Z1 and X2/Y2/Z2 as the two
                        ' corner sets.
                        Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                    End With

                Case TabFrmHtRg.Text 'Heat Region form
                    With frmHtRg
                        Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                    End With

                Case TabFrmTmp.Text
                    With frmTmp

                        ' Point mode passes CtlPoint1's boxes as both corners. 2D region mode
                        ' passes the plane control's X box, its Y pair, its Z pair and the
                        ' direction text from cbodir. The 3D region is the fallback when neither
                        ' radio is checked.
                        If .rdbPoint.Checked Then

                            Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)

                        ElseIf .rdb2DRegion.Checked Then

                            Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, .CtlPlane1.cbodir.Text, coords)

                        Else
                            Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)

                        End If

                    End With

                Case TabFrmHFL.Text 'Heat Flux form
                    With frmHFL

                        ' Plane forms pass one X box, a Y pair, a Z pair and the direction chosen
                        ' in cbodir, so that routine decides from the direction which boxes the
                        ' view's values fill.
                        Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, frmHFL.cbodir.Text, coords)

                    End With

                Case TabFrmCnv.Text 'Convection form
                    With frmCnv

                        Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, frmCnv.cbodir.Text, coords)

                    End With

                Case TabFrmRx.Text 'Recirculating Flow form
                    With frmRx

                        Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, frmRx.cbodir.Text, coords)

                    End With

                Case TabFrmPlnRth.Text 'Plane Rth form
                    With frmPlnRth

                        Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, frmPlnRth.cbodir.Text, coords)

                    End With

                Case TabFrmVolt.Text
                    With frmVolt

                        ' Same point / 2D region / 3D region choice as the temperature form, using
                        ' the same three user controls.
                        If .rdbPoint.Checked Then

                            Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)

                        ElseIf .rdb2DRegion.Checked Then

                            Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, .CtlPlane1.cbodir.Text, coords)

                        Else
                            Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)

                        End If

                    End With

                Case TabFrmCurrent.Text
                    With frmCurrent

                        ' Same three-way choice, driven by this form's radio buttons.
                        If .rdbPoint.Checked Then

                            Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)

                        ElseIf .rdb2DRegion.Checked Then

                            Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, .CtlPlane1.cbodir.Text, coords)

                        Else
                            Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)

                        End If

                    End With

                Case TabFrmExternalWire.Text
                    With frmExternalWire

                        ' Same three-way choice, driven by this form's radio buttons.
                        If .rdbPoint.Checked Then

                            Fill_BlockBoxWithPoint(x, y, z, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, .CtlPoint1.X1TextBox, .CtlPoint1.Y1TextBox, .CtlPoint1.Z1TextBox, coords)

                        ElseIf .rdb2DRegion.Checked Then

                            Fill_PlaneBoxWithPoint(x, y, z, .CtlPlane1.X1TextBox, .CtlPlane1.Y1TextBox, .CtlPlane1.Y2TextBox, .CtlPlane1.Z1TextBox, .CtlPlane1.Z2TextBox, .CtlPlane1.cbodir.Text, coords)

                        Else
                            Fill_BlockBoxWithPoint(x, y, z, .Ctl3DRegion1.X1TextBox, .Ctl3DRegion1.Y1TextBox, .Ctl3DRegion1.Z1TextBox, .Ctl3DRegion1.X2TextBox, .Ctl3DRegion1.Y2TextBox, .Ctl3DRegion1.Z2TextBox, coords)

                        End If

                    End With

                Case TabFrmVel.Text
                    With frmVel

                        Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, frmVel.cbodir.Text, coords)

                    End With

                Case TabFrmCoord.Text
                    With frmCoord
                        'Coordinates Local Frame
                        Fill_BlockBoxWithPoint(x, y, z, .XorigTextBox, .YorigTextBox, .ZorigTextBox, .XorigTextBox, .YorigTextBox, .ZorigTextBox, coords)
                    End With

                Case TabFrmNet.Text
                    With frmNet
                        ' getRegOption turns each combo index into a region option; the second
                        ' argument tells the two lists apart. Only the XYZ options take picked
                        ' points.
                        Dim AR1 As GlbLink.LnkAR1Enum = CType(.getRegOption(.cboAppReg1.SelectedIndex, False), GlbLink.LnkAR1Enum)
                        Dim AR2 As GlbLink.LnkAR2Enum = CType(.getRegOption(.cboAppReg2.SelectedIndex, True), GlbLink.LnkAR2Enum)

                        '' Convert from input coords to solid coords.
                        Dim cInputCoords As GlbBlk.CoordFrame = CType(.cboCrdFrm.SelectedItem, GlbBlk.CoordFrame)
                        ' Conversion happens before the region options are tested, so every filled
                        ' box receives solid-frame values.
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, cInputCoords, x, y, z)

                        ' Both XYZ fills corner sets 1 and 2. Only the first fills set 1 twice,
                        ' only the second fills set 2 twice, and neither leaves the form
                        ' untouched.
                        If AR1 = GlbLink.LnkAR1Enum.XYZ Then

                            If AR2 = GlbLink.LnkAR2Enum.XYZ Then
                                Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                            Else
                                Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X1TextBox, .Y1TextBox, .Z1TextBox, coords)
                            End If
                        ElseIf AR2 = GlbLink.LnkAR2Enum.XYZ Then

                            Fill_BlockBoxWithPoint(x, y, z, .X2TextBox, .Y2TextBox, .Z2TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)

                        End If
                    End With

                Case TabFrmRdBk.Text
                    'background form
                    If frmRdBk.SingleSurfRadioButton.Checked Then
                        If frmRdBk.ParametricRadioButton.Checked Then
                            frmRdBk.ParamPickPoints(x, y, z)
                        ElseIf frmRdBk.ScreenPickRadioButton.Checked Then
                            frmRdBk.ScreenPickPoints(x, y, z)
                        End If
                    Else
                        ' Normal background mode writes the checked axis' value and draws white
                        ' guide lines at that value across the model extents in the two views that
                        ' contain that axis. For example, X checked with x = 4 draws x = 4 from
                        ' ModelsYmin to ModelsYmax in XY and from ModelsZmin to ModelsZmax in XZ.
                        Dim pnwhite As System.Drawing.Pen = System.Drawing.Pens.White
                        'normal background form
                        If frmRdBk.NormalRadioButton.Checked Then
                            If frmRdBk.XRadioButton.Checked Then
                                frmRdBk.XTextBox.Text = x
                                DrawLineXY(x, ModelsYmin, x, ModelsYmax, pnwhite, False)
                                DrawLineXZ(x, ModelsZmin, x, ModelsZmax, pnwhite, False)
                            ElseIf frmRdBk.YRadioButton.Checked Then
                                frmRdBk.YTextBox.Text = y
                                DrawLineXY(ModelsXmin, y, ModelsXmax, y, pnwhite, False)
                                DrawLineYZ(y, ModelsZmin, y, ModelsZmax, pnwhite, False)
                            ElseIf frmRdBk.ZRadioButton.Checked Then
                                frmRdBk.ZTextBox.Text = z
                                DrawLineXZ(ModelsXmin, z, ModelsXmax, z, pnwhite, False)
                                DrawLineYZ(ModelsYmin, z, ModelsYmax, z, pnwhite, False)
                            End If
                            ' The refresh runs whenever Normal is checked, even if no axis radio
                            ' is, so the guide lines drawn above appear.
                            RefreshGraphics()
                        End If
                    End If
                Case TabFrmRadPltOpt.Text 'radiation plotting options form
                    With frmRadPltOpt
                        ' Only the checked axis' box gets a value, and nothing happens unless
                        ' Normal is checked.
                        If .NormalRadioButton.Checked Then
                            If .XRadioButton.Checked Then
                                .XTextBox.Text = CStr(x)
                            ElseIf .YRadioButton.Checked Then
                                .YTextBox.Text = CStr(y)
                            ElseIf .ZRadioButton.Checked Then
                                .ZTextBox.Text = CStr(z)
                            End If
                        End If
                    End With
                Case TabFrmMshEdit.Text
                    ' The mesh editor takes the raw point and the view name and decides the
                    ' targets itself.
                    frmMshEdit.clickPoint(x, y, z, coords)
                Case TabFrmHst.Text
                    With frmHst
                        If .PointRadioButton.Checked Then
                            ' The view is told from coords. YZ fills Y and Z, XZ fills X and Z,
                            ' and anything else fills X and Y.
                            If coords = "YZ" Then
                                .YTextBox.Text = CStr(y)
                                .ZTextBox.Text = CStr(z)
                            ElseIf coords = "XZ" Then
                                .XTextBox.Text = CStr(x)
                                .ZTextBox.Text = CStr(z)
                            Else
                                .XTextBox.Text = CStr(x)
                                .YTextBox.Text = CStr(y)
                            End If
                        End If
                    End With
                Case TabFrmNode.Text
                    With frmNode
                        ' A node is a single point, so the same three boxes serve as both corners.
                        Fill_BlockBoxWithPoint(x, y, z, .XTextBox, .YTextBox, .ZTextBox, .XTextBox, .YTextBox, .ZTextBox, coords)
                    End With
                Case TabFrmSplitModel.Text
                    With frmSplitModel
                        Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                    End With
                Case TabFrmBlock.Text
                    With frmBlock
                        ' Picks are taken only in dimension mode. The 2D branch follows the
                        ' geometry form's layout, with cbodir giving the thickness direction.
                        If .DimensionRadioButton.Checked Then
                            If Not (frmBlock.chkIs2D.Checked) Then

                                Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                            Else
                                Dim dir As GlbGeom.Direction2DEnum = CType(.cbodir.SelectedIndex + 1, GlbGeom.Direction2DEnum)
                                Select Case dir
                                    Case GlbGeom.Direction2DEnum.TwoDX
                                        Fill_BlockBoxWithPoint(x, y, z, .txt2DX, .txt2DY1, .txt2DZ1, .txt2DX, .txt2DY2, .txt2DZ2, coords)
                                    Case GlbGeom.Direction2DEnum.TwoDY
                                        Fill_BlockBoxWithPoint(x, y, z, .txt2DY1, .txt2DX, .txt2DZ1, .txt2DY2, .txt2DX, .txt2DZ2, coords)
                                    Case GlbGeom.Direction2DEnum.TwoDZ
                                        Fill_BlockBoxWithPoint(x, y, z, .txt2DY1, .txt2DZ1, .txt2DX, .txt2DY2, .txt2DZ2, .txt2DX, coords)

                                End Select
                            End If
                        End If
                    End With
                Case TabFrmNKey.Text 'normal key form
                    With frmNKey
                        ' One box receives one value; the Else makes z the value whenever neither
                        ' the X nor the Y radio is checked.
                        If .XRadioButton.Checked Then
                            .CoordTextBox.Text = CStr(x)
                        ElseIf .YRadioButton.Checked Then
                            .CoordTextBox.Text = CStr(y)
                        Else
                            .CoordTextBox.Text = CStr(z)
                        End If
                    End With
                Case TabFrmHeatEx.Text 'Heat exchanger form
                    With frmHeatEx
                        Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, frmHeatEx.cbodir.Text, coords)
                    End With
                Case TabFrmGrpAsmPrt.Text 'Group Assembly Parts form 
                    Dim cCoordFrame As GlbBlk.CoordFrame
                    With frmGrpAsmPrt
                        cCoordFrame = CType(.cboCoord.SelectedItem, GlbBlk.CoordFrame)
                        ' When the combo has no selection, the first entry of EMod.CoordFrames is
                        ' used instead.
                        If cCoordFrame Is Nothing Then cCoordFrame = EMod.CoordFrames(0)
                        ' Mirror writes one axis value into MirVTextBox, using z when neither X
                        ' nor Y is checked. Rotate fills the XC boxes and Translate fills the XM
                        ' boxes with all three raw values. Any other mode leaves the form alone.
                        Select Case .curMode
                            Case formGrpAsmPrt.grpAsmPrtCMode.Mirror
                                If .MirXRadioButton.Checked Then
                                    .MirVTextBox.Text = CStr(x)
                                ElseIf .MirYRadioButton.Checked Then
                                    .MirVTextBox.Text = CStr(y)
                                Else
                                    .MirVTextBox.Text = CStr(z)
                                End If
                            Case formGrpAsmPrt.grpAsmPrtCMode.Rotate
                                .XCTextBox.Text = CStr(x)
                                .YCTextBox.Text = CStr(y)
                                .ZCTextBox.Text = CStr(z)
                            Case formGrpAsmPrt.grpAsmPrtCMode.Translate
                                .XMTextBox.Text = CStr(x)
                                .YMTextBox.Text = CStr(y)
                                .ZMTextBox.Text = CStr(z)
                        End Select
                    End With
                Case TabFrmVia.Text 'Via form
                    ' The global TextBoxSelected picks a single target: TopMin puts x in XTextBox,
                    ' MidMin puts y in YTextBox, BotMin puts z in ZTextBox, and BotMax puts z in
                    ' Pt2TextBox. Any other value writes both axes of the view, and an
                    ' unrecognised view name writes nothing.
                    If GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.TopMin Then
                        frmVia.XTextBox.Text = CStr(x)
                    ElseIf GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMin Then
                        frmVia.YTextBox.Text = CStr(y)
                    ElseIf GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMin Then
                        frmVia.ZTextBox.Text = CStr(z)
                    ElseIf GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMax Then
                        frmVia.Pt2TextBox.Text = CStr(z)
                    Else
                        If coords = "XY" Then
                            frmVia.XTextBox.Text = CStr(x)
                            frmVia.YTextBox.Text = CStr(y)
                        ElseIf coords = "XZ" Then
                            frmVia.XTextBox.Text = CStr(x)
                            frmVia.ZTextBox.Text = CStr(z)
                        ElseIf coords = "YZ" Then
                            frmVia.ZTextBox.Text = CStr(z)
                            frmVia.YTextBox.Text = CStr(y)
                        End If
                    End If
                Case TabFrmVent.Text 'Vent form
                    With frmVent
                        Fill_BlockBoxWithPoint(x, y, z, .X1Textbox, .Y1Textbox, .Z1Textbox, .X2TextBox, .Y2Textbox, .Z2Textbox, coords)
                    End With
                Case TabFrmInletOutlet.Text
                    With frmInletOutlet
                        ' The inlet plane receives the pick while its panel is expanded; otherwise
                        ' the outlet plane does.
                        If .pnlInlet.blnExpanded Then
                            With .CtlPlaneInlet
                                Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, .cbodir.Text, coords)
                            End With
                        Else
                            With .CtlPlaneOutlet
                                Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, .cbodir.Text, coords)

                            End With
                        End If
                    End With
                Case TabFrmRegionResult.Text
                    With frmRegionResult
                        Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                    End With
                Case TabFrmPlanarResults.Text
                    With frmPlanarResults.CtlPlane1
                        Fill_PlaneBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Y2TextBox, .Z1TextBox, .Z2TextBox, .cbodir.Text, coords)
                    End With
                Case TabFrmVolumetricResults.Text
                    With frmVolumetricResults.Ctl3DRegion1
                        Fill_BlockBoxWithPoint(x, y, z, .X1TextBox, .Y1TextBox, .Z1TextBox, .X2TextBox, .Y2TextBox, .Z2TextBox, coords)
                    End With

                Case TabFrmFan.Text 'Fan form
                    With frmFan
                        ' For the rectangular shape only region mode takes picks, with X1/Y1/Z1 as
                        ' both corners. The other shape also needs region mode and maps the axes
                        ' through cbodir below.
                        If .RectRadioButton.Checked Then
                            If .RegionRadioButton.Checked Then
                                Fill_BlockBoxWithPoint(x, y, z, .X1Textbox, .Y1Textbox, .Z1Textbox, .X1Textbox, .Y1Textbox, .Z1Textbox, coords)
                            End If
                        ElseIf .RegionRadioButton.Checked Then
                            ' These defaults match the layout for indices 2 and 5 and stay in
                            ' force for any index the Select doesn't list, such as -1.
                            Dim xTextbox As TextBox = .Origin1TextBox
                            Dim yTextbox As TextBox = .Origin2TextBox
                            Dim zTextbox As TextBox = .Width1TextBox

                            ' The direction index modulo three picks which axis Width1TextBox
                            ' takes, and the Origin boxes take the other two. For example, index 4
                            ' sends x to Origin1, y to Width1 and z to Origin2.
                            Select Case .cbodir.SelectedIndex
                                Case 0, 3
                                    xTextbox = .Width1TextBox
                                    yTextbox = .Origin1TextBox
                                    zTextbox = .Origin2TextBox
                                Case 1, 4
                                    xTextbox = .Origin1TextBox
                                    yTextbox = .Width1TextBox
                                    zTextbox = .Origin2TextBox
                                Case 2, 5
                                    xTextbox = .Origin1TextBox
                                    yTextbox = .Origin2TextBox
                                    zTextbox = .Width1TextBox
                            End Select
                            Fill_BlockBoxWithPoint(x, y, z, xTextbox, yTextbox, zTextbox, xTextbox, yTextbox, zTextbox, coords)
                        End If
                    End With
                Case TabFrmFlowBars.Text 'FlowBars form
                    Dim cCoordFrame As GlbBlk.CoordFrame
                    With frmFlowBars
                        '' Convert from input coords to solid coords.
                        cCoordFrame = CType(.Coord_CB.SelectedItem, GlbBlk.CoordFrame)
                        ' The flow-bar form converts from its Coord_CB frame before either target
                        ' is filled.
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, cCoordFrame, x, y, z)
                        If GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.SpreadSheet Then

                            ' ToLower lets the view name match whatever its letter case. In
                            ' spreadsheet mode only the two axes of the view are handed to the
                            ' next grid row.
                            Select Case coords.ToLower()
                                Case "xy"
                                    .SetNextDGVRowXY(x, y)
                                Case "xz"
                                    .SetNextDGVRowXZ(x, z)
                                Case "yz"
                                    .SetNextDGVRowYZ(y, z)
                            End Select

                        Else
                            'Otherwise it's just a textbox and we set its values like so
                            Select Case coords.ToLower()

                                ' Outside spreadsheet mode, two clicks build one bar from Point1
                                ' to Point2.
                                Case "xy"

                                    If .CtlFlowBarPoint1.rdbNew.Checked = True Then

                                        ' A new bar starts when Point1 is new with any of its
                                        ' boxes empty, or when Point2 is not new. Both points then
                                        ' get the view's two coordinates, the third axis box is
                                        ' left as it was, the Last fields record the values, and
                                        ' the sub ends.
                                        If .CtlFlowBarPoint1.txtX.Text = "" OrElse .CtlFlowBarPoint1.txtY.Text = "" OrElse .CtlFlowBarPoint1.txtZ.Text = "" OrElse Not .CtlFlowBarPoint2.rdbNew.Checked Then

                                            .CtlFlowBarPoint1.txtX.Text = CStr(x)
                                            .CtlFlowBarPoint1.txtY.Text = CStr(y)
                                            .CtlFlowBarPoint2.txtX.Text = CStr(x)
                                            .CtlFlowBarPoint2.txtY.Text = CStr(y)
                                            .LastX = x
                                            .LastY = y

                                            Exit Sub
                                        End If

                                    End If

                                    ' On the second click Point1 is read back, either from its
                                    ' boxes or from the chosen existing point. When Point1 is new,
                                    ' the test above guarantees its boxes aren't empty.
                                    Dim PointX, PointY, PointZ As Double
                                    If .CtlFlowBarPoint1.rdbNew.Checked Then
                                        PointX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                        PointY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                        PointZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                    Else
                                        ' DirectCast requires the selected item to be an FBPoint.
                                        Dim point As BCFlowBarE.EFlowBarE.FBPoint = DirectCast(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBarE.EFlowBarE.FBPoint)
                                        PointX = point.X
                                        PointY = point.Y
                                        PointZ = point.Z
                                    End If

                                    ' Point2 moves only along the axis with the larger change, so
                                    ' the bar stays parallel to one axis. For example, Point1
                                    ' (0,0,5) and a pick of (3,1) in XY give 3 > 1, so Point2
                                    ' becomes (3,0,5) and LastX = 3. A tie goes to the Y branch.
                                    If Abs(PointX - x) > Abs(PointY - y) Then
                                        .CtlFlowBarPoint2.txtX.Text = CStr(x)
                                        .CtlFlowBarPoint2.txtY.Text = CStr(PointY)
                                        .CtlFlowBarPoint2.txtZ.Text = CStr(PointZ)
                                        .LastX = x
                                    Else
                                        .CtlFlowBarPoint2.txtY.Text = CStr(y)
                                        .CtlFlowBarPoint2.txtX.Text = CStr(PointX)
                                        .CtlFlowBarPoint2.txtZ.Text = CStr(PointZ)
                                        .LastY = y
                                    End If

                                Case "xz"

                                    If .CtlFlowBarPoint1.rdbNew.Checked = True Then

                                        If .CtlFlowBarPoint1.txtX.Text = "" OrElse .CtlFlowBarPoint1.txtY.Text = "" OrElse .CtlFlowBarPoint1.txtZ.Text = "" OrElse Not .CtlFlowBarPoint2.rdbNew.Checked Then

                                            .CtlFlowBarPoint1.txtX.Text = CStr(x)
                                            .CtlFlowBarPoint1.txtZ.Text = CStr(z)
                                            .CtlFlowBarPoint2.txtX.Text = CStr(x)
                                            .CtlFlowBarPoint2.txtZ.Text = CStr(z)
                                            .LastX = x
                                            .LastZ = z

                                            Exit Sub
                                        End If

                                    End If

                                    Dim PointX, PointY, PointZ As Double
                                    If .CtlFlowBarPoint1.rdbNew.Checked Then
                                        PointX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                        PointY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                        PointZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                    Else
                                        Dim point As BCFlowBarE.EFlowBarE.FBPoint = DirectCast(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBarE.EFlowBarE.FBPoint)
                                        PointX = point.X
                                        PointY = point.Y
                                        PointZ = point.Z
                                    End If

                                    ' Same snapping in the XZ view, comparing the x and z changes;
                                    ' a tie moves Point2 along z.
                                    If Abs(PointX - x) > Abs(PointZ - z) Then
                                        .CtlFlowBarPoint2.txtX.Text = CStr(x)
                                        .CtlFlowBarPoint2.txtY.Text = CStr(PointY)
                                        .CtlFlowBarPoint2.txtZ.Text = CStr(PointZ)
                                        .LastX = x
                                    Else
                                        .CtlFlowBarPoint2.txtZ.Text = CStr(z)
                                        .CtlFlowBarPoint2.txtX.Text = CStr(PointX)
                                        .CtlFlowBarPoint2.txtY.Text = CStr(PointY)
                                        .LastZ = z
                                    End If

                                Case "yz"

                                    If .CtlFlowBarPoint1.rdbNew.Checked = True Then

                                        If .CtlFlowBarPoint1.txtX.Text = "" OrElse .CtlFlowBarPoint1.txtY.Text = "" OrElse .CtlFlowBarPoint1.txtZ.Text = "" OrElse Not .CtlFlowBarPoint2.rdbNew.Checked Then

                                            .CtlFlowBarPoint1.txtY.Text = CStr(y)
                                            .CtlFlowBarPoint1.txtZ.Text = CStr(z)
                                            .CtlFlowBarPoint2.txtY.Text = CStr(y)
                                            .CtlFlowBarPoint2.txtZ.Text = CStr(z)
                                            .LastY = y
                                            .LastZ = z

                                            Exit Sub
                                        End If

                                    End If

                                    Dim PointX, PointY, PointZ As Double
                                    If .CtlFlowBarPoint1.rdbNew.Checked Then
                                        PointX = CDbl(.CtlFlowBarPoint1.txtX.Text)
                                        PointY = CDbl(.CtlFlowBarPoint1.txtY.Text)
                                        PointZ = CDbl(.CtlFlowBarPoint1.txtZ.Text)
                                    Else
                                        Dim point As BCFlowBarE.EFlowBarE.FBPoint = DirectCast(.CtlFlowBarPoint1.cboExisting.SelectedItem, BCFlowBarE.EFlowBarE.FBPoint)
                                        PointX = point.X
                                        PointY = point.Y
                                        PointZ = point.Z
                                    End If

                                    ' Same snapping in the YZ view, comparing the y and z changes;
                                    ' a tie moves Point2 along z.
                                    If Abs(PointY - y) > Abs(PointZ - z) Then
                                        .CtlFlowBarPoint2.txtY.Text = CStr(y)
                                        .CtlFlowBarPoint2.txtX.Text = CStr(PointX)
                                        .CtlFlowBarPoint2.txtZ.Text = CStr(PointZ)
                                        .LastY = y
                                    Else
                                        .CtlFlowBarPoint2.txtZ.Text = CStr(z)
                                        .CtlFlowBarPoint2.txtX.Text = CStr(PointX)
                                        .CtlFlowBarPoint2.txtY.Text = CStr(PointY)
                                        .LastZ = z
                                    End If

                            End Select
                        End If
                    End With


                Case Else
                    ' A tab with no branch here only reports the location.
                    PrintLocationToSession(coords, x, y, z)
            End Select 'MDI3D.TabControl.SelectedTab.Text
        Else
            ' With no tab open, the location is reported instead of filling any form.
            PrintLocationToSession(coords, x, y, z)
        End If 'MDI3D.TabControl.TabCount > 0
    End Sub 'Set_BoxesWithPoints()

#End Region


    '*****************************************************************************

End Module
