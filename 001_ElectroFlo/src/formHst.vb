' Manages sensor definitions for the model, grouped by dimension: 1D (points, block centers,
' nodes, surface centers), 2D (planes, surfaces) and 3D (regions, assemblies, parts, solids,
' blocks and the whole model). Radio buttons and the cbo3DType combo pick a mode. Load1D, Load2D
' and Load3D then show one panel, rebuild its lists from the EMod collections, and move
' BottomPanel just below the visible group box. Add and remove buttons call SensorE.create_sensor
' or delete_sensor with the object's ToString name, then move list items themselves so the display
' follows the change without a reload. Selection handlers clear highlights, draw the chosen item
' highlighted and refresh the graphics. Every event handler sends exceptions to User.PrintErr, so
' a failure partway through a loop leaves the earlier changes in place.
Imports ElectroFlo.GlbBlk
Public Class formHst

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmHst)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' AddTab must run before the radio button is set, because CreateRadioButton belongs to
    ''' frmNode. Checking it makes the node tab open in creation mode.
    ''' </summary>
    Private Sub CreateNodeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CreateNodeButton.Click
        Try
            AddTab(TabFrmNode, frmNode, "Node", FormEnum.Node)
            frmNode.CreateRadioButton.Checked = True
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only 1D mode is refreshed when the form becomes visible. The Initializing guard skips this
    ''' during startup, when the controls may not be populated yet.
    ''' </summary>
    Private Sub formHst_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        Try
            If MDI3D.Initializing Then Return
            If Me.Visible Then
                If OneDRadioButton.Checked Then
                    Load1D()
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DrawAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DrawAllButton.Click
        Try
            ' A fresh SensorE serves only as the entry point for drawing every sensor, so no state
            ' from this form is passed in.
            Dim SensEnt As New SensorE
            SensEnt.draw_all_sensors()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Relabels the plane inputs to match AddPlnButton_Click. The Top box holds the coordinate that
    ''' both plane corners share, and the Mid and Bot boxes hold the two ranges. Index 0 fixes X,
    ''' index 1 fixes Y and index 2 fixes Z.
    ''' </summary>
    Private Sub cbodir_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try
            Select Case cbodir.SelectedIndex
                Case 0
                    TopLabel.Text = "X"
                    MidLabel.Text = "Y"
                    BotLabel.Text = "Z"
                Case 1
                    TopLabel.Text = "Y"
                    MidLabel.Text = "X"
                    BotLabel.Text = "Z"
                Case 2
                    TopLabel.Text = "Z"
                    MidLabel.Text = "X"
                    BotLabel.Text = "Y"
            End Select
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three dimension radios. CheckedChanged fires for the button being
    ''' unchecked as well as the one being checked, so the sender test makes the reload run once.
    ''' The 2D and 3D group boxes are moved to OneDGroupBox.Top so whichever box is visible sits in
    ''' the same place.
    ''' </summary>
    Private Sub OneDRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OneDRadioButton.CheckedChanged, _
        TwoDRadioButton.CheckedChanged, _
        ThreeDRadioButton.CheckedChanged
        Try
            If MDI3D.Initializing Then Return
            If Not CType(sender, RadioButton).Checked Then Return

            If OneDRadioButton.Checked Then
                TwoDGroupBox.Visible = False
                ThreeDGroupBox.Visible = False
                OneDGroupBox.Visible = True
                Load1D()
            ElseIf TwoDRadioButton.Checked Then
                TwoDGroupBox.Top = OneDGroupBox.Top
                TwoDGroupBox.Visible = True
                ThreeDGroupBox.Visible = False
                OneDGroupBox.Visible = False
                Load2D()
            ElseIf ThreeDRadioButton.Checked Then
                ThreeDGroupBox.Top = OneDGroupBox.Top
                TwoDGroupBox.Visible = False
                ThreeDGroupBox.Visible = True
                OneDGroupBox.Visible = False
                ' Setting SelectedIndex raises cbo3DType's SelectedIndexChanged only when the
                ' index actually changes, and that handler calls Load3D. The explicit Load3D below
                ' covers the case where the index was already 0.
                cbo3DType.SelectedIndex = 0
                Load3D()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sender-checked pattern as the dimension radios, for the four 1D sub-types.
    ''' </summary>
    Private Sub PointRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PointRadioButton.CheckedChanged, BlockRadioButton.CheckedChanged, NodeRadioButton.CheckedChanged, SurfCtrRadioButton.CheckedChanged
        Try
            If MDI3D.Initializing Then Return
            If Not CType(sender, RadioButton).Checked Then Return
            Load1D()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Block and node modes share OneDObjsPanel and its Sel/UnSel list pair; only node mode shows
    ''' CreateNodeButton. Each panel that is shown is moved to PointPanel.Left so it fills the same
    ''' slot. BottomPanel ends up 3 pixels under the group box: with Top 10 and Height 200 it moves
    ''' to 213.
    ''' </summary>
    Private Sub Load1D()
        If PointRadioButton.Checked Then
            OneDObjsPanel.Visible = False
            PointPanel.Visible = True
            SurfCtrPanel.Visible = False
            LoadSPts()
        ElseIf BlockRadioButton.Checked Then
            OneDObjsPanel.Left = PointPanel.Left
            PointPanel.Visible = False
            OneDObjsPanel.Visible = True
            SurfCtrPanel.Visible = False
            CreateNodeButton.Visible = False
            LoadSBlockCtrs()
        ElseIf NodeRadioButton.Checked Then
            OneDObjsPanel.Left = PointPanel.Left
            PointPanel.Visible = False
            OneDObjsPanel.Visible = True
            SurfCtrPanel.Visible = False
            CreateNodeButton.Visible = True
            LoadSNodes()
        ElseIf SurfCtrRadioButton.Checked Then
            SurfCtrPanel.Left = PointPanel.Left
            PointPanel.Visible = False
            OneDObjsPanel.Visible = False
            SurfCtrPanel.Visible = True
            LoadSSurfCtrs()
        End If
        BottomPanel.Top = OneDGroupBox.Top + OneDGroupBox.Height + 3
    End Sub

    Private Sub LoadSPts()
        ' Points, planes and regions all live in EMod.SensorSpatials, so the proposed name is
        ' drawn from that shared collection under the "SPt_" prefix. Only Point-type entries are
        ' listed.
        Name1TextBox.Text = "SPt_" & User.getNextNameIndex("SPt_", EMod.SensorSpatials)
        SPtsListBox.Items.Clear()
        For Each Spat As SensorE In EMod.SensorSpatials
            If Spat.Type = SensorE.STypeEnum.Point Then
                SPtsListBox.Items.Add(Spat)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Follows the same pattern as LoadSPts, but with the "SPln_" prefix and Plane-type entries.
    ''' </summary>
    Private Sub LoadSPlns()
        Name2TextBox.Text = "SPln_" & User.getNextNameIndex("SPln_", EMod.SensorSpatials)
        SPlnsListBox.Items.Clear()
        For Each Spat As SensorE In EMod.SensorSpatials
            If Spat.Type = SensorE.STypeEnum.Plane Then
                SPlnsListBox.Items.Add(Spat)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Follows the same pattern as LoadSPts, but with the "SReg_" prefix and Region-type entries.
    ''' </summary>
    Private Sub LoadSRegs()
        Name3TextBox.Text = "SReg_" & User.getNextNameIndex("SReg_", EMod.SensorSpatials)
        SRegsListBox.Items.Clear()
        For Each Spat As SensorE In EMod.SensorSpatials
            If Spat.Type = SensorE.STypeEnum.Region Then
                SRegsListBox.Items.Add(Spat)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Splits every node between two lists. Nodes already in EMod.SensorsNodes go to the selected
    ''' list and all others to the unselected one, so each node appears exactly once.
    ''' </summary>
    Private Sub LoadSNodes()
        UnSel1DListBox.Items.Clear()
        Sel1DListBox.Items.Clear()
        For Each N As GlbLink.Node In EMod.Nodes
            If EMod.SensorsNodes.Contains(N) Then
                Sel1DListBox.Items.Add(N)
            Else
                UnSel1DListBox.Items.Add(N)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Walks every block of every solid. Membership is tested against SensorsBlkCenters, which is a
    ''' different collection from SensorsBlocks, so a block's 1D and 3D sensor states are
    ''' independent.
    ''' </summary>
    Private Sub LoadSBlockCtrs()
        UnSel1DListBox.Items.Clear()
        Sel1DListBox.Items.Clear()
        For Each S As Solid In EMod.Solids
            For Each Blk As Block In S.Components.Values
                If EMod.SensorsBlkCenters.Contains(Blk) Then
                    Sel1DListBox.Items.Add(Blk)
                Else
                    UnSel1DListBox.Items.Add(Blk)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Surfaces are added by typing names rather than picking from a list, so only the selected
    ''' list is filled, and the name box is cleared.
    ''' </summary>
    Private Sub LoadSSurfs()
        SurfsTextBox.Text = ""
        Sel2DListBox.Items.Clear()
        For Each S As GlbSurface.Surface In EMod.SensorsSurfs
            Sel2DListBox.Items.Add(S)
        Next

    End Sub
    Private Sub LoadSSurfCtrs()
        SurfCtrTextBox.Text = ""
        SelSurfCtrListBox.Items.Clear()
        For Each S As GlbSurface.Surface In EMod.SensorsSurfCenters
            SelSurfCtrListBox.Items.Add(S)
        Next
    End Sub
    Private Sub LoadSModel()
        ' Assigning Checked raises ModelCheckBox_CheckedChanged when the value differs from the
        ' current one. That handler then calls create_sensor or delete_sensor for the model.
        ModelCheckBox.Checked = EMod.SensorModel
    End Sub
    ''' <summary>
    ''' Each of the 3D loaders splits the candidates between Sel3DListBox and UnSel3DListBox, using
    ''' the matching EMod sensor collection to decide membership.
    ''' </summary>
    Private Sub LoadSAsms()
        UnSel3DListBox.Items.Clear()
        Sel3DListBox.Items.Clear()
        For Each A As GlbAssembly.Assembly In EMod.Assemblies
            If EMod.SensorsAsms.Contains(A) Then
                Sel3DListBox.Items.Add(A)
            Else
                UnSel3DListBox.Items.Add(A)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Parts are reached through each assembly's PaRts, so a part is listed once per assembly that
    ''' holds it.
    ''' </summary>
    Private Sub LoadSParts()
        UnSel3DListBox.Items.Clear()
        Sel3DListBox.Items.Clear()
        For Each A As GlbAssembly.Assembly In EMod.Assemblies
            For Each P As GlbAssembly.PaRtE In A.PaRts
                If EMod.SensorsParts.Contains(P) Then
                    Sel3DListBox.Items.Add(P)
                Else
                    UnSel3DListBox.Items.Add(P)
                End If
            Next
        Next
    End Sub
    Private Sub LoadSSolids()
        UnSel3DListBox.Items.Clear()
        Sel3DListBox.Items.Clear()
        For Each S As Solid In EMod.Solids
            If EMod.SensorsSolids.Contains(S) Then
                Sel3DListBox.Items.Add(S)
            Else
                UnSel3DListBox.Items.Add(S)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Blocks are gathered from every solid's Components, just as LoadSBlockCtrs does, but
    ''' membership is tested against SensorsBlocks.
    ''' </summary>
    Private Sub LoadSBlocks()
        UnSel3DListBox.Items.Clear()
        Sel3DListBox.Items.Clear()
        For Each S As Solid In EMod.Solids
            For Each B As Block In S.Components.Values
                If EMod.SensorsBlocks.Contains(B) Then
                    Sel3DListBox.Items.Add(B)
                Else
                    UnSel3DListBox.Items.Add(B)
                End If
            Next
        Next
    End Sub
    Private Sub PlaneRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PlaneRadioButton.CheckedChanged, SurfaceRadioButton.CheckedChanged
        Try
            If MDI3D.Initializing Then Return
            If Not CType(sender, RadioButton).Checked Then Return
            Load2D()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Load1D for the plane and surface panels. BottomPanel is placed 3 pixels under
    ''' TwoDGroupBox.
    ''' </summary>
    Private Sub Load2D()
        If PlaneRadioButton.Checked Then
            SurfPanel.Visible = False
            PlanePanel.Visible = True
            LoadSPlns()
        ElseIf SurfaceRadioButton.Checked Then
            SurfPanel.Left = PlanePanel.Left
            PlanePanel.Visible = False
            SurfPanel.Visible = True
            LoadSSurfs()
        End If
        BottomPanel.Top = TwoDGroupBox.Top + TwoDGroupBox.Height + 3
    End Sub
    ''' <summary>
    ''' This handler has no Initializing guard, unlike the radio handlers, so it reloads whenever
    ''' the combo's index changes.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo3DType.SelectedIndexChanged
        Try
            Load3D()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub Load3D()
        ' The match uses the lowercased combo text, so it does not depend on how the items are
        ' capitalized. Text outside these six cases leaves the panels untouched, but BottomPanel
        ' is still moved.
        Select Case cbo3DType.Text.ToLower
            Case "region"
                ThreeDObjsPanel.Visible = False
                ModelPanel.Visible = False
                RegionPanel.Visible = True
                LoadSRegs()
            ' Assembly, part, solid and block all share ThreeDObjsPanel and its list pair, and
            ' differ only in which loader fills it.
            Case "assembly"
                ThreeDObjsPanel.Left = RegionPanel.Left
                RegionPanel.Visible = False
                ModelPanel.Visible = False
                ThreeDObjsPanel.Visible = True
                LoadSAsms()
            Case "part"
                ThreeDObjsPanel.Left = RegionPanel.Left
                RegionPanel.Visible = False
                ModelPanel.Visible = False
                ThreeDObjsPanel.Visible = True
                LoadSParts()
            Case "solid"
                ThreeDObjsPanel.Left = RegionPanel.Left
                RegionPanel.Visible = False
                ModelPanel.Visible = False
                ThreeDObjsPanel.Visible = True
                LoadSSolids()
            Case "block"
                ThreeDObjsPanel.Left = RegionPanel.Left
                RegionPanel.Visible = False
                ModelPanel.Visible = False
                ThreeDObjsPanel.Visible = True
                LoadSBlocks()
            Case "model"
                ModelPanel.Left = RegionPanel.Left
                RegionPanel.Visible = False
                ThreeDObjsPanel.Visible = False
                ModelPanel.Visible = True
                LoadSModel()
        End Select
        BottomPanel.Top = ThreeDGroupBox.Top + ThreeDGroupBox.Height + 3
    End Sub

    Private Sub Add1DObjButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add1DObjButton.Click
        Try
            ' Selected items are copied first because the loop below removes them from Items.
            ' Removing them while enumerating SelectedItems would change the collection being
            ' walked.
            Dim AddObjs As New List(Of Object)
            For Each obj As Object In UnSel1DListBox.SelectedItems
                AddObjs.Add(obj)
            Next
            ' In block mode every chosen name is joined with a trailing space and sent in one
            ' call. For blocks B1 and B2 the string is "B1 B2 ".
            If BlockRadioButton.Checked Then
                Dim AddObjsStr As String = ""
                For Each obj As Object In AddObjs
                    AddObjsStr &= obj.ToString & " "
                Next
                Dim S As New SensorE
                S.create_block_center_sensors(AddObjsStr)
                For Each Obj As Object In AddObjs
                    UnSel1DListBox.Items.Remove(Obj)
                    Sel1DListBox.Items.Add(Obj)
                Next
            Else
                ' In node mode each node gets its own create_sensor call. The name is the node's
                ' ToString, followed by zero coordinates and "False" for the remaining settings.
                For Each Obj As Object In AddObjs
                    Dim S As New SensorE
                    If BlockRadioButton.Checked Then
                        S.create_sensor(SensorE.STypeEnum.Block, Obj.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                    ElseIf NodeRadioButton.Checked Then
                        S.create_sensor(SensorE.STypeEnum.Node, Obj.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                    End If
                    UnSel1DListBox.Items.Remove(Obj)
                    Sel1DListBox.Items.Add(Obj)
                Next
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' One SensorE is reused for every deletion. Each removed item goes back to the unselected
    ''' list, the reverse of Add1DObjButton_Click.
    ''' </summary>
    Private Sub Remove1DObjButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Remove1DObjButton.Click
        Try
            Dim RemObjs As New List(Of Object)
            For Each obj As Object In Sel1DListBox.SelectedItems
                RemObjs.Add(obj)
            Next
            Dim S As New SensorE

            For Each Obj As Object In RemObjs

                If BlockRadioButton.Checked Then
                    S.delete_sensor(SensorE.STypeEnum.Block, Obj.ToString)
                ElseIf NodeRadioButton.Checked Then
                    S.delete_sensor(SensorE.STypeEnum.Node, Obj.ToString)
                End If
                Sel1DListBox.Items.Remove(Obj)
                UnSel1DListBox.Items.Add(Obj)

            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub Add2DObjButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add2DObjButton.Click
        Try
            ' Names are separated by single spaces, so "S1  S2" splits into "S1", "" and "S2", and
            ' the empty entry is skipped.
            Dim Names As String() = SurfsTextBox.Text.Split(" "c)
            Dim S As GlbSurface.Surface
            For i As Integer = 0 To Names.Length - 1
                If Names(i) <> "" Then
                    S = User.getSurfFromName(Names(i))
                    ' Surfaces already in the selected list are skipped, so typing S1 twice
                    ' creates only one surface sensor.
                    If Not Sel2DListBox.Items.Contains(S) Then
                        Dim SenEnt As New SensorE
                        SenEnt.create_sensor(SensorE.STypeEnum.Surface, S.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                        Sel2DListBox.Items.Add(S)
                    End If
                End If
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Surfaces have no unselected list, so a removed surface leaves the form entirely. It can be
    ''' re-added by typing its name.
    ''' </summary>
    Private Sub Remove2DObjButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Remove2DObjButton.Click
        Try
            Dim RemObjs As New List(Of Object)
            For Each obj As Object In Sel2DListBox.SelectedItems
                RemObjs.Add(obj)
            Next
            Dim S As New SensorE
            For Each Obj As Object In RemObjs
                S.delete_sensor(SensorE.STypeEnum.Surface, Obj.ToString)
                Sel2DListBox.Items.Remove(Obj)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
 
    Private Sub Add3DObjButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add3DObjButton.Click
        Try
            Dim AddObjs As New List(Of Object)
            For Each obj As Object In UnSel3DListBox.SelectedItems
                AddObjs.Add(obj)
            Next
            For Each Obj As Object In AddObjs
                Dim S As New SensorE
                ' The sensor type follows the combo text, so the same selected items become block,
                ' solid, part or assembly sensors depending on the current 3D type.
                Select Case cbo3DType.Text.ToLower
                    Case "block" : S.create_sensor(SensorE.STypeEnum.Block, Obj.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                    Case "solid" : S.create_sensor(SensorE.STypeEnum.Solid, Obj.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                    Case "part" : S.create_sensor(SensorE.STypeEnum.Part, Obj.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                    Case "assembly" : S.create_sensor(SensorE.STypeEnum.Assembly, Obj.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                End Select
                UnSel3DListBox.Items.Remove(Obj)
                Sel3DListBox.Items.Add(Obj)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Remove3DObjButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Remove3DObjButton.Click
        Try
            Dim RemObjs As New List(Of Object)
            For Each obj As Object In Sel3DListBox.SelectedItems
                RemObjs.Add(obj)
            Next
            Dim S As New SensorE
            For Each Obj As Object In RemObjs
                ' Deletes with the type that matches the current combo text, so the combo must not
                ' change between adding and removing an item.
                Select Case cbo3DType.Text.ToLower
                    Case "block" : S.delete_sensor(SensorE.STypeEnum.Block, Obj.ToString)
                    Case "solid" : S.delete_sensor(SensorE.STypeEnum.Solid, Obj.ToString)
                    Case "part" : S.delete_sensor(SensorE.STypeEnum.Part, Obj.ToString)
                    Case "assembly" : S.delete_sensor(SensorE.STypeEnum.Assembly, Obj.ToString)
                End Select
                Sel3DListBox.Items.Remove(Obj)
                UnSel3DListBox.Items.Add(Obj)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub AddPtButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddPtButton.Click
        Try
            ' The name is checked against the shared spatial collection, so a point cannot reuse
            ' the name of a plane or region either.
            If User.ObjectExistsInList(Name1TextBox.Text, EMod.SensorSpatials) Then
                Throw New Exception("Name already exists")
            End If
            Dim S As New SensorE
            ' A point is stored as a degenerate box: the same X, Y and Z go in as both the first
            ' and the second corner.
            S.create_sensor(SensorE.STypeEnum.Point _
                , Name1TextBox.Text _
                , XTextBox.Text, YTextBox.Text, ZTextBox.Text _
                , XTextBox.Text, YTextBox.Text, ZTextBox.Text _
                , "False", "0", "0")
            ' The SensorE itself is listed, just as LoadSPts lists entries from SensorSpatials. A
            ' fresh name is then proposed so repeated adds do not collide.
            SPtsListBox.Items.Add(S)
            Name1TextBox.Text = "SPt_" & User.getNextNameIndex("SPt_", EMod.SensorSpatials)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub AddPlnButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddPlnButton.Click
        Try
            If User.ObjectExistsInList(Name2TextBox.Text, EMod.SensorSpatials) Then
                Throw New Exception("Name already exists")
            End If
            Dim S As New SensorE
            Select Case cbodir.SelectedIndex
                Case 0
                    ' For example, with index 1, Top 5, Mid1 0, Mid2 10, Bot1 0 and Bot2 4, the
                    ' corners are (0,5,0) and (10,5,4). That is a plane at Y = 5.
                    S.create_sensor(SensorE.STypeEnum.Plane _
                    , Name2TextBox.Text _
                    , TopTextBox.Text, Mid1TextBox.Text, Bot1TextBox.Text _
                    , TopTextBox.Text, Mid2TextBox.Text, Bot2TextBox.Text _
                    , "False", "0", "0")
                Case 1
                    S.create_sensor(SensorE.STypeEnum.Plane _
                    , Name2TextBox.Text _
                    , Mid1TextBox.Text, TopTextBox.Text, Bot1TextBox.Text _
                    , Mid2TextBox.Text, TopTextBox.Text, Bot2TextBox.Text _
                    , "False", "0", "0")
                Case 2
                    S.create_sensor(SensorE.STypeEnum.Plane _
                    , Name2TextBox.Text _
                    , Mid1TextBox.Text, Bot1TextBox.Text, TopTextBox.Text _
                    , Mid2TextBox.Text, Bot2TextBox.Text, TopTextBox.Text _
                    , "False", "0", "0")
            End Select
            SPlnsListBox.Items.Add(S)
            Name2TextBox.Text = "SPln_" & User.getNextNameIndex("SPln_", EMod.SensorSpatials)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub AddRegButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddRegButton.Click
        Try
            If User.ObjectExistsInList(Name3TextBox.Text, EMod.SensorSpatials) Then
                Throw New Exception("Name already exists")
            End If
            Dim S As New SensorE
            ' A region is stored as a box given by two opposite corners, taken from the 1 and 2
            ' text boxes.
            S.create_sensor(SensorE.STypeEnum.Region _
                , Name3TextBox.Text _
                , X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text _
                , X2TextBox.Text, Y2TextBox.Text, Z2TextBox.Text _
                , "False", "0", "0")
            SRegsListBox.Items.Add(S)
            Name3TextBox.Text = "SReg_" & User.getNextNameIndex("SReg_", EMod.SensorSpatials)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each of the three delete buttons deletes the sensor by the list entry's ToString name and
    ''' then drops the entry. Selections are copied first for the same reason as in
    ''' Add1DObjButton_Click.
    ''' </summary>
    Private Sub DelPtButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DelPtButton.Click
        Try
            Dim DelObjs As New List(Of Object)
            For Each obj As Object In SPtsListBox.SelectedItems
                DelObjs.Add(obj)
            Next
            Dim S As New SensorE
            For Each Obj As Object In DelObjs
                S.delete_sensor(SensorE.STypeEnum.Point, Obj.ToString)
                SPtsListBox.Items.Remove(Obj)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub DelPlnButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DelPlnButton.Click
        Try
            Dim DelObjs As New List(Of Object)
            For Each obj As Object In SPlnsListBox.SelectedItems
                DelObjs.Add(obj)
            Next
            Dim S As New SensorE
            For Each Obj As Object In DelObjs
                S.delete_sensor(SensorE.STypeEnum.Plane, Obj.ToString)
                SPlnsListBox.Items.Remove(Obj)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub DelRegButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DelRegButton.Click
        Try
            Dim DelObjs As New List(Of Object)
            For Each obj As Object In SRegsListBox.SelectedItems
                DelObjs.Add(obj)
            Next
            Dim S As New SensorE
            For Each Obj As Object In DelObjs
                S.delete_sensor(SensorE.STypeEnum.Region, Obj.ToString)
                SRegsListBox.Items.Remove(Obj)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the point coordinates are cleared; the proposed name in Name1TextBox is kept.
    ''' </summary>
    Private Sub ResetButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetButton.Click
        Try
            XTextBox.Text = ""
            YTextBox.Text = ""
            ZTextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub ResetPlnButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetPlnButton.Click
        Try
            TopTextBox.Text = ""
            Bot1TextBox.Text = ""
            Bot2TextBox.Text = ""
            Mid1TextBox.Text = ""
            Mid2TextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub ResetRegButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetRegButton.Click
        Try
            X1TextBox.Text = ""
            X2TextBox.Text = ""
            Y1TextBox.Text = ""
            Y2TextBox.Text = ""
            Z1TextBox.Text = ""
            Z2TextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' The model sensor has no object to name, so the second argument carries "True" on creation
    ''' and "False" on deletion.
    ''' </summary>
    Private Sub ModelCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModelCheckBox.CheckedChanged
        Try
            Dim S As New SensorE
            If ModelCheckBox.Checked Then
                S.create_sensor(SensorE.STypeEnum.Model, "True", "0", "0", "0", "0", "0", "0", "False", "0", "0")
            Else
                S.delete_sensor(SensorE.STypeEnum.Model, "False")
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the current mode is reloaded. The other modes rebuild their lists from EMod the next
    ''' time they are selected, because each switch calls its Load method.
    ''' </summary>
    Private Sub DeleteAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteAllButton.Click
        Try
            Dim Ent As New GlbBlk.SensorE
            Ent.delete_all_sensors()
            ' The view of the current mode is reloaded here so its lists drop the deleted
            ' sensors.
            If OneDRadioButton.Checked Then
                Load1D()
            ElseIf TwoDRadioButton.Checked Then
                Load2D()
            ElseIf ThreeDRadioButton.Checked Then
                Load3D()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try


    End Sub
    Private Sub AddSurfCtrButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddSurfCtrButton.Click
        Try
            ' Mirrors Add2DObjButton_Click: names are split on spaces, empty entries are skipped,
            ' surfaces already listed are skipped, and the sensor type is SurfaceCenter.
            Dim Names As String() = SurfCtrTextBox.Text.Split(" "c)
            Dim S As GlbSurface.Surface
            For i As Integer = 0 To Names.Length - 1
                If Names(i) <> "" Then
                    S = User.getSurfFromName(Names(i))
                    If Not SelSurfCtrListBox.Items.Contains(S) Then
                        Dim SenEnt As New SensorE
                        SenEnt.create_sensor(SensorE.STypeEnum.SurfaceCenter, S.ToString, "0", "0", "0", "0", "0", "0", "False", "0", "0")
                        SelSurfCtrListBox.Items.Add(S)
                    End If
                End If
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Remove2DObjButton_Click for surface-center sensors. No unselected list exists, so
    ''' removed surfaces leave the form.
    ''' </summary>
    Private Sub RemoveSurfCtrButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveSurfCtrButton.Click
        Try
            Dim RemObjs As New List(Of Object)
            For Each obj As Object In SelSurfCtrListBox.SelectedItems
                RemObjs.Add(obj)
            Next
            Dim S As New SensorE
            For Each Obj As Object In RemObjs
                S.delete_sensor(SensorE.STypeEnum.SurfaceCenter, Obj.ToString)
                SelSurfCtrListBox.Items.Remove(Obj)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Existing highlights are cleared first, so only the newly chosen surface stands out. The
    ''' Using block disposes the pen once the drawing and refresh are done.
    ''' </summary>
    Private Sub SelSurfCtrListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelSurfCtrListBox.SelectedIndexChanged
        Try
            If SelSurfCtrListBox.SelectedItem IsNot Nothing Then
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                Using HighlightPen As New Pen(EMod.HighlightColor)
                    Draw_Surface(SelSurfCtrListBox.SelectedItem, HighlightPen, True)
                    RefreshGraphics()
                End Using
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only block centers are highlighted; selecting a node draws nothing.
    ''' </summary>
    Private Sub Sel1DListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Sel1DListBox.SelectedIndexChanged
        Try
            If BlockRadioButton.Checked Then
                If Sel1DListBox.SelectedItem IsNot Nothing Then
                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                    Using HighlightPen As New Pen(EMod.HighlightColor)
                        Draw_Block(Sel1DListBox.SelectedItem, HighlightPen, False, True)
                        RefreshGraphics()
                    End Using
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected point's first corner into the coordinate boxes and highlights it. These
    ''' boxes also feed AddPtButton_Click, so adding after an edit creates a new point under the
    ''' proposed name instead of changing this one.
    ''' </summary>
    Private Sub SPtsListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SPtsListBox.SelectedIndexChanged
        Try
            If SPtsListBox.SelectedItem IsNot Nothing Then
                Dim SE As SensorE = CType(SPtsListBox.SelectedItem, SensorE)
                XTextBox.Text = CStr(SE.X1)
                YTextBox.Text = CStr(SE.Y1)
                ZTextBox.Text = CStr(SE.Z1)
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                Draw_SensorPoint(CType(SPtsListBox.SelectedItem, SensorE), True)
                RefreshGraphics()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
