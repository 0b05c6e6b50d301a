''' <summary>
''' Creates and edits vias from the panel fields: in create mode ApplyButton_Click builds location
''' strings from the text boxes and calls Via.create_via, and in modify mode the list box loads a
''' selected via into the panel and the apply buttons write changes back. Location changes, moves
''' and copies go through recreateVia, which deletes the via and creates it again, or creates new
''' vias from it. ARSelected and User.TextBoxSelected record which field a pick in the model fills.
''' isRefreshing is set while VisibleChanged reloads the list, so selection events fired by that
''' reload do not overwrite the panel. Handlers pass their exceptions to User.PrintErr instead of
''' raising them.
''' </summary>
Public Class formVia
    Inherits ControlTemplate
    ''' <summary>
    ''' True only during formVia_VisibleChanged; NameListBox_SelectedIndexChanged checks it and
    ''' stops after enabling or disabling the panels.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' Set to 1 or 2 by the surface text box clicks and by the radio handlers when a region
    ''' switches to specified coordinates.
    ''' </summary>
    Public ARSelected As Byte = 1 'Which surf or Coordinate textbox is selected
    ''' <summary>
    ''' Renames only on a clash: if NameTextBox holds a key already in EMod.Vias, it becomes "Via_"
    ''' plus the index User.getNextNameIndexDict gives for that prefix; a free name is left as
    ''' typed.
    ''' </summary>
    Public Sub setNameTextBox()
        If EMod.Vias.ContainsKey(NameTextBox.Text) Then
            NameTextBox.Text = "Via_" & User.getNextNameIndexDict("Via_", EMod.Vias)
        End If
    End Sub
    Private Sub EnablePanels()
        CtlCollapse1.Enabled = True
        CtlCollapse2.Enabled = True
        CtlCollapse3.Enabled = True
    End Sub
    Private Sub DisablePanels()
        Me.CtlCollapse1.Enabled = False
        Me.CtlCollapse2.Enabled = False
        Me.CtlCollapse3.Enabled = False
    End Sub
    ''' <summary>
    ''' Checked shows the surface panel; unchecked moves Spec1Panel to Assoc1Panel's top so the
    ''' coordinate panel takes the same spot, and sends picks to surface 2.
    ''' </summary>
    Private Sub AssocRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles AssocRadioButton.CheckedChanged
        Try
            If AssocRadioButton.Checked Then
                Spec1Panel.Visible = False
                Assoc1Panel.Visible = True
            Else
                Spec1Panel.Top = Assoc1Panel.Top
                Assoc1Panel.Visible = False
                Spec1Panel.Visible = True
                ARSelected = 2 'specified region checked = 2 (surface #2 textbox selected)
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of AssocRadioButton_CheckedChanged for region 2; only the unchecked branch changes
    ''' ARSelected.
    ''' </summary>
    Private Sub Assoc2RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles Assoc2RadioButton.CheckedChanged
        Try
            If Assoc2RadioButton.Checked Then
                Spec2Panel.Visible = False
                Assoc2Panel.Visible = True
            Else
                Spec2Panel.Top = Assoc2Panel.Top
                Assoc2Panel.Visible = False
                Spec2Panel.Visible = True
                ARSelected = 1 'spec2RadioButton is checked = surface #1 textbox is selected
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Indices 0, 1 and 2 label the region 2 coordinate X, Y or Z; the same index is passed to
    ''' create_via as the direction and used by CopyButton_Click to pick dX, dY or dZ, so the order
    ''' must stay X, Y, Z.
    ''' </summary>
    Private Sub cbodir_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbodir.SelectedIndexChanged
        Try
            Select Case cbodir.SelectedIndex
                Case 0
                    C2Label.Text = "X"
                Case 1
                    C2Label.Text = "Y"
                Case 2
                    C2Label.Text = "Z"
            End Select
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Surf2TextBox_Click(sender As Object, e As System.EventArgs) Handles Surf2TextBox.Click
        Try
            ARSelected = 2
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Surf1TextBox_Click(sender As Object, e As System.EventArgs) Handles Surf1TextBox.Click
        Try
            ARSelected = 1
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub formVia_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            setNameTextBox()

            ' Setting index 2 fires cbodir_SelectedIndexChanged, so the form opens with direction
            ' Z and the label set to Z.
            cbodir.SelectedIndex = 2
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when shown; Finally clears isRefreshing even if a step throws, so later list
    ''' selections still load vias.
    ''' </summary>
    Private Sub formVia_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                isRefreshing = True
                setNameTextBox()
                ' Switches picking in the 3D view to surfaces so clicks fill the surface text
                ' boxes.
                MDI3D.SurfaceRadioButton.Checked = True 'Sets picking to surface
                User.UpdateMaterialBox(cbomat)
                ' In modify mode the list is reloaded while isRefreshing is True, so the selection
                ' events it causes only enable or disable the panels.
                If ModifyRadioButton.Checked Then
                    RefreshListBox()
                Else
                    EnablePanels()
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        Finally
            isRefreshing = False
        End Try
    End Sub

    'Button Functions
    Private Sub ApplyButton_Click(sender As Object, e As EventArgs) Handles ApplyButton.Click
        Try
            ' Region 1 on a surface sends the point "[0 0 0]"; specified coordinates are joined in
            ' brackets, e.g. X=1, Y=2, Z=0.5 gives "[1 2 0.5]".
            Dim Atype1, Atype2 As ViaAREnum 'aType1/2 = area region 1/2 type
            Dim Spt1 As String = ""
            If AssocRadioButton.Checked Then
                Atype1 = ViaAREnum.Surface
                Spt1 = "[0 0 0]"
            Else
                Atype1 = ViaAREnum.XYZ
                Spt1 = "[" & XTextBox.Text & " " & YTextBox.Text & " " & ZTextBox.Text & "]"
            End If
            If Assoc2RadioButton.Checked Then
                Atype2 = ViaAREnum.Surface
            Else
                Atype2 = ViaAREnum.XYZ
            End If
            ' MatNames goes in the create_via slot where recreateVia passes exception ranges, so a
            ' via made here starts with an empty string there.
            Dim MatNames As String = ""
            MatNames = ""

            'Boundary surfaces selected
            If Assoc2RadioButton.Checked AndAlso Surf1TextBox.Text.Contains(" ") Then
                Dim bndry_surfs() As String
                ' RemoveEmptyEntries drops the empty pieces that double or leading spaces would
                ' give, so no via is made with an empty surface name.
                bndry_surfs = Surf1TextBox.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries) 'Removes blank space entries in the array
                Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All)
                For Each snm In bndry_surfs
                    Dim newVia As New Via
                    ' The suffix is asked for on each pass, e.g. base "Via_1" with surfaces "S1
                    ' S2" gives two vias each named "Via_1_" plus its own index.
                    Dim viaName As String = NameTextBox.Text & "_" & User.getNextNameIndexDict(NameTextBox.Text & "_", EMod.Vias)
                    ' Hidden is passed as the string "False", so new vias are never created hidden
                    ' from this form.
                    newVia.create_via(viaName, CInt(Atype1), CInt(Atype2), cbodir.SelectedIndex, snm, Spt1, Surf2TextBox.Text, Pt2TextBox.Text, IncludeCheckBox.Checked, "False", cbomat.Text, CrossSectionAreaTextBox.Text, IsolatedCheckBox.Checked, ThermResTextBox.Text, ElecResTextBox.Text, MatNames, EMod.CurrentPart.Name, EMod.CurrentPart.AssemblyPtr.Name)
                    Draw_Via(newVia, New Pen(EMod.HighlightColor), Draw2DWindow.All)
                Next
                RefreshGraphics()
                ' In the single-via branch the typed name is now taken, so this moves the box to a
                ' fresh name for the next via.
                setNameTextBox()
            Else
                Dim newVia As New Via
                newVia.create_via(NameTextBox.Text, CInt(Atype1), CInt(Atype2), cbodir.SelectedIndex, Surf1TextBox.Text, Spt1, Surf2TextBox.Text, Pt2TextBox.Text, IncludeCheckBox.Checked, "False", cbomat.Text, CrossSectionAreaTextBox.Text, IsolatedCheckBox.Checked, ThermResTextBox.Text, ElecResTextBox.Text, MatNames, EMod.CurrentPart.Name, EMod.CurrentPart.AssemblyPtr.Name)
                Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All)
                Draw_Via(newVia, New Pen(EMod.HighlightColor), Draw2DWindow.All)
                RefreshGraphics()
                setNameTextBox()
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads from EMod.Vias; with no selection afterwards the panels are disabled so no edit can
    ''' be applied without a via.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxDict(Me.NameListBox, EMod.Vias)
        If NameListBox.SelectedItems.Count = 0 Then
            DisablePanels()
        End If
    End Sub
    ''' <summary>
    ''' Modify mode swaps the name panel for the list and shows the data and location apply buttons;
    ''' create mode restores the name panel and the Apply button.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles ModifyRadioButton.CheckedChanged
        'Resize panels and stuff based on whether modify or apply check box.
        Try
            If ModifyRadioButton.Checked = True Then
                'Modify Check Box is checked
                RefreshListBox() 'Requires changing the ModifyRadioButton in order to call refresh list box
                ' HidePanel sits 3 pixels under the list box, whatever its height.
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 3
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                ApplyDataButton.Visible = True
                ApplyPlaneButton.Visible = True
                ApplyButton.Visible = False
                ' Centres Close, e.g. panel width 300 and button width 80 give Left = 150 - 40 =
                ' 110.
                CloseButton.Left = CInt(pnlBottom.Width / 2.0 - CloseButton.Width / 2.0)
                ApplyPlaneButton.Top = Reg2GroupBox.Top + Reg2GroupBox.Height + 3
                ApplyDataButton.Top = ElecResTextBox.Top + ElecResTextBox.Height + 3
                CtlCollapse3.Visible = True
                CtlCollapse3.Collapse()
            Else
                'Modify Check Box is not checked
                EnablePanels()
                ListPanel.Visible = False
                NamePanel.Visible = True
                setNameTextBox()
                ApplyDataButton.Visible = False
                ApplyPlaneButton.Visible = False
                ' In create mode Close sits 3 pixels right of Apply.
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                CtlCollapse3.Visible = False
            End If
            'Reset any textbox that are selected so they don't get deleted.
            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Panels are enabled or disabled before the isRefreshing check, so a reload still keeps them
    ''' in step with the selection.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then
                DisablePanels()
                Exit Sub
            Else
                EnablePanels()
            End If
            If isRefreshing Then Exit Sub 'If refreshing the list box, don't check anything inside
            ' Only the via returned by SelectedItem is loaded into the panel when several are
            ' selected.
            Dim selVia As Via = CType(NameListBox.SelectedItem, Via)
            NameTextBox.Text = selVia.Name
            'Checks for association of planes
            cbodir.SelectedIndex = selVia.dir
            ' Setting the radio buttons fires their CheckedChanged handlers, which swap the panels
            ' and may change ARSelected.
            If selVia.AppReg1 = ViaAREnum.Surface Then
                'Associated with a surface
                AssocRadioButton.Checked = True
                Surf1TextBox.Text = selVia.Surface1.Name
            Else
                'Specified entry
                Spec1RadioButton.Checked = True
                Dim X As Double = 0.0
                Dim Y As Double = 0.0
                Dim Z As Double = 0.0
                selVia.getXYZ(X, Y, Z)
                ' The Doubles are converted to text implicitly, so the format follows the current
                ' culture.
                XTextBox.Text = X
                YTextBox.Text = Y
                ZTextBox.Text = Z
            End If
            If selVia.AppReg2 = ViaAREnum.Surface Then
                'Associated with a surface
                Assoc2RadioButton.Checked = True

                Surf2TextBox.Text = selVia.Surface2.Name
            Else
                'Spec 2 radio button
                Spec2RadioButton.Checked = True
                Pt2TextBox.Text = selVia.Cpt2
            End If
            CrossSectionAreaTextBox.Text = selVia.Acs
            ThermResTextBox.Text = selVia.ThermRes
            ElecResTextBox.Text = selVia.ElecRes
            cbomat.SelectedItem = selVia.mat
            HideCheckBox.Checked = selVia.Hidden
            IncludeCheckBox.Checked = selVia.Include

            ' Old highlights are cleared first so only the latest selected via is drawn in the
            ' highlight colour.
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All)
            Draw_Via(selVia, New Pen(EMod.HighlightColor), Draw2DWindow.All)
            RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Try
            Dim delete_list As String = ""
            ' Builds a space-separated list in reverse selection order, e.g. A then B gives "B A "
            ' before the end is trimmed.
            For i As Int32 = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim selVia = CType(NameListBox.SelectedItems(i), Via)
                delete_list = delete_list & selVia.Name & " "
            Next
            User.TrimBlankSpaceFromEnd(delete_list)
            ' A new Via object is used only to call delete_vias on the name list; the list and
            ' model are then redrawn.
            Dim deleteVia As New GlbVia.Via
            deleteVia.delete_vias(delete_list)
            RefreshListBox()
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmVia)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' No via word changes a location or copies a via, so both go through the logged words: the
    ''' via is deleted and created again under its name (new location, move), or new vias are
    ''' created from it (copy). Its data, exception ranges and part are carried over; they are read
    ''' before the delete, which clears the part and surfaces.
    ''' </summary>
    Private Sub recreateVia(ByVal v As Via, ByVal name_ As String, ByVal blnDeleteOld As Boolean, ByVal ar1 As ViaAREnum, ByVal ar2 As ViaAREnum, ByVal dir_ As Integer, ByVal surf1 As String, ByVal pt1 As String, ByVal surf2 As String, ByVal pt2 As String)
        ' Each exception range becomes "[Cmin Cmax ThermRes ElecRes]" with no separator between
        ' ranges, e.g. "[0 1 5 2][3 4 6 1]".
        Dim excStr As String = ""
        For Each exc As Via.ViaExc In v.lstExcs
            excStr &= "[" & exc.Cmin & " " & exc.Cmax & " " & exc.ThermRes & " " & exc.ElecRes & "]"
        Next
        Dim prtName As String = v.PartPtr.Name
        Dim asmName As String = v.PartPtr.AssemblyPtr.Name
        If blnDeleteOld Then v.delete_via(v.Name)
        Dim newVia As New Via
        ' Only name and location come from the caller; material, area, resistances, flags and
        ' ranges come from the old via, not the panel.
        newVia.create_via(name_, CInt(ar1), CInt(ar2), dir_, surf1, pt1, surf2, pt2, v.Include, v.Hidden, v.mat.Name, v.Acs, v.Isolated, v.ThermRes, v.ElecRes, excStr, prtName, asmName)
    End Sub
    ''' <summary>
    ''' Gives the selected via the location in the panel, read as ApplyButton_Click reads it.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(sender As Object, e As EventArgs) Handles ApplyPlaneButton.Click
        Try
            Dim Atype1 As ViaAREnum = ViaAREnum.XYZ
            Dim Spt1 As String = "[" & XTextBox.Text & " " & YTextBox.Text & " " & ZTextBox.Text & "]"
            If AssocRadioButton.Checked Then
                Atype1 = ViaAREnum.Surface
                Spt1 = "[0 0 0]"
            End If
            Dim Atype2 As ViaAREnum = ViaAREnum.XYZ
            If Assoc2RadioButton.Checked Then Atype2 = ViaAREnum.Surface

            ' With no selection selVia is Nothing, the Name read throws and the error goes to
            ' User.PrintErr with nothing changed.
            Dim selVia As Via = CType(NameListBox.SelectedItem, Via)
            Dim viaName As String = selVia.Name
            recreateVia(selVia, viaName, True, Atype1, Atype2, cbodir.SelectedIndex, Surf1TextBox.Text, Spt1, Surf2TextBox.Text, Pt2TextBox.Text)
            RefreshListBox()
            ' The via is a new object now, so it is selected again to keep it in the panel.
            NameListBox.SelectedItem = EMod.Vias(viaName)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected vias by dX, dY, dZ (copy i by i times the offsets), or moves them when
    ''' Copy is unchecked. Specified points and the region 2 coordinate are shifted; an end on a
    ''' surface stays on that surface.
    ''' </summary>
    Private Sub CopyButton_Click(sender As Object, e As EventArgs) Handles CopyButton.Click
        Try
            ' An empty or non-numeric offset makes CDbl throw before any via is changed.
            Dim d() As Double = {CDbl(dXTextBox.Text), CDbl(dYTextBox.Text), CDbl(dZTextBox.Text)}
            Dim copies As Integer = 1
            ' A move uses one pass, so each via is deleted and recreated once.
            If CopyCheckBox.Checked Then copies = CInt(CopiesNumericUpDown.Value)
            ' The selection is copied to a list first so the loop keeps the vias selected at the
            ' click while vias are deleted and created.
            For Each v As Via In NameListBox.SelectedItems.Cast(Of Via).ToList()
                Dim x, y, z As Double
                v.getXYZ(x, y, z)
                Dim surf1 As String = ""
                Dim surf2 As String = ""
                If v.AppReg1 = ViaAREnum.Surface Then surf1 = v.Surface1.Name
                If v.AppReg2 = ViaAREnum.Surface Then surf2 = v.Surface2.Name
                For i As Integer = 1 To copies
                    ' Copy i shifts the point by i times the offsets, e.g. (1, 2, 3) with dX=0.5
                    ' and i=2 gives "[2 2 3]".
                    Dim pt1 As String = "[" & x + d(0) * i & " " & y + d(1) * i & " " & z + d(2) * i & "]"
                    ' Only the offset along the via's direction is added, e.g. dir 2, Cpt2 4, dZ 1
                    ' and i=3 give 7.
                    Dim pt2 As String = CStr(v.Cpt2 + d(v.dir) * i)
                    If CopyCheckBox.Checked Then
                        recreateVia(v, v.Name & "_" & User.getNextNameIndexDict(v.Name & "_", EMod.Vias), False, v.AppReg1, v.AppReg2, v.dir, surf1, pt1, surf2, pt2)
                    Else
                        ' Moving keeps the name, since recreateVia deletes the old via before
                        ' creating the new one.
                        recreateVia(v, v.Name, True, v.AppReg1, v.AppReg2, v.dir, surf1, pt1, surf2, pt2)
                    End If
                Next
            Next
            RefreshListBox()
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        Try
            ' Clears only the region 1 coordinates and drops the text box selection so a later
            ' pick fills nothing.
            XTextBox.Clear()
            YTextBox.Clear()
            ZTextBox.Clear()
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub XTextBox_Click(sender As Object, e As EventArgs) Handles XTextBox.Click
        Try
            ' Each coordinate box click sets User.TextBoxSelected so a pick fills that box: X maps
            ' to TopMin, Y to MidMin, Z to BotMin and Pt2 to BotMax.
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub YTextBox_Click(sender As Object, e As EventArgs) Handles YTextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub ZTextBox_Click(sender As Object, e As EventArgs) Handles ZTextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Pt2TextBox_Click(sender As Object, e As EventArgs) Handles Pt2TextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyDataButton_Click(sender As Object, e As EventArgs) Handles ApplyDataButton.Click
        Try
            ' The name list is built as in DeleteButton_Click and all selected vias get the
            ' panel's material, area, isolation and resistances in one call.
            Dim NameList As String = ""
            For i As Int32 = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim selVia = CType(NameListBox.SelectedItems(i), Via)
                NameList = NameList & selVia.Name & " "
            Next
            User.TrimBlankSpaceFromEnd(NameList)
            Dim VIC = New Via
            ' Location is not touched here, and the list is not refreshed afterwards.
            VIC.modify_vias_data(NameList, cbomat.Text, CrossSectionAreaTextBox.Text, IsolatedCheckBox.Checked, ThermResTextBox.Text, ElecResTextBox.Text)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
