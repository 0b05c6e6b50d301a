' Loads whatever is selected in the solids list box into the form's editing panels and highlights
' it in the drawing windows. ListBox_SelectedIndexChanged calls CommitSelectedItemChange on every
' selection change. That method clears the old highlights, rebuilds CurrentGeometry from the
' selection and, for a single solid, fills the basic, complex or imported fields. It then redraws
' the highlights. The shared flag blnIgnoreSelectedIndexChange suppresses that whole refresh, and
' ModMat_Click applies the material named in cbomat1 to every selected solid.
Imports System.Math

Imports XPTable.Events
Imports XPTable.Models

Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbDrawE
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbFormDeclaration

Partial Public Class formGeomMod
  Inherits ElectroFloControlTemplateLibrary.ControlTemplate

  ''' <summary>
  ''' Rewrites the coordinate text boxes of the selected Solid_Basic in one of three layouts. In
  ''' mode 0 the raw corners go to the min/max boxes. Mode 1 shows the corner X1,Y1,Z1 plus extents,
  ''' and mode 2 shows the midpoint plus extents. For example, X1=2 and X2=6 give X=2, width 4 in
  ''' mode 1 and X=4, width 4 in mode 2. Any other dimType writes nothing.
  ''' </summary>
  Public Sub SetXYZValuesBasedOnSolidAndTYpe(ByVal dimType As Byte) 'Dim 0 = MinMax , 1 = Origin/Size, 2 = Center/Size

    ' With no selection the boxes keep their old text; a selected item that is not a Solid_Basic
    ' makes the casts below throw.
    If NameListBox.SelectedItem IsNot Nothing Then

      If dimType = 0 Then
        ' Mode 0 fills only the min/max boxes and leaves the origin/size boxes as they were.
        X1TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X1
        X2TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X2
        Y1TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y1
        Y2TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y2
        Z1TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z1
        Z2TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z2

      ElseIf dimType = 1 Then
        XTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X1
        YTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y1
        ZTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z1
        ' Each extent is the second coordinate minus the first, so it follows the stored corner
        ' order and turns negative if X2 is below X1.
        WidthXTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X2 - CType(NameListBox.SelectedItem, Solid_Basic).X1
        DepthYTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y2 - CType(NameListBox.SelectedItem, Solid_Basic).Y1
        HeightZTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z2 - CType(NameListBox.SelectedItem, Solid_Basic).Z1

      ElseIf dimType = 2 Then
        ' The center is the mean of the two corners, e.g. (2 + 6) / 2 = 4; this division always
        ' yields a Double, so odd sums keep their half.
        XTextBox.Text = (CType(NameListBox.SelectedItem, Solid_Basic).X1 + CType(NameListBox.SelectedItem, Solid_Basic).X2) / 2
        YTextBox.Text = (CType(NameListBox.SelectedItem, Solid_Basic).Y1 + CType(NameListBox.SelectedItem, Solid_Basic).Y2) / 2
        ZTextBox.Text = (CType(NameListBox.SelectedItem, Solid_Basic).Z1 + CType(NameListBox.SelectedItem, Solid_Basic).Z2) / 2
        WidthXTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X2 - CType(NameListBox.SelectedItem, Solid_Basic).X1
        DepthYTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y2 - CType(NameListBox.SelectedItem, Solid_Basic).Y1
        HeightZTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z2 - CType(NameListBox.SelectedItem, Solid_Basic).Z1
      End If

    End If

  End Sub

    ''' <summary>
    ''' Runs on each list selection change and fills the form from the selection. The three
    ''' dimension branches further down repeat SetXYZValuesBasedOnSolidAndTYpe and also set
    ''' ComboBox_Dimension, so a change to one layout must be mirrored in both places.
    ''' </summary>
    Public Sub CommitSelectedItemChange()

        ' Setting blnIgnoreSelectedIndexChange lets code change the list selection without
        ' redrawing or overwriting the fields.
        If Not blnIgnoreSelectedIndexChange Then
            ' Old highlights are cleared before CurrentGeometry is emptied, so solids that were
            ' highlighted before do not stay lit.
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)

            ' CurrentGeometry is rebuilt from scratch on every call and is the set that gets
            ' highlighted at the end.
            CurrentGeometry.Clear()

            If NameListBox.SelectedItems.Count = 0 Then
                pnlMainBasic.Enabled = False
                pnlMainComplex.Enabled = False
            Else
                pnlMainBasic.Enabled = True
                pnlMainComplex.Enabled = True
            End If


            Dim highlightPen As Pen

            ' A count of zero also takes this branch, where the loop adds nothing and the
            ' dimension sections close.
            If Not (NameListBox.SelectedItems.Count = 1) Then 'Reset things when there is more than one selected thing

                ' Every selected item is cast to Solid; a non-Solid entry throws and is handled by
                ' the selection-change handler.
                For Each thisSolid As Solid In NameListBox.SelectedItems
                    CurrentGeometry.Add(thisSolid)
                Next

                ' Per-solid dimensions cannot be edited for a group, so both dimension sections
                ' are disabled and collapsed.
                CtlCollapseDim1.Enabled = False
                CtlCollapseDim1.Collapse()
                CtlCollapseDimComplex.Enabled = False
                CtlCollapseDimComplex.Collapse()

                BlockButton.Enabled = False

                ' In a multi-selection SelectedItem is the item at the list's lowest selected
                ' index, so both overwrite boxes show that first solid's flag.
                If NameListBox.SelectedItems.Count > 0 Then
                    OverWrite_CB.Checked = CType(NameListBox.SelectedItem, Solid).Overwrite
                    Overwrite_CB_IR.Checked = CType(NameListBox.SelectedItem, Solid).Overwrite
                End If

            ElseIf NameListBox.SelectedItems.Count = 1 Then

                CurrentGeometry.Add(NameListBox.SelectedItem)

                Dim SelectedItem As Solid = CType(NameListBox.SelectedItem, Solid)
                ' The three type tests run in order; a Solid of any other type only gets added to
                ' CurrentGeometry and enables BlockButton.
                If TypeOf (NameListBox.SelectedItem) Is GlbGeom.Solid_Basic Then 'If basic shape selected
                    'Make all groups visible and fill in 

                    chkIs2D.Checked = SelectedItem.is2D

                    SolidName1TextBox.Text = SelectedItem.Name
                    cbomat1.Text = SelectedItem.mat.Name
                    cboCoord1.Text = SelectedItem.coord

                    ' The enclosure flag keeps enclosures out of the 2D branch and later selects
                    ' the wall-thickness field.
                    Dim blnIsEnclosure As Boolean = TypeOf SelectedItem Is GlbGeom.Enclosure

                    CtlCollapseDim1.Enabled = True
                    CtlCollapseDim1.Expand()

                    ' A 2D solid that is not an enclosure is cast to Cuboid, so any other 2D type
                    ' throws here.
                    If SelectedItem.is2D = True AndAlso Not blnIsEnclosure Then
                        Dim Shape2D As GlbGeom.Cuboid = CType(SelectedItem, GlbGeom.Cuboid)

                        txt2DThick.Text = Shape2D.thickness2D
                        X1TextBox.Text = Shape2D.X1
                        X2TextBox.Text = Shape2D.X2
                        Y1TextBox.Text = Shape2D.Y1
                        Y2TextBox.Text = Shape2D.Y2
                        Z1TextBox.Text = Shape2D.Z1
                        Z2TextBox.Text = Shape2D.Z2

                        ' The thickness axis picks which coordinate is the plane position
                        ' (txt2DX); the other two axes fill the Y and Z pairs in X, Y, Z order.
                        ' For TwoDY, txt2DX gets Y1, the Y pair gets X1/X2 and the Z pair keeps
                        ' Z1/Z2. The combo indices 0, 1 and 2 stand for X, Y and Z.
                        Select Case CType(SelectedItem, GlbGeom.Cuboid).thicknessDir
                            Case GlbGeom.Direction2DEnum.TwoDX
                                txt2DX.Text = Shape2D.X1
                                txt2DY1.Text = Shape2D.Y1
                                txt2DY2.Text = Shape2D.Y2
                                txt2DZ1.Text = Shape2D.Z1
                                txt2DZ2.Text = Shape2D.Z2
                                cboThickDir.SelectedIndex = 0

                            Case GlbGeom.Direction2DEnum.TwoDY
                                txt2DX.Text = Shape2D.Y1
                                txt2DY1.Text = Shape2D.X1
                                txt2DY2.Text = Shape2D.X2
                                txt2DZ1.Text = Shape2D.Z1
                                txt2DZ2.Text = Shape2D.Z2
                                cboThickDir.SelectedIndex = 1

                            Case GlbGeom.Direction2DEnum.TwoDZ
                                txt2DX.Text = Shape2D.Z1
                                txt2DY1.Text = Shape2D.X1
                                txt2DY2.Text = Shape2D.X2
                                txt2DZ1.Text = Shape2D.Y1
                                txt2DZ2.Text = Shape2D.Y2
                                cboThickDir.SelectedIndex = 2
                        End Select

                    ElseIf CType(NameListBox.SelectedItem, Solid_Basic).dimType = 0 Then
                        ComboBox_Dimension.Text = "Min / Max Dimension"
                        X1TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X1
                        X2TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X2
                        Y1TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y1
                        Y2TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y2
                        Z1TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z1
                        Z2TextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z2
                    ElseIf CType(NameListBox.SelectedItem, Solid_Basic).dimType = 1 Then
                        ComboBox_Dimension.Text = "Origin and Size"
                        XTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X1
                        YTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y1
                        ZTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z1
                        WidthXTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X2 - CType(NameListBox.SelectedItem, Solid_Basic).X1
                        DepthYTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y2 - CType(NameListBox.SelectedItem, Solid_Basic).Y1
                        HeightZTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z2 - CType(NameListBox.SelectedItem, Solid_Basic).Z1
                    ElseIf CType(NameListBox.SelectedItem, Solid_Basic).dimType = 2 Then
                        ComboBox_Dimension.Text = "Center and Size"
                        XTextBox.Text = (CType(NameListBox.SelectedItem, Solid_Basic).X1 + CType(NameListBox.SelectedItem, Solid_Basic).X2) / 2
                        YTextBox.Text = (CType(NameListBox.SelectedItem, Solid_Basic).Y1 + CType(NameListBox.SelectedItem, Solid_Basic).Y2) / 2
                        ZTextBox.Text = (CType(NameListBox.SelectedItem, Solid_Basic).Z1 + CType(NameListBox.SelectedItem, Solid_Basic).Z2) / 2
                        WidthXTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).X2 - CType(NameListBox.SelectedItem, Solid_Basic).X1
                        DepthYTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Y2 - CType(NameListBox.SelectedItem, Solid_Basic).Y1
                        HeightZTextBox.Text = CType(NameListBox.SelectedItem, Solid_Basic).Z2 - CType(NameListBox.SelectedItem, Solid_Basic).Z1

                    End If

                    ' An enclosure also gets its wall thickness, whichever dimension branch ran
                    ' above.
                    If blnIsEnclosure Then

                        EncThickMinTextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Enclosure).EncThick

                    End If

                    ' Basic and imported solids use OverWrite_CB, while complex solids use
                    ' Overwrite_CB_IR.
                    OverWrite_CB.Checked = CType(NameListBox.SelectedItem, Solid_Basic).Overwrite
                ElseIf TypeOf (NameListBox.SelectedItem) Is GlbGeom.Solid_Complex Then 'Otherwise, if complex shape selected

                    ' Complex shapes use a separate set of controls (the suffix 2 and IR fields)
                    ' and their own collapsible section.
                    chkIs2DUserDefined.Checked = SelectedItem.is2D

                    CtlCollapseDimComplex.Enabled = True
                    CtlCollapseDimComplex.Expand()

                    Dim SelectedItem_Complex As GlbGeom.Solid_Complex = CType(NameListBox.SelectedItem, GlbGeom.Solid_Complex)

                    SolidName2TextBox.Text = SelectedItem_Complex.Name
                    cbomat2.Text = SelectedItem_Complex.mat.Name
                    cboCoord2.Text = SelectedItem_Complex.coord

                    ' Only the reference point X1, Y1, Z1 is shown for a complex shape; its size
                    ' comes from the extrusion and cross-section fields.
                    Ir_X.Text = SelectedItem_Complex.X1
                    Ir_Y.Text = SelectedItem_Complex.Y1
                    Ir_Z.Text = SelectedItem_Complex.Z1
                    ToleranceTB.Text = SelectedItem_Complex.Tolerance
                    ' ExtDir is used directly as a combo index, so the combo's item order must
                    ' match the ExtDir values.
                    cboExtrAxis.SelectedIndex = SelectedItem_Complex.ExtDir
                    ExtDistTextBox.Text = SelectedItem_Complex.ExtDist
                    ' The cross type is shown by its enum member name, so the combo items must be
                    ' spelled exactly like the CTEnum names.
                    cboCrossType.Text = [Enum].GetName(GetType(GlbGeom.Solid_Complex.CTEnum), SelectedItem_Complex.CrossType)
                    Overwrite_CB_IR.Checked = SelectedItem_Complex.Overwrite

                    ' A User_Defined cross type requires the item to be a Solid_UserDefined, or
                    ' the cast below throws.
                    If CType(NameListBox.SelectedItem, GlbGeom.Solid_Complex).CrossType = Solid_Complex.CTEnum.User_Defined Then 'Irregular Cross-Section
                        'Show irregular cross-section panel

                        Dim CrossItem As GlbGeom.Solid_UserDefined = CType(NameListBox.SelectedItem, GlbGeom.Solid_UserDefined)

                        ClearCells()

                        ' The grid is sized to the point count. Points are written from row 2 on,
                        ' with X in column 1 and Y in column 2.
                        setNumRows(CrossItem.UserXY.Count)

                        Dim i As Integer = 2

                        For Each element As GlbGeom.Point_XY In CrossItem.UserXY
                            setCell(i, 1, element.X)
                            setCell(i, 2, element.Y)
                            i += 1
                        Next

                        ' Only the user-defined branch swaps panels: the complex panel takes the
                        ' basic panel's left position and the basic panel is hidden.
                        pnlMainComplex.Left = pnlMainBasic.Left
                        pnlMainBasic.Visible = False
                        pnlMainComplex.Visible = True
                        ' The panels below are restacked 3 pixels under the control above them,
                        ' since the visible panel's height changed.
                        ModIrregular.Top = GeomPanel.Top + GeomPanel.Height + 3
                        DelPanel.Top = NameListBox.Top + NameListBox.Height + 3

                        Me.Refresh()
                        TabFrmGeomMod.Refresh()

                    ElseIf CType(NameListBox.SelectedItem, GlbGeom.Solid_Complex).CrossType = Solid_Complex.CTEnum.Cylinder Then 'Cylinder
                        ' Every other cross type is read through Prism. A cylinder shows only L1
                        ' as its radius, circular and oval shapes show L1Scale, L1 and L2, and
                        ' rectangular and triangular shapes also show L2Scale.
                        txtCylinderRadius.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1
                    ElseIf CType(NameListBox.SelectedItem, GlbGeom.Solid_Complex).CrossType = Solid_Complex.CTEnum.Circular Then 'Circular
                        CircL1ScaleTextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1Scale
                        CircL1TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1
                        CircL2TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L2
                    ElseIf CType(NameListBox.SelectedItem, GlbGeom.Solid_Complex).CrossType = Solid_Complex.CTEnum.Ovular Then 'Elliptical
                        OvalL1ScaleTextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1Scale
                        OvalL1TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1
                        OvalL2TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L2
                    ElseIf CType(NameListBox.SelectedItem, GlbGeom.Solid_Complex).CrossType = Solid_Complex.CTEnum.Rectangular Then 'Rectangular
                        RectL1ScaleTextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1Scale
                        RectL1TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1
                        RectL2ScaleTextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L2Scale
                        RectL2TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L2
                    ElseIf CType(NameListBox.SelectedItem, GlbGeom.Solid_Complex).CrossType = Solid_Complex.CTEnum.Triangular Then 'Triangular
                        TriL1ScaleTextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1Scale
                        TriL1TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L1
                        TriL2ScaleTextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L2Scale
                        TriL2TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Prism).L2
                    End If

                ElseIf TypeOf (NameListBox.SelectedItem) Is GlbGeom.Solid_Imported Then
                    ' An imported solid gets only its name, material, coordinate system and
                    ' overwrite flag; its dimension boxes keep their previous text even though the
                    ' section expands.
                    chkIs2D.Checked = SelectedItem.is2D

                    SolidName1TextBox.Text = CType(NameListBox.SelectedItem, GlbGeom.Solid).Name
                    cbomat1.Text = CType(NameListBox.SelectedItem, GlbGeom.Solid).mat.Name
                    cboCoord1.Text = CType(NameListBox.SelectedItem, GlbGeom.Solid).coord

                    CtlCollapseDim1.Enabled = True
                    CtlCollapseDim1.Expand()

                    OverWrite_CB.Checked = CType(NameListBox.SelectedItem, GlbGeom.Solid).Overwrite

                End If

                ' BlockButton is enabled only when exactly one solid is selected.
                BlockButton.Enabled = True

            ElseIf NameListBox.SelectedItems.Count = 0 Then
                BlockButton.Enabled = False

            End If

            ' A new pen is made on each call and disposed after the redraw. Only Solid items whose
            ' Include() returns True are drawn highlighted.
            highlightPen = New Pen(EMod.HighlightColor)
            For Each item As Object In CurrentGeometry
                If (TypeOf (item) Is Solid) AndAlso DirectCast(item, Solid).Include() Then
                    Draw_SolidBlocks(CType(item, Solid), highlightPen, True)
                End If
            Next

            ' The graphics are refreshed before the pen is disposed, so the pen is no longer
            ' needed once it is released.
            RefreshGraphics()
            highlightPen.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Any failure while filling the form reloads the list from EMod.Solids and then reports the
    ''' error, so the list and the model stay in step.
    ''' </summary>
    Private Sub ListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            Call CommitSelectedItemChange()
        Catch ex As Exception
            User.RefreshListboxList(NameListBox, EMod.Solids, 10)
            User.PrintErr(ex, True, "")
        End Try


    End Sub

    ''' <summary>
    ''' Applies one material name to each selected solid and then refreshes the material combos and
    ''' the solids list.
    ''' </summary>
    Private Sub ModMat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ModMat.Click
        Try
            Dim MatName As String

            ' The material is always read from cbomat1, even when the complex panel with cbomat2
            ' is the one showing.
            MatName = cbomat1.Text

            ' With no selection the loop does nothing, but the combos and the list are still
            ' refreshed.
            If NameListBox.SelectedItems.Count = 1 Then
                With CType(NameListBox.SelectedItem, Solid)
                    .modify_solid_material(.Name, MatName)
                End With
            Else
                For Each thisSolid As Solid In NameListBox.SelectedItems
                    thisSolid.modify_solid_material(thisSolid.Name, MatName)
                Next
            End If

            ' Both material combos are reloaded, since a material change can affect either panel.
            User.UpdateMaterialBox(cbomat1)
            User.UpdateMaterialBox(cbomat2)
            RefreshListBox()
            ' Refreshing the list can change its height, so the delete panel is placed 3 pixels
            ' below it again.
            DelPanel.Top = NameListBox.Top + NameListBox.Height + 3

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

End Class
