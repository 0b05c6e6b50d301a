' Lets the user rename, re-frame, resize and delete solids from a single list, and keeps that list
' in step with the solid type chosen in SolidType. ModDim_Click takes the selected solid from
' NameListBox and turns whichever dimension fields are in use into low/high coordinates on each
' axis. It hands these to the solid's own modify methods and then redraws through Draw_Model.
' RefreshListBox filters EMod.Solids by type and selects again the entries that are also in
' CurrentGeometry. It shows the panels that fit that type and raises blnIgnoreSelectedIndexChange
' while several items are added back, always lowering it afterwards.
Imports ElectroFlo.GlbGeom

Partial Public Class formGeomMod
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

    '******************************************************************
    Private Sub ModDim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModDim.Click

        Try
            Dim X As Double
            Dim Y As Double
            Dim Z As Double
            Dim X_High As Double
            Dim Y_High As Double
            Dim Z_High As Double

            ' The selected item is cast as it stands, so with nothing selected the next line
            ' throws and the Catch at the end reports it.
            Dim SolidToModify As Solid = CType(NameListBox.SelectedItem, Solid)

            ' Names are compared without case, so changing only letter case does not rename the
            ' solid. The rename runs before any field is parsed, so it stays applied even if a
            ' later CDbl fails.
            If SolidToModify.Name.ToLower <> SolidName1TextBox.Text.ToLower Then
                SolidToModify.modify_solid_name(SolidToModify.Name, SolidName1TextBox.Text)
            End If

            ' The coordinate frame is compared without case too, and it is changed before the
            ' dimensions are read.
            If SolidToModify.Coord.ToLower <> cboCoord1.Text.ToLower Then
                SolidToModify.modify_solid_coordframe(SolidToModify.Name, cboCoord1.Text, False)
            End If

            If TypeOf SolidToModify Is GlbGeom.Solid_Basic Then
                Dim BasicToModify As Solid_Basic = CType(SolidToModify, GlbGeom.Solid_Basic)
                Dim is2D As Boolean = False
                ' Only a Cuboid can take the 2D fields. For an Enclosure is2D stays False, so the
                ' 3D fields are read even when chkIs2D is checked.
                If SolidType.Text = "Cuboid" Then is2D = True
                ' In the 2D branch check_basic_coords is not called, and the coordinates reach the
                ' solid only through modify_cuboid_coords below.
                If is2D = True And chkIs2D.Checked = True Then
                    Dim thickness2D As Double = CDbl(txt2DThick.Text)
                    ' txt2DX is the position on the thickness axis and gives that axis zero extent
                    ' (low equals high). The two pairs fill the remaining axes in X, Y, Z order.
                    ' For example, index 1 with txt2DX=5, Y1=0, Y2=2, Z1=1, Z2=3 gives X 0..2, Y
                    ' 5..5 and Z 1..3. With no index selected, every coordinate stays 0.
                    Select Case cboThickDir.SelectedIndex
                        Case 0  'X-axis
                            X = CDbl(txt2DX.Text)
                            X_High = X
                            Y = CDbl(txt2DY1.Text)
                            Y_High = CDbl(txt2DY2.Text)
                            Z = CDbl(txt2DZ1.Text)
                            Z_High = CDbl(txt2DZ2.Text)

                        Case 1  'Y-axis
                            X = CDbl(txt2DY1.Text)
                            X_High = CDbl(txt2DY2.Text)
                            Y = CDbl(txt2DX.Text)
                            Y_High = Y
                            Z = CDbl(txt2DZ1.Text)
                            Z_High = CDbl(txt2DZ2.Text)

                        Case 2  'Z-axis
                            X = CDbl(txt2DY1.Text)
                            X_High = CDbl(txt2DY2.Text)
                            Y = CDbl(txt2DZ1.Text)
                            Y_High = CDbl(txt2DZ2.Text)
                            Z = CDbl(txt2DX.Text)
                            Z_High = Z
                    End Select
                Else
                    ' Index 0 reads both corners directly from the six corner boxes.
                    If ComboBox_Dimension.SelectedIndex = 0 Then
                        X = CDbl(X1TextBox.Text)
                        Y = CDbl(Y1TextBox.Text)
                        Z = CDbl(Z1TextBox.Text)
                        X_High = CDbl(X2TextBox.Text)
                        Y_High = CDbl(Y2TextBox.Text)
                        Z_High = CDbl(Z2TextBox.Text)

                    ElseIf ComboBox_Dimension.SelectedIndex = 1 Then
                        ' Index 1 treats X/Y/Z as the low corner and adds the sizes. For example,
                        ' X=2 and width 4 give X 2..6.
                        X = CDbl(XTextBox.Text)
                        Y = CDbl(YTextBox.Text)
                        Z = CDbl(ZTextBox.Text)
                        X_High = CDbl(WidthXTextBox.Text) + CDbl(XTextBox.Text)
                        Y_High = CDbl(DepthYTextBox.Text) + CDbl(YTextBox.Text)
                        Z_High = CDbl(HeightZTextBox.Text) + CDbl(ZTextBox.Text)

                    ElseIf ComboBox_Dimension.SelectedIndex = 2 Then
                        ' Index 2 treats X/Y/Z as the centre and spreads half the size each way.
                        ' For example, X=2 and width 4 give X 0..4.
                        X = CDbl(XTextBox.Text) - CDbl(WidthXTextBox.Text) / 2
                        Y = CDbl(YTextBox.Text) - CDbl(DepthYTextBox.Text) / 2
                        Z = CDbl(ZTextBox.Text) - CDbl(HeightZTextBox.Text) / 2
                        X_High = CDbl(XTextBox.Text) + CDbl(WidthXTextBox.Text) / 2
                        Y_High = CDbl(YTextBox.Text) + CDbl(DepthYTextBox.Text) / 2
                        Z_High = CDbl(ZTextBox.Text) + CDbl(HeightZTextBox.Text) / 2
                    End If


                    'Then, call the main UI function. The check_basic_coords function on the solid.Basic class compares the parameters with current inputs
                    'to determine make changes to the solids.basic object. This includes rearranging Basic within the Basic(:,:,:) array and changing the 
                    'block dimensions. While the original object is retained, all of the basic object values can differ from the original object
                    'By contrast, a the check_solid_thickness function on a solid.Thick object can only change the outer thickness. It cannot change the 
                    'internal dimensions of the space.

                    BasicToModify.check_basic_coords(X, X_High, Y, Y_High, Z, Z_High)
                End If

                ' This type check runs after either branch above, so 2D and 3D cuboids both arrive
                ' here with X..Z_High already filled in.
                If SolidType.Text = "Cuboid" Then
                    Dim NewCuboid As Cuboid = CType(BasicToModify, Cuboid)
                    Dim dir As Direction2DEnum = Direction2DEnum.ThreeD
                    If chkIs2D.Checked = True Then
                        ' The enum value is the thickness-direction index plus one. When the box
                        ' is unchecked, ThreeD is kept.
                        dir = CType(cboThickDir.SelectedIndex + 1, Direction2DEnum)
                    End If
                    ' Because the first test is Not Count > 1, a cuboid with at most one component
                    ' is always modified again. A multi-component cuboid is modified only when a
                    ' coordinate, the 2D flag or, in 2D, the thickness differs from what it holds
                    ' now.
                    If Not BasicToModify.Components.Count > 1 _
                                    OrElse Not BasicToModify.X1 = X _
                                    OrElse Not BasicToModify.X2 = X_High _
                                    OrElse Not BasicToModify.Y1 = Y _
                                    OrElse Not BasicToModify.Y2 = Y_High _
                                    OrElse Not BasicToModify.Z1 = Z _
                                    OrElse Not BasicToModify.Z2 = Z_High _
                                    OrElse Not NewCuboid.is2D = chkIs2D.Checked _
                                    OrElse (chkIs2D.Checked AndAlso Not CDbl(txt2DThick.Text) = NewCuboid.thickness2D) Then

                        ' Only a cuboid with more than one component asks for confirmation,
                        ' because all of its blocks are moved and scaled with it.
                        If BasicToModify.Components.Count <= 1 Then 'not complex, so no warning necessary
                            ' The direction is passed as a string made from the enum, and the
                            ' thickness is passed as raw text rather than as a parsed number.
                            CType(NameListBox.SelectedItem, Cuboid).modify_cuboid_coords(CType(NameListBox.SelectedItem, Solid).Name, X, X_High, Y, Y_High, Z, Z_High, CStr(dir), txt2DThick.Text)
                        Else    'Complex, user warning
                            If User.PrintWarn("Are you sure you want to modify the coordinates? This will move and scale all blocks within the solid accordingly", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                CType(NameListBox.SelectedItem, Cuboid).modify_cuboid_coords(CType(NameListBox.SelectedItem, Solid).Name, X, X_High, Y, Y_High, Z, Z_High, CStr(dir), txt2DThick.Text)

                            End If
                        End If
                    End If

                ElseIf SolidType.Text = "Enclosure" Then
                    ' Checks if coordinates in the fields differ from the original solid for enclosures
                    If Not BasicToModify.X1 = X _
                                OrElse Not BasicToModify.X2 = X_High _
                                OrElse Not BasicToModify.Y1 = Y _
                                OrElse Not BasicToModify.Y2 = Y_High _
                                OrElse Not BasicToModify.Z1 = Z _
                                OrElse Not BasicToModify.Z2 = Z_High _
                                OrElse Not CType(SolidToModify, Enclosure).EncThick = CSng(EncThickMinTextBox.Text) _
                                OrElse Not chkIs2D.Checked = BasicToModify.is2D Then

                        ' This runs only when a coordinate, the thickness or the 2D flag differs.
                        ' The thickness was compared as a Single parsed from EncThickMinTextBox
                        ' but is passed on as text.
                        CType(NameListBox.SelectedItem, Enclosure).modify_enclosure_coords(CType(NameListBox.SelectedItem, Solid).Name, X, X_High, Y, Y_High, Z, Z_High, EncThickMinTextBox.Text, chkIs2D.Checked)

                    End If
                End If


                ' The model is redrawn after every Basic modification, including those where no
                ' modify call was made.
                Call Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)

                User.resetTextBoxSelection() 'sets the selection length to zero

            End If

        Catch ex As Exception
            ' Any parse or modify failure lands here. Changes made before the failure, such as a
            ' rename, are not undone.
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    '********************************************************************************
    Private Sub DelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelButton.Click
        Try

            Dim str As String = ""

            ' The names of all selected solids are joined with spaces into a single argument for
            ' delete_solids.
            For Each SldToDel As Solid In NameListBox.SelectedItems
                str &= SldToDel.Name & " "
            Next

            ' Only the trailing separator is removed. With no selection the string is empty.
            str = str.TrimEnd(" "c)

            ' A new Solid is created only to call delete_solids, which receives the names rather
            ' than this instance.
            Dim sol As New Solid
            sol.delete_solids(str)

            ' The list is rebuilt so that deleted solids disappear and the selection is taken
            ' again from CurrentGeometry.
            Call RefreshListBox()

            ' DelPanel is kept just below the list, whose height can change on refresh.
            DelPanel.Top = NameListBox.Top + NameListBox.Height + 3

            Call Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    '*******************************************************************
    Private Sub CloseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton2.Click
        Try
            ' Closing removes the form's tab, and Button3 below does the same.
            RemoveTab(TabFrmGeomMod)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' This does the same as CloseButton2.
            RemoveTab(TabFrmGeomMod)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SolidType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolidType.SelectedIndexChanged

        Try

            ' Changing the type rebuilds the list and switches panels through RefreshListBox.
            Call RefreshListBox()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Each branch fills two lists: every solid of the chosen type, and those that are also in
    ''' CurrentGeometry, which are selected again. A type text that matches no branch leaves the
    ''' list empty and the panels as they were.
    ''' </summary>
    Private Sub RefreshListBox()

        ' With no model loaded, the list and panels are left untouched.
        If EMod Is Nothing Then Exit Sub

        Dim SolidList As New List(Of Solid)
        Dim SolidsSelected As New List(Of Solid)

        ' The list is cleared before being refilled, so previous items never carry over.
        NameListBox.Items.Clear()

        If SolidType.Text = "Cuboid" Then
            For Each slid As Solid In EMod.Solids
                If TypeOf slid Is Cuboid Then
                    SolidList.Add(slid)
                End If
            Next

            ' CurrentGeometry is iterated as Object and filtered by type, so it can hold entries
            ' of other kinds.
            For Each sld As Object In CurrentGeometry
                If TypeOf sld Is Cuboid Then
                    SolidsSelected.Add(CType(sld, Solid))
                End If
            Next

            EncPanel.Visible = False
            DimPanel.Visible = True
            pnlMainBasic.Visible = True
            pnlMainComplex.Visible = False
        ElseIf SolidType.Text = "Enclosure" Then
            For Each slid As Solid In EMod.Solids
                If TypeOf slid Is Enclosure Then
                    SolidList.Add(slid)
                End If
            Next

            For Each sld As Object In CurrentGeometry
                If TypeOf sld Is Enclosure Then
                    SolidsSelected.Add(CType(sld, Solid))
                End If
            Next

            EncPanel.Visible = True
            DimPanel.Visible = True
            pnlMainBasic.Visible = True
            pnlMainComplex.Visible = False

        ElseIf SolidType.Text = "Complex" Then
            For Each slid As Solid In EMod.Solids
                If TypeOf slid Is Solid_Complex Then
                    SolidList.Add(CType(slid, Solid_Complex))
                End If
            Next

            For Each sld As Object In CurrentGeometry
                If TypeOf sld Is Solid_Complex Then
                    SolidsSelected.Add(CType(sld, Solid))
                End If
            Next

            ' The complex panel is hidden and the UI is allowed to process pending messages before
            ' the panel is moved onto the basic panel's position and shown in its place.
            pnlMainComplex.Visible = False
            User.DoEvents()

            pnlMainComplex.Left = pnlMainBasic.Left
            pnlMainBasic.Visible = False
            pnlMainComplex.Visible = True
            ' ModIrregular is kept just below GeomPanel.
            ModIrregular.Top = GeomPanel.Top + GeomPanel.Height + 3

        ElseIf SolidType.Text = "Imported" Then
            For Each slid As Solid In EMod.Solids
                If TypeOf slid Is Solid_Imported Then
                    SolidList.Add(CType(slid, Solid_Imported))
                End If
            Next

            For Each sld As Object In CurrentGeometry
                If TypeOf sld Is Solid_Imported Then
                    SolidsSelected.Add(CType(sld, Solid))
                End If
            Next


            ' Imported solids hide DimPanel and EncPanel, leaving no dimension fields to edit.
            EncPanel.Visible = False
            pnlMainBasic.Visible = True
            pnlMainComplex.Visible = False
            DimPanel.Visible = False

        End If

        ' The filtered solids are loaded into NameListBox here, before the earlier selection is
        ' restored.
        Call User.RefreshListboxList(NameListBox, SolidList, 10)

        ' The flag is raised only when more than one solid is to be reselected.
        If SolidsSelected.Count > 1 Then
            blnIgnoreSelectedIndexChange = True
        End If

        Try
            For Each sld As Solid In SolidsSelected
                NameListBox.SelectedItems.Add(sld)
            Next
        Catch ex As Exception
            ' Errors are thrown again to the caller, but the Finally still lowers the flag, so it
            ' never stays raised.
            Throw ex
        Finally
            blnIgnoreSelectedIndexChange = False
        End Try

        ' With no matching selection, both edit panels are disabled so no modify runs on an empty
        ' selection.
        If SolidsSelected.Count = 0 Then
            pnlMainBasic.Enabled = False
            pnlMainComplex.Enabled = False
        Else
            pnlMainBasic.Enabled = True
            pnlMainComplex.Enabled = True
        End If

        DelPanel.Top = NameListBox.Top + NameListBox.Height + 3
    End Sub

    '*******************************************************************
    Private Sub BlockButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlockButton.Click

        Try

            ' The Blocks tab is opened first so that frmBlock's list exists before the selection
            ' is copied into it.
            AddTab(TabFrmBlock, frmBlock, "Blocks", FormEnum.Block)

            ' Any failure to preselect the solid in the Blocks form is ignored, and the tab still
            ' opens.
            Try
                frmBlock.SolidListBox.SelectedItem = NameListBox.SelectedItem
            Catch ex As Exception

            End Try

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    '**********************************************************************************************
    Private Sub ComBox_Cross_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCrossType.SelectedIndexChanged

        Try

            ' Each index shows exactly one group box and hides the rest. The shown box is moved to
            ' RectGroupBox's left so all of them occupy the same spot, while index 2 leaves
            ' RectGroupBox where it is.
            If cboCrossType.SelectedIndex = 0 Then
                UserDGroupBox.Left = RectGroupBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = True
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False

            ElseIf cboCrossType.SelectedIndex = 1 Then
                CylinderGroupBox.Left = RectGroupBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = True

            ElseIf cboCrossType.SelectedIndex = 2 Then
                CircGroupBox.Visible = False
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                CylinderGroupBox.Visible = False
                RectGroupBox.Left = RectGroupBox.Left
                RectGroupBox.Visible = True

            ElseIf cboCrossType.SelectedIndex = 3 Then
                CircGroupBox.Left = RectGroupBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = True
                CylinderGroupBox.Visible = False

            ElseIf cboCrossType.SelectedIndex = 4 Then
                OvalGroupBox.Left = RectGroupBox.Left
                OvalGroupBox.Visible = True
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False

            ElseIf cboCrossType.SelectedIndex = 5 Then
                TriGroupBox.Left = RectGroupBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = True
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False

            End If

            ' Whichever group box is shown, ModIrregular is placed again just below GeomPanel.
            ModIrregular.Top = GeomPanel.Top + GeomPanel.Height + 3

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Or is used rather than OrElse, so all three comparisons are evaluated. ExtDir and CrossType
    ''' are compared with the combo indexes, and a non-numeric distance makes CDbl throw to the
    ''' caller.
    ''' </summary>
    Private Function ExtrusionChanged(ByVal sol As Solid_Complex) As Boolean
        'this function checks to see if the extrusion parameters have changed for a complex solid
        If Not sol.ExtDir = cboExtrAxis.SelectedIndex _
                Or Not sol.ExtDist = CDbl(ExtDistTextBox.Text) _
                Or Not sol.CrossType = cboCrossType.SelectedIndex Then

            Return True
        Else

            Return False

        End If
    End Function

End Class
