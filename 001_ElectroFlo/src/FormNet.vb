' Drives the form for creating and editing links between two connection regions in the shared
' model EMod, with both regions and the resistance data coming from the form's controls. In create
' mode, ApplyButton builds one new link from every control. In modify mode, selecting a link in
' NameListBox loads its settings back into the same controls, and the separate apply buttons write
' back only one aspect (region 1, region 2, connection type, include flag or coordinate frame) to
' every selected link. The bulk calls receive the selected names joined by spaces. The
' isRefreshing flag stops change events from cascading while the form fills controls from the
' model. Most handlers report failures through User.PrintErr instead of letting them escape.
Imports System.IO
Imports System.Collections.Generic

Public Class formNet

    ''' <summary>
    ''' Set to 1 or 2 when the user clicks the region 1 or region 2 surface/block text box. It is
    ''' public, so code outside this form can read it.
    ''' </summary>
    Public ARSelected As Byte = 1
    ''' <summary>
    ''' True only while VisibleChanged refreshes the lists and while the selection handler sets
    ''' IncludeCheckBox. NameListBox_SelectedIndexChanged and IncludeCheckBox_CheckedChanged check
    ''' it, so filling controls does not load a link or write an include change back to the model.
    ''' </summary>
    Private isRefreshing As Boolean = False

    'Create Link form load
	'-------------------------------------------------------------------------------------------
    Private Sub formNet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
          ' getRegOption and getCboIndex return the index unchanged, so combo index 2 here is the
          ' same number as the LnkAR1Enum value stored for region 1. Changing the index raises
          ' cboAppReg1_SelectedIndexChanged, which shows the matching region panels.
          cboAppReg1.SelectedIndex = 2
          cboAppReg2.SelectedIndex = 1
            ' The resistance panel starts hidden and the material panel is left as designed, which
            ' matches the geometric connection type. rdbUserDefined_CheckedChanged swaps the two
            ' panels later.
            Me.pnlResParams.Visible = False
            Resize_Form()

            ' All four resistance panels start hidden, whatever the check boxes show. The thermal
            ' and electrical handlers reveal them once the user toggles those boxes.
            Me.pnlVariableThermRes.Visible = False
            Me.pnlVariableElecRes.Visible = False
            Me.pnlElecResDataSW.Visible = False
            Me.pnlConstElecRes.Visible = False

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Create/Modify radio button
    '-------------------------------------------------------------------------------------------
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged, CreateRadioButton.CheckedChanged
        Try
            ' Both radio buttons share this handler. Switching modes raises it once for the button
            ' being cleared and once for the one being set, and the cleared one exits here, so the
            ' work below runs once per switch.
            If DirectCast(sender, RadioButton).Checked = False Then Exit Sub
            ' EMod is the loaded model. The handler can fire before EMod exists, and the list
            ' refresh and name generation both need it.
            If EMod Is Nothing Then Exit Sub

            If ModifyRadioButton.Checked Then
                ' Entering modify mode rebuilds the list from EMod.Links. The include box is
                ' hidden until a link is selected, because its state only means something for a
                ' chosen link.
                RefreshListBox()
                If NameListBox.SelectedItems.Count = 0 Then IncludeCheckBox.Visible = False
                pnlCoordApply.Visible = True
            Else
                IncludeCheckBox.Visible = True
                pnlCoordApply.Visible = False
            End If
            If CreateRadioButton.Checked Then
                ' Suggests a unique default name, made of "Link_" followed by the index that
                ' User.getNextNameIndexDict computes from the existing keys in EMod.Links.
                NameTextBox.Text = "Link_" & User.getNextNameIndexDict("Link_", EMod.Links)
            End If
            Resize_Form()
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Thermal checkbox
    '-------------------------------------------------------------------------------------------
    Private Sub ThermalCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThermalCheckBox.CheckedChanged
        Try
            Dim blnThermal As Boolean = ThermalCheckBox.Checked
            ' Only the panel for the chosen resistance kind (constant or variable) follows the
            ' check box. The other one stays as ThermResRadioButton_CheckedChanged left it.
            If ConstThermResRadioButton.Checked Then
                Me.pnlConstThermRes.Visible = blnThermal
            Else
                Me.pnlVariableThermRes.Visible = blnThermal

            End If
            Me.pnlThermResDataSW.Visible = blnThermal
            ' At least one of Thermal and Electrical must stay checked. Clearing the last one
            ' re-checks the other box, which raises that box's own handler and shows its panels.
            ' In that nested call the condition is false, so the two handlers do not bounce back
            ' and forth.
            If ThermalCheckBox.Checked = False And ElectricalCheckBox.Checked = False Then
                ElectricalCheckBox.Checked = True
                Exit Sub
            End If

            If EMod Is Nothing Then Exit Sub

            Resize_Form()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Electrical checkbox
    '-------------------------------------------------------------------------------------------
    Private Sub ElectricalCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    ElectricalCheckBox.CheckedChanged
        Try
            Dim chk As Boolean = Me.ElectricalCheckBox.Checked
            ' The I2R heat panel is only offered when the link is electrical.
            Me.pnlCalcHeatI2R.Visible = chk

            ' When Electrical is cleared, both electrical resistance panels are hidden. When it is
            ' set, only the panel matching the constant/variable radio choice ends up visible.
            If Not chk Then
                Me.pnlConstElecRes.Visible = chk
                Me.pnlVariableElecRes.Visible = chk
            Else
                If ConstElecResRadioButton.Checked Then
                    Me.pnlConstElecRes.Visible = chk
                    Me.pnlVariableElecRes.Visible = True
                    Me.pnlVariableElecRes.Visible = False
                Else
                    Me.pnlVariableElecRes.Visible = chk
                    Me.pnlConstElecRes.Visible = True
                    Me.pnlConstElecRes.Visible = False
                End If
            End If
            Me.pnlElecResDataSW.Visible = chk
            ' This is the mirror of the thermal rule. If both boxes would be cleared, Thermal is
            ' forced back on, so a link always carries at least one kind of conduction.
            If ThermalCheckBox.Checked = False And ElectricalCheckBox.Checked = False Then
                ThermalCheckBox.Checked = True
                Exit Sub
            End If

            If EMod Is Nothing Then Exit Sub
            Resize_Form()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Resize the form for the create or modify mode
    '-----------------------------------------------------
    Sub Resize_Form()
        ' In create mode the name entry is shown, and the panels that apply only to existing links
        ' are hidden (copy/move, the per-region and connection-type apply buttons). The collapse
        ' bar is then moved up under the name panel so no gap is left.
        If CreateRadioButton.Checked Then
            NamePanel.Visible = True
            ListPanel.Visible = False
            pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height
            pnlCopyMove.Visible = False
            pnlAR1Apply.Visible = False
            pnlAR2Apply.Visible = False
            pnlConnTypeApply.Visible = False
            ApplyButton.Visible = True
        Else
            NamePanel.Visible = False
            ' In modify mode the list panel takes the name panel's horizontal slot, and the
            ' collapse bar is placed under the list. Only the per-aspect apply buttons are used to
            ' write changes, so ApplyButton is hidden.
            ListPanel.Left = NamePanel.Left
            ListPanel.Visible = True
            pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height
            pnlCopyMove.Visible = True
            pnlAR1Apply.Visible = True
            pnlAR2Apply.Visible = True
            pnlConnTypeApply.Visible = True
            ApplyButton.Visible = False
        End If
    End Sub

  
    'ThermResRadioButton_CheckedChanged
    '-------------------------------------------------------------------------------------------
    Private Sub ThermResRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VariableThermResRadioButton.CheckedChanged, ConstThermResRadioButton.CheckedChanged
        Try

            ' Shared by the constant and variable thermal radio buttons, and only the newly
            ' checked one continues, as in the mode handler.
            If DirectCast(sender, RadioButton).Checked = False Then Exit Sub
            If ConstThermResRadioButton.Checked Then
                Me.pnlVariableThermRes.Visible = False
                Me.pnlConstThermRes.Visible = True
            ElseIf VariableThermResRadioButton.Checked Then
                ' The variable-resistance table/function control is moved to the constant panel's
                ' left edge, so both options occupy the same place on the form.
                CtrlTabFunsThermRes.Left = pnlConstThermRes.Left
                Me.pnlConstThermRes.Visible = False
                Me.pnlVariableThermRes.Visible = True
            End If

            If EMod Is Nothing Then Exit Sub

            Resize_Form()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'ElecResRadioButton_CheckedChanged
    '-------------------------------------------------------------------------------------------
    Private Sub ElecResRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VariableElecResRadioButton.CheckedChanged, ConstElecResRadioButton.CheckedChanged
        Try
            If DirectCast(sender, RadioButton).Checked = False Then Exit Sub

            ' The radio choice is still recorded while Electrical is cleared.
            ' ElectricalCheckBox_CheckedChanged reads it to pick a panel when the box is checked
            ' again.
            If ElectricalCheckBox.Checked Then 'the radio button selections only happen if the electrical is checked
                If ConstElecResRadioButton.Checked Then
                    Me.pnlVariableElecRes.Visible = False
                    Me.pnlConstElecRes.Visible = True
                ElseIf VariableElecResRadioButton.Checked Then
                    Me.pnlElecResDataSW.Visible = False
                    Me.pnlConstElecRes.Visible = False

                    Me.pnlVariableElecRes.Visible = True
                    Me.pnlElecResDataSW.Visible = True
                End If
            End If
            If EMod Is Nothing Then Exit Sub

            Resize_Form()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Close panel
    '-------------------------------------------------------------------------------------------
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Closing removes this form's tab, TabFrmNet, through the tab host instead of closing
            ' the form itself.
            RemoveTab(TabFrmNet)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Form Visible changed
    '-------------------------------------------------------------------------------------------
    Private Sub formNet_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Try
            If frmNet.Visible Then
                ' The refresh below repopulates combo boxes and the list, and that raises their
                ' change events. Holding the flag makes the selection handler skip loading a link.
                ' The Finally block clears the flag even if a refresh step throws.
                isRefreshing = True 'to prevent other change events to cascade
                ' Every lookup list on the form (coordinate frames, links, tables/functions,
                ' nodes, materials) is rebuilt each time the form becomes visible, so objects
                ' created in other tabs appear.
                User.UpdateCoordFrameBox(Me.cboCrdFrm)
                If ModifyRadioButton.Checked Then RefreshListBox()
                ' After the list is rebuilt in modify mode, the include box is hidden if nothing
                ' is selected, matching RefreshListBox.
                If ModifyRadioButton.Checked Then If NameListBox.SelectedItems.Count = 0 Then IncludeCheckBox.Visible = False
                User.UpdateCtlTabsFunsOnForm(CtrlTabFunsElecRes)
                User.UpdateCtlTabsFunsOnForm(CtrlTabFunsThermRes)
                User.UpdateNodesCbo(Node1ComboBox)
                User.UpdateNodesCbo(Node2ComboBox)
                User.UpdateMaterialBox(cbomat)
            End If

            ' If the name in the text box has been taken since it was suggested, for example by a
            ' link created elsewhere, a fresh "Link_" name is generated so that a create does not
            ' collide with an existing key.
            If EMod.Links.ContainsKey(NameTextBox.Text) Then
                NameTextBox.Text = "Link_" & User.getNextNameIndexDict("Link_", EMod.Links)
            End If
            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex)
        Finally
            isRefreshing = False
        End Try
    End Sub

    'Hide all links checkbox
    '-------------------------------------------------------------------------------------------
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try

            ' A fresh Link serves only as the receiver for the model-wide hide call, with the
            ' check box state as the hidden flag. The model is then redrawn as a non-geometric
            ' change.
            Dim A_Link As New Link()
            A_Link.modify_links_all_hidden(HideAllCheckBox.Checked)
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Change the unit of the "th coef" based on in 2D or 3D
    '-------------------------------------------------------------------------------------------
    Sub ChangeThermCoefLabel(bln2D As Boolean)
    ' The unit shown beside the thermal coefficient follows region 1's type. Surface and Block
    ' regions use EMod's convection unit, and every other region type uses the conductance unit.
    ' The label's unitType is set together with its text.
    If bln2D Then
      UnitLabelThermCoef.unitType = EnumUnitE.Convection
      UnitLabelThermCoef.Text = EMod.ConvectionUnit.name
    Else
      UnitLabelThermCoef.unitType = EnumUnitE.Conductance
      UnitLabelThermCoef.Text = EMod.ConductanceUnit.name
    End If
  End Sub

  'apply Create or Modify
  '------------------------------------------------------------------------------------------------
  Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
    Try
      'Define variables to send to the modifys :
      '--------------------------------------------------------------
      Dim AR1Type As Byte = 2
      Dim AR2Type As Byte = 2
      Dim varThermRes As String = ""
      Dim varElecRes As String = ""
      Dim ConnTypeSW As Byte = 0
      Dim Surf1Str As String = ""
      Dim Surf2Str As String = ""
      Dim AreaOpt As String = "0"
      Dim LenOpt As String = "0"
      Dim MatOpt As String = ""
      Dim Block1Str As String = ""
      Dim Block2Str As String = ""

      '' throw cond:
      If ModifyRadioButton.Checked Then
        If NameListBox.SelectedItem Is Nothing Then
          Throw New Exception("No Links Selected")
        End If
      End If
      Dim AR1 As LnkAR1Enum
      ' The combo index is the enum value. For surface and block regions, the multi-line box is
      ' flattened into one space-separated string with blank lines dropped. For example, lines
      ' "S1", "" and "S2" give "S1 S2".
      AR1 = CType(getRegOption(cboAppReg1.SelectedIndex, False), LnkAR1Enum)
      AR1Type = AR1
      Select Case AR1
        Case LnkAR1Enum.SurfaceCenters, LnkAR1Enum.Surface
          Dim x As Integer
          For x = 0 To Surface1TextBox.Lines.Length - 1
            If Surface1TextBox.Lines(x) <> "" Then Surf1Str = Surf1Str + Surface1TextBox.Lines(x) & " "
          Next
          ' TrimEnd removes the single trailing space that the loop leaves after the last name.
          Surf1Str = Surf1Str.TrimEnd(" ")
        Case LnkAR1Enum.Block, LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces 'this does not handle support for the block surface center in elec flo 
          Dim i As Integer
          For i = 0 To txtBlock1.Lines.Length - 1
            If txtBlock1.Lines(i) <> "" Then Block1Str = Block1Str + txtBlock1.Lines(i) & " "
          Next
          Block1Str = Block1Str.TrimEnd(" ")
      End Select

      Dim AR2 As LnkAR2Enum
      AR2 = CType(getRegOption(cboAppReg2.SelectedIndex, True), LnkAR2Enum)
      AR2Type = AR2
      ' Unlike region 1, region 2's surface or block text is passed as typed, without joining
      ' lines.
      Select Case AR2
        Case LnkAR2Enum.Surface
          Surf2Str = Surface2TextBox.Text
        Case LnkAR2Enum.Block
          Block2Str = txtBlock2.Text
      End Select

      'Define the Geometric or User-defined variables
      '---------------------------------------------------------------------
      If rdbGeometric.Checked Then
        ConnTypeSW = 0
        LenOpt = txtLength.Text
        AreaOpt = txtArea.Text
        MatOpt = cbomat.Text
      Else
        ConnTypeSW = 1
        If ThermalCheckBox.Checked Then
          If VariableThermResRadioButton.Checked Then
            ' For variable resistance, the names of the tables/functions in the control are
            ' wrapped in brackets, giving "[" + names + "]". The list string stays empty for
            ' constant resistance or when that conduction kind is off.
            varThermRes = "[" & User.getNamesFromListBox(CtrlTabFunsThermRes.TabFunListBox) & "]"
          End If
        End If
        If ElectricalCheckBox.Checked Then
          If VariableElecResRadioButton.Checked Then
            varElecRes = "[" & User.getNamesFromListBox(CtrlTabFunsElecRes.TabFunListBox) & "]"
          End If
        End If

      End If
      'Select the modify or create
      '---------------------------------------------------------------------
      If CreateRadioButton.Checked Then
        Dim A_Link As New Link()
        ' Create passes every field whatever the region type, so inputs for unused regions go
        ' along too. The include box is passed negated, and the new link is placed in EMod's
        ' current part and its assembly.
        Call A_Link.create_link(NameTextBox.Text, ThermalCheckBox.Checked, ElectricalCheckBox.Checked,
                                AR1Type, Node1ComboBox.Text, Surf1Str, X1TextBox.Text, Y1TextBox.Text,
                                Z1TextBox.Text, AR2Type, Node2ComboBox.Text, Surf2Str, X2TextBox.Text,
                                Y2TextBox.Text, Z2TextBox.Text, "False", "0", "", "False", "0", "",
                                ConnTypeSW, LenOpt, AreaOpt, MatOpt, VariableThermResRadioButton.Checked,
                                txtThermCoef.Text, varThermRes, VariableElecResRadioButton.Checked, ElecResTextBox.Text,
                                varElecRes, cboCrdFrm.Text, "False", Not IncludeCheckBox.Checked, EMod.CurrentPart.AssemblyPtr.Name,
                                EMod.CurrentPart.Name, Block1Str, Block2Str, chkCalcHeatI2R.Checked, txtSide1.Text, txtSide2.Text)
      ElseIf ModifyRadioButton.Checked Then
        ' Only the first selected link is modified, and it keeps its existing name and its current
        ' Hidden state. To change several links, use the per-aspect apply buttons.
        Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)
        a_link.modify_link(a_link.Name, ThermalCheckBox.Checked, ElectricalCheckBox.Checked,
                           AR1Type, Node1ComboBox.Text, Surf1Str, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text,
                           AR2Type, Node2ComboBox.Text, Surf2Str, X2TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, "False", "0", "", "False", "0", "",
                           ConnTypeSW, LenOpt, AreaOpt, MatOpt, VariableThermResRadioButton.Checked, txtThermCoef.Text, varThermRes,
                           VariableElecResRadioButton.Checked, ElecResTextBox.Text, varElecRes,
                           cboCrdFrm.Text, a_link.Hidden, Not IncludeCheckBox.Checked, Block1Str, Block2Str)
      End If
      User.resetTextBoxSelection()
      ' After any create or modify, a new default name is computed so the next create starts with
      ' an unused name.
      NameTextBox.Text = "Link_" & User.getNextNameIndexDict("Link_", EMod.Links)
    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub

    'Name of link selected changer
    '------------------------------------------------------------------------------------------------
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' With no selection the include box is hidden and nothing is loaded. This also covers
            ' the selection being cleared during a list refresh.
            If NameListBox.SelectedItems.Count = 0 Then
                IncludeCheckBox.Visible = False
                Exit Sub
            End If
            IncludeCheckBox.Visible = True

            ' During a refresh, selection changes only adjust the include box's visibility, so
            ' link values do not overwrite the controls.
            If isRefreshing = True Then Exit Sub


            Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)


            ' Setting these boxes raises their handlers, which show the right panels. If both
            ' values were False, the handlers would force one box back on.
            ThermalCheckBox.Checked = a_link.Thermal
            ElectricalCheckBox.Checked = a_link.Electrical
            ' Setting the region combo first raises its handler, which shows the panel that the
            ' values below are written into.
            cboAppReg1.SelectedIndex = getCboIndex(a_link.AppReg1, False)
            Dim ar1 As LnkAR1Enum
            ar1 = (a_link.AppReg1)
            Select Case ar1
                Case LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces, LnkAR1Enum.Block
                    ' The block and surface boxes are cleared before the link's list is written
                    ' one entry per line. ApplyButton later joins these lines back with spaces.
                    txtBlock1.Clear()
                    For Each aBlock As Block In a_link.Blocks1
                        txtBlock1.Text += aBlock.ToString & Environment.NewLine
                    Next
                Case LnkAR1Enum.Node
                    Node1ComboBox.Text = a_link.Node1.Name
                Case LnkAR1Enum.SurfaceCenters, LnkAR1Enum.Surface
                    Surface1TextBox.Clear()
                    For Each aSurface As Surface In a_link.Surfaces1
                        Surface1TextBox.Text += aSurface.ToString & Environment.NewLine
                    Next
                Case LnkAR1Enum.XYZ
                    ' The XYZ boxes receive values from the link's GetRel methods, not its raw
                    ' X1/Y1/Z1 members.
                    X1TextBox.Text = a_link.GetRelX1()
                    Y1TextBox.Text = a_link.GetRelY1()
                    Z1TextBox.Text = a_link.GetRelZ1()
            End Select

            'Get the data for the second AR
            '---------------------------------------------------------------------
            cboAppReg2.SelectedIndex = getCboIndex(a_link.AppReg2, True)
            Dim ar2 As LnkAR2Enum
            ar2 = (a_link.AppReg2)
            Select Case ar2
                Case LnkAR2Enum.Node
                    Node2ComboBox.Text = a_link.Node2.Name
                Case LnkAR2Enum.Surface
                    Surface2TextBox.Clear()
                    For Each aSurface As Surface In a_link.Surfaces2
                        Surface2TextBox.Text += aSurface.ToString & Environment.NewLine
                    Next
                Case LnkAR2Enum.XYZ
                    X2TextBox.Text = a_link.GetRelX2()
                    Y2TextBox.Text = a_link.GetRelY2()
                    Z2TextBox.Text = a_link.GetRelZ2()
                Case LnkAR2Enum.Block
                    ' Region 2 holds a single block, unlike region 1's list of blocks.
                    txtBlock2.Text = a_link.Block2.ToString
            End Select

            'Get the link properties
            '---------------------------------------------------------------------
            If a_link.DataConnTypeSW = 0 Then
                rdbGeometric.Checked = True
                txtArea.Text = a_link.Cross_Sect_Area
                txtLength.Text = a_link.Length_Opt
                cbomat.Text = a_link.Mat.Name
            Else
                rdbUserDefined.Checked = True
                If a_link.Thermal Then
                    If a_link.VariableTherm Then
                        VariableThermResRadioButton.Checked = True
                        ' The tables/functions list is cleared and refilled with every table
                        ' first, then every function, so it shows exactly what the link holds.
                        CtrlTabFunsThermRes.TabFunListBox.Items.Clear()

                        For Each vartab As VarTable In a_link.ThermTables
                            CtrlTabFunsThermRes.TabFunListBox.Items.Add(vartab)
                        Next
                        For Each varfun As VarFunct In a_link.ThermFuncts
                            CtrlTabFunsThermRes.TabFunListBox.Items.Add(varfun)
                        Next
                    Else
                        ConstThermResRadioButton.Checked = True
                        txtThermCoef.Text = a_link.ThermCoef
                    End If
                End If
                If a_link.Electrical Then
                    If a_link.VariableElec Then
                        VariableElecResRadioButton.Checked = True
                        CtrlTabFunsElecRes.TabFunListBox.Items.Clear()

                        For Each vartab As VarTable In a_link.ElecTables
                            CtrlTabFunsElecRes.TabFunListBox.Items.Add(vartab)
                        Next
                        For Each varfun As VarFunct In a_link.ElecFuncts
                            CtrlTabFunsElecRes.TabFunListBox.Items.Add(varfun)
                        Next
                    Else
                        ConstElecResRadioButton.Checked = True
                        ElecResTextBox.Text = a_link.ElecResist
                    End If

                    ' I2R heating is only loaded for electrical links, and the side percentages
                    ' only when it is on. Otherwise the side boxes keep their previous values.
                    chkCalcHeatI2R.Checked = a_link.blnUseI2R
                    If a_link.blnUseI2R Then
                        txtSide1.Text = a_link.Side1Pct
                        txtSide2.Text = a_link.Side2Pct
                    End If
                End If

            End If
            cboCrdFrm.Text = a_link.CrdFrm.Name

            ' The flag makes IncludeCheckBox_CheckedChanged ignore this programmatic change, so
            ' showing the value does not write it back to the selected links.
            isRefreshing = True 'to prevent change event to cascade
            IncludeCheckBox.Checked = a_link.Include()
            isRefreshing = False

            ' Earlier highlights are cleared before the selected link is drawn in EMod's highlight
            ' colour. The Using block disposes the pen and brush once the link is drawn.
            Draw_Model(DrawEnum.Clear_Highlights, True)
            Using hlPen As New Pen(EMod.HighlightColor), hlBrush As New SolidBrush(EMod.HighlightColor)
                Draw_Link(a_link, hlPen, hlBrush, True)
            End Using
            RefreshGraphics()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Delete button
    '------------------------------------------------------------------------------------------------
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim a_link As Link
            ' The selection is walked from the last index down to 0. If deleting changes the
            ' selected collection, the lower indices still point at items not yet visited. The
            ' list is rebuilt from EMod.Links afterwards.
            For ii As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                a_link = DirectCast(NameListBox.SelectedItems(ii), Link)
                a_link.delete_link(a_link.Name)
            Next
            RefreshListBox()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Refresh the list box
    '------------------------------------------------------------------------------------------------
    Sub RefreshListBox()
        ' The list is refilled from EMod.Links through User.RefreshListboxDict with the argument
        ' 5. The include box is hidden if no selection remains.
        User.RefreshListboxDict(NameListBox, EMod.Links, 5)
        If NameListBox.SelectedItems.Count = 0 Then IncludeCheckBox.Visible = False
    End Sub

    'Create node button for the first region
    '------------------------------------------------------------------------------------------------
    Private Sub CreateNode1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNode1Button.Click
        Try

            ' The node form is opened in its own tab in create mode. The new node reaches
            ' Node1ComboBox when this form is shown again and refreshes its combos.
            AddTab(TabFrmNode, frmNode, "Node", FormEnum.Node)
            frmNode.CreateRadioButton.Checked = True

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Create node button for the second region
    '------------------------------------------------------------------------------------------------
    Private Sub CreateNode2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNode2Button.Click
        Try
            AddTab(TabFrmNode, frmNode, "Node", FormEnum.Node)
            frmNode.CreateRadioButton.Checked = True
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Getting the region data from the form
    '------------------------------------------------------------------------------------------------
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            ' Each coordinate box records its role in the shared User.TextBoxSelected when
            ' clicked. Region 1's X/Y/Z map to TopMin/MidMin/BotMin, and region 2's map to
            ' TopMax/MidMax/BotMax.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub X2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub dXTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The move-offset boxes map to the xMove/yMove/zMove roles in the same way.
            User.TextBoxSelected = User_Functions.RegionTBEnum.xMove
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub dYTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.yMove
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub dZTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.zMove
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Changing the node1 value
    '------------------------------------------------------------------------------------------------
    Private Sub Node1ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node1ComboBox.SelectedIndexChanged
        Try
            ' Choosing a node copies its coordinates into the XYZ boxes. In node mode that panel
            ' is shown but disabled, so it displays the position without being edited.
            If Node1ComboBox.SelectedItem Is Nothing Then Exit Sub
            Dim a_node As Node = DirectCast(Node1ComboBox.SelectedItem, Node)
            X1TextBox.Text = a_node.X
            Y1TextBox.Text = a_node.Y
            Z1TextBox.Text = a_node.Z
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
    'Changing the node2 value
    '------------------------------------------------------------------------------------------------
    Private Sub Node2ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node2ComboBox.SelectedIndexChanged
        Try
            ' Same as region 1, but for region 2's node and coordinate boxes.
            If Node2ComboBox.SelectedItem Is Nothing Then Exit Sub
            Dim a_node As Node = DirectCast(Node2ComboBox.SelectedItem, Node)
            X2TextBox.Text = a_node.X
            Y2TextBox.Text = a_node.Y
            Z2TextBox.Text = a_node.Z
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    'Getting the surface data from the form
    '------------------------------------------------------------------------------------------------
    Private Sub Surface1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Surface1TextBox.Click, txtBlock1.Click
        Try
            ' Clicking either region 1 box (surface or block) marks region 1 as the active region
            ' in ARSelected.
            ARSelected = 1
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Surface2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Surface2TextBox.Click, txtBlock2.Click
        Try
            ARSelected = 2
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Hide
    '------------------------------------------------------------------------------------------------
    Private Sub HideButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideButton.Click
        Try

            ' Does nothing without a selection. Otherwise all selected names are joined with
            ' spaces, for example "Link_1 Link_3 ", and passed with the string flag "True" in one
            ' call.
            If NameListBox.SelectedItems.Count > 0 Then
                Dim a_link As New Link
                Dim sNames As String = ""
                For Each aLink As Link In NameListBox.SelectedItems
                    sNames = sNames & aLink.Name & " "
                Next
                a_link.modify_links_hidden(sNames, "True")
                Draw_Model(DrawEnum.Geometry_Change, True)
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Show
    '------------------------------------------------------------------------------------------------
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Try

            If NameListBox.SelectedItems.Count > 0 Then
                Dim a_link As New Link
                Dim sNames As String = ""
                For Each aLink As Link In NameListBox.SelectedItems
                    sNames = sNames & aLink.Name & " "
                Next
                ' Same as Hide, but with "False". Both redraw as a geometry change, whereas the
                ' hide-all box redraws as a non-geometric change.
                a_link.modify_links_hidden(sNames, "False")
                Draw_Model(DrawEnum.Geometry_Change, True)
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
  'Changing the first connection region type selected
  '------------------------------------------------------------------------------------------------
  Private Sub cboAppReg1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAppReg1.SelectedIndexChanged
        Try
      ' Exactly one of the node, surface, XYZ and block panels shows the region's inputs. In node
      ' mode the XYZ panel stays visible but disabled, showing the node's coordinates.
      Dim ar1 As LnkAR1Enum = CType(getRegOption(cboAppReg1.SelectedIndex, False), LnkAR1Enum)
      Select Case ar1
        Case LnkAR1Enum.Node
          Node1Panel.Visible = True

          XYZ1Panel.Enabled = False
          XYZ1Panel.Visible = True
          Surface1Panel.Visible = False
          pnlBlocks1.Visible = False

        Case LnkAR1Enum.SurfaceCenters, LnkAR1Enum.Surface
          Node1Panel.Visible = False
          XYZ1Panel.Visible = False
          Surface1Panel.Visible = True
          pnlBlocks1.Visible = False

        Case LnkAR1Enum.XYZ
          Node1Panel.Visible = False
          Surface1Panel.Visible = False
          XYZ1Panel.Enabled = True
          XYZ1Panel.Visible = True
          pnlBlocks1.Visible = False

        Case LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces, LnkAR1Enum.Block
          Node1Panel.Visible = False
          Surface1Panel.Visible = False
          XYZ1Panel.Visible = False
          pnlBlocks1.Visible = True
      End Select

      ' Only Surface and Block region 1 types switch the coefficient unit to convection.
      ' SurfaceCenters and BlockCenters are among the types that use conductance.
      If ar1 = LnkAR1Enum.Surface _
        OrElse ar1 = LnkAR1Enum.Block Then
        ChangeThermCoefLabel(True)
      Else
        ChangeThermCoefLabel(False)
      End If


            If EMod Is Nothing Then Exit Sub
            Resize_Form()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'Changing the second connection region type selected
    '------------------------------------------------------------------------------------------------
    Private Sub cboAppReg2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAppReg2.SelectedIndexChanged
        Try
            ' Region 2's panels are moved onto Node2Panel's top edge, so whichever panel is shown
            ' fills the same slot. In node mode the XYZ panel sits 3 pixels below the node panel.
            Select Case CType(getRegOption(cboAppReg2.SelectedIndex, True), LnkAR2Enum)
                Case LnkAR2Enum.Node
                    Node2Panel.Visible = True
                    XYZ2Panel.Top = Node2Panel.Top + Node2Panel.Height + 3
                    XYZ2Panel.Enabled = False
                    XYZ2Panel.Visible = True
                    Surface2Panel.Visible = False
                    pnlBlock2.Visible = False

                Case LnkAR2Enum.Surface
                    Surface2Panel.Top = Node2Panel.Top
                    Node2Panel.Visible = False
                    XYZ2Panel.Visible = False
                    pnlBlock2.Visible = False
                    Surface2Panel.Visible = True
                Case LnkAR2Enum.XYZ
                    XYZ2Panel.Top = Node2Panel.Top
                    Node2Panel.Visible = False
                    Surface2Panel.Visible = False
                    XYZ2Panel.Enabled = True
                    XYZ2Panel.Visible = True
                    pnlBlock2.Visible = False

                Case LnkAR2Enum.Block
                    pnlBlock2.Top = Node2Panel.Top
                    Node2Panel.Visible = False
                    XYZ2Panel.Visible = False
                    Surface2Panel.Visible = False
                    pnlBlock2.Visible = True
            End Select

            If EMod Is Nothing Then Exit Sub
            Resize_Form()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    'Get the option for the connection region
    ' when exported to the save file it is  0 based
    '------------------------------------------------------------------------------------------------
    Function getRegOption(ByVal index As Integer, blnAppReg2 As Boolean) As Integer
        ' Both branches return the index unchanged, so the combo position equals the stored enum
        ' value for both regions. For example, index 2 gives value 2.
        If blnAppReg2 Then Return index
        Return index
    End Function

    'Get the index for connection region
    ' when exported to the save file it is  0 based
    '------------------------------------------------------------------------------------------------
    Function getCboIndex(ByVal appReg As Integer, blnAppReg2 As Boolean) As Integer
        ' This is the inverse of getRegOption and is equally an identity, so a stored AppReg value
        ' is used directly as the combo index.
        If blnAppReg2 Then Return appReg
        Return appReg
    End Function

    'Copy Move
    '------------------------------------------------------------------------------------------------
    Private Sub btnCopyMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyMove.Click
        Try
            ' Copy/move acts only on the first selected link. With no selection, a_link is Nothing
            ' and the call below throws into the Catch.
            Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)

            Dim strname As String = a_link.Name
            Dim Copies As Integer = 0
            ' Zero copies is used when copying is off, so the selected link itself is moved. CSng
            ' throws on non-numeric offsets, which stops the operation before the model is
            ' changed.
            If (CtlCopyMove1.CopyCheckBox.Checked) Then
                Copies = CtlCopyMove1.CopiesNumericUpDown.Value
            End If
            a_link.move_links(strname, Copies, CSng(CtlCopyMove1.dXTextBox.Text), CSng(CtlCopyMove1.dYTextBox.Text), CSng(CtlCopyMove1.dZTextBox.Text))
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    'modify link app reg1 only
    '------------------------------------------------------------------------------------------------------
    Private Sub btnAR1Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAR1Apply.Click
        Try
            Dim AR1Type As Byte = 2
            Dim strSurf1 As String = ""
            Dim strBlock1 As String = ""
            ' Region 1 is read exactly as in ApplyButton, so surfaces and blocks are flattened
            ' into space-separated names.
            If (NameListBox.SelectedItem Is Nothing) Then
                Throw New Exception("No Links Selected")
            End If

            Dim AR1 As LnkAR1Enum
            AR1 = CType(getRegOption(cboAppReg1.SelectedIndex, False), LnkAR1Enum)
            AR1Type = AR1
            Select Case AR1
                Case LnkAR1Enum.SurfaceCenters, LnkAR1Enum.Surface
                    Dim x As Integer
                    For x = 0 To Surface1TextBox.Lines.Length - 1
                        If Surface1TextBox.Lines(x) <> "" Then strSurf1 = strSurf1 + Surface1TextBox.Lines(x) & " "
                    Next
                    strSurf1 = strSurf1.TrimEnd(" ")
                Case LnkAR1Enum.Block, LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces 'this does not handle support for the block surface center in elec flo 
                    Dim i As Integer
                    For i = 0 To txtBlock1.Lines.Length - 1
                        If txtBlock1.Lines(i) <> "" Then strBlock1 = strBlock1 + txtBlock1.Lines(i) & " "
                    Next
                    strBlock1 = strBlock1.TrimEnd(" ")
            End Select


            ' a_link is only the receiver for the bulk call. The change goes to every selected
            ' link named in sNames.
            Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)
            Dim sNames As String = ""
            For Each aLink As Link In NameListBox.SelectedItems
                sNames = sNames & aLink.Name & " "
            Next
            a_link.modify_links_region1(sNames, AR1Type, Node1ComboBox.Text, strSurf1, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, strBlock1)
            Draw_Model(DrawEnum.Geometry_Change, True)

            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub


    'modify link app reg2 only
    '------------------------------------------------------------------------------------------------------
    Private Sub btnAR2Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAR2Apply.Click
        Try
            Dim AR2Type As Byte = 2
            Dim strSurf2 As String = ""
            Dim strBlock2 As String = ""
            ' Region 2 follows the same pattern, with its surface or block text passed as typed,
            ' as in ApplyButton.
            If (NameListBox.SelectedItem Is Nothing) Then
                Throw New Exception("No Links Selected")

            End If
            Dim AR2 As LnkAR2Enum
            AR2 = CType(getRegOption(cboAppReg2.SelectedIndex, True), LnkAR2Enum)
            AR2Type = AR2
            Select Case AR2
                Case LnkAR2Enum.Surface
                    strSurf2 = Surface2TextBox.Text
                Case LnkAR2Enum.Block
                    strBlock2 = txtBlock2.Text
            End Select

            Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)
            Dim sNames As String = ""
            For Each aLink As Link In NameListBox.SelectedItems
                sNames = sNames & aLink.Name & " "
            Next
            a_link.modify_links_region2(sNames, "False", "0", "", "False", "0", "", AR2Type, Node2ComboBox.Text, strSurf2, X2TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, strBlock2)
            Draw_Model(DrawEnum.Geometry_Change, True)

            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

  'Connection type apply button
  '--------------------------------------------------------------------------------------------------------
  Private Sub btnConnTypeApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnTypeApply.Click
    Try

      Dim varThermRes As String = ""
      Dim varElecRes As String = ""
      ' The initial 1 is always replaced by the radio choice below. Geometric gives 0, with
      ' length, area and material. User-defined gives 1.
      Dim DataConnTypeSW As Byte = 1  'the link is defined as user defined
      '''''GEOMETRIC DEFINITION SELECTION
      Dim strLength As String = "0"
      Dim strArea As String = "0"
      Dim strMat As String = ""

      If (NameListBox.SelectedItem Is Nothing) Then
        Throw New Exception("No Links Selected")
      End If
      ''''BEGIN GEOMETRIC/USER DEFINED SECTION
      '''''GEOMETRIC DEFINITION SELECTION
      If rdbGeometric.Checked Then
        DataConnTypeSW = 0
        strLength = txtLength.Text
        strArea = txtArea.Text
        strMat = cbomat.Text

      Else
        DataConnTypeSW = 1
        If ThermalCheckBox.Checked Then
          If VariableThermResRadioButton.Checked Then
            varThermRes = "[" & User.getNamesFromListBox(CtrlTabFunsThermRes.TabFunListBox) & "]"
          End If
        End If
        If ElectricalCheckBox.Checked Then
          If VariableElecResRadioButton.Checked Then
            varElecRes = "[" & User.getNamesFromListBox(CtrlTabFunsElecRes.TabFunListBox) & "]"
          End If
        End If

      End If

      Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)
      Dim sNames As String = ""
      For Each aLink As Link In NameListBox.SelectedItems
        sNames = sNames & aLink.Name & " "
      Next
      ' Sends the connection-type and resistance settings, the Thermal and Electrical flags and
      ' the I2R inputs to every selected link. Unlike the region buttons, no redraw follows.
      a_link.modify_links_conntype_info(sNames, DataConnTypeSW, strLength, strArea, strMat, VariableThermResRadioButton.Checked, txtThermCoef.Text, varThermRes,
                                        VariableElecResRadioButton.Checked, ElecResTextBox.Text, varElecRes, ThermalCheckBox.Checked, ElectricalCheckBox.Checked,
                                        chkCalcHeatI2R.Checked, txtSide1.Text, txtSide2.Text)
      User.resetTextBoxSelection()
    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub

  'Calculate heat i2r
  '------------------------------------------------------------------------------------------------------
  Private Sub chkCalcHeatI2R_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalcHeatI2R.CheckedChanged
    Try
      ' The heat distribution inputs (the side percentages) are only shown while I2R heating is
      ' checked.
      If chkCalcHeatI2R.Checked Then
        pnlHeatDistrib.Visible = True
      Else
        pnlHeatDistrib.Visible = False
      End If
    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub


  'Include in analysis
  '------------------------------------------------------------------------------------------------------
  Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
    Try
      ' In create mode the box is only read by ApplyButton, so nothing happens here. In modify
      ' mode, changes made while loading a selection are ignored.
      If ModifyRadioButton.Checked = True AndAlso isRefreshing Then Exit Sub
      If ModifyRadioButton.Checked Then 'only perform in modify mode
        Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)
        If a_link Is Nothing Then Throw New Exception("Please select link before modifying include flag.")
        Dim blnModified As Boolean = False
        Dim sNames As String = ""
        For Each aLink As Link In NameListBox.SelectedItems
          sNames &= (aLink.Name & " ")
          ' The model is called only if at least one selected link's include state differs from
          ' the box. The call then sends all selected names, including links that already match.
          If aLink.Include() <> IncludeCheckBox.Checked Then blnModified = True
        Next
        If blnModified Then a_link.modify_links_include(sNames, IncludeCheckBox.Checked)

      End If

    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub

  Private Sub rdbUserDefined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbUserDefined.CheckedChanged

    Try

      ' This runs whenever rdbUserDefined changes, including when it is cleared because the
      ' geometric button was chosen. It reads rdbGeometric to show either the material panel or
      ' the resistance panel.
      Dim blnGeomerticDef As Boolean = rdbGeometric.Checked

      Me.pnlMatParams.Visible = blnGeomerticDef
      Me.pnlResParams.Visible = Not blnGeomerticDef

    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub

  'Apply coordinate frame changes
  '------------------------------------------------------------------------------------------------------
    Private Sub ApplyCrdFrmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyCrdFrmButton.Click

        Try

            Dim a_link As Link = DirectCast(NameListBox.SelectedItem, Link)
            If a_link Is Nothing Then Throw New Exception("Please select link before modifying coordinate frame.")
            Dim blnModified As Boolean = False
            Dim sNames As String = ""
            For Each aLink As Link In NameListBox.SelectedItems
                sNames &= (aLink.Name & " ")
                ' As with the include flag, the frame change and the geometry redraw happen only
                ' when at least one selected link uses a different frame name than the combo
                ' shows.
                If aLink.CrdFrm.Name <> Me.cboCrdFrm.Text Then blnModified = True
            Next
            If blnModified Then
                a_link.modify_links_coordframe(sNames, Me.cboCrdFrm.Text)
                Draw_Model(DrawEnum.Geometry_Change, True)
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

  Private Sub BottomPanel_EnabledChanged(sender As Object, e As EventArgs) Handles BottomPanel.EnabledChanged

    ' Whenever BottomPanel's Enabled flag changes, CloseButton's own Enabled flag is set back to
    ' True.
    CloseButton.Enabled = True
  End Sub


End Class
