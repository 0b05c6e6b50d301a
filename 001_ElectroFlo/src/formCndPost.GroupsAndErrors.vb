Option Strict Off
Imports System.Math
Imports System.ComponentModel

Partial Public Class formCndPost
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

    'Helper function for getCndBlksAndBCs, intended to remove repetitive code from that function
    Private Function getCndBlksAndBCs_helper(ByVal obj As Object, ByVal lstObjs As Object, ByVal lstRegNums As List(Of Integer), _
                                             ByVal lstRegs As List(Of Integer), ByRef bcAss As List(Of String), ByVal x1ind As Integer, ByVal x2ind As Integer _
                                             , ByVal y1ind As Integer, ByVal y2ind As Integer, ByVal z1ind As Integer, ByVal z2ind As Integer, ByVal AssStr As String) As Integer
        ' lstObjs is late bound under Option Strict Off, so the caller must pass a list offering
        ' Contains, Add and IndexOf with a start index.
        Dim i, j, k As Integer
        Dim RNum As Integer
        Dim objs_ind As Integer
        Dim count As Integer = 0

        'Loop through range of x, y, and z keypoints of block
        For i = x1ind To x2ind - 1
            ' As in the x loop, the upper keypoint index is exclusive, so a block from keypoint 2
            ' to 5 covers cells 2, 3 and 4.
            For j = y1ind To y2ind - 1
                For k = z1ind To z2ind - 1
                    ' CondGrid holds one value per cell, and GrpAssocs maps it to the group number
                    ' compared with lstRegs.
                    RNum = GrpAssocs(CondGrid(i, j, k))
                    'If region belongs to a selected group...
                    If lstRegs.Contains(RNum) Then
                        'Checks to see if the object, obj, is in the list of objects, lstObjs
                        If lstObjs.Contains(obj) = False Then
                            'If the object is not in the list of objects, then it is added to both lstObjs
                            '   and the list of region numbers, lstRegNums
                            lstObjs.Add(obj)
                            lstRegNums.Add(RNum)
                            bcAss.Add(AssStr)
                            count = count + 1

                            'If the object being added is a voltage, then add the correspondending region number
                            '   to the voltage dictionary if it does not already exit
                            If TypeOf obj Is BCVoltage.Voltage Then
                                Dim volName = CType(obj, BCVoltage.Voltage).Name
                                If voltRegs.ContainsKey(volName) Then
                                    ' The last region met for a voltage name overwrites earlier
                                    ' ones, so voltRegs keeps one region per name.
                                    voltRegs.Item(volName) = RNum
                                Else
                                    voltRegs.Add(volName, RNum)
                                End If
                            End If

                            'If the object is in list of bounds, check to see if the associated region number
                            '   is the same as the current region number, RNum. If it is, then do nothing. If the
                            '   number is different, then check to see if each other region number associated with
                            '   the boundary is the same as RNum
                        Else
                            Dim RNumMatch As Boolean = False
                            objs_ind = lstObjs.IndexOf(obj)
                            ' One object can sit in lstObjs several times, once per distinct pair
                            ' of region number and AssStr, so every occurrence is checked before a
                            ' pair counts as new. lstObjs, lstRegNums and bcAss must stay the same
                            ' length and in step.
                            If lstRegNums(objs_ind) = RNum AndAlso bcAss(objs_ind) = AssStr Then
                                RNumMatch = True
                            Else
                                ' IndexOf with a start index resumes after the last hit and
                                ' returns -1 when no occurrence is left, which ends the While.
                                objs_ind = lstObjs.IndexOf(obj, objs_ind + 1)
                                While RNumMatch = False AndAlso objs_ind <> -1
                                    If lstRegNums(objs_ind) = RNum AndAlso bcAss(objs_ind) = AssStr Then
                                        RNumMatch = True
                                    Else
                                        objs_ind = lstObjs.IndexOf(obj, objs_ind + 1)
                                    End If
                                End While
                                'If the object was not found in the list of objects, add it to the list.
                                If RNumMatch = False Then
                                    lstObjs.Add(obj)
                                    lstRegNums.Add(RNum)
                                    bcAss.Add(AssStr)
                                    count = count + 1

                                    If TypeOf obj Is BCVoltage.Voltage Then
                                        Dim volName = CType(obj, BCVoltage.Voltage).Name
                                        If voltRegs.ContainsKey(volName) Then
                                            voltRegs.Item(volName) = RNum
                                        Else
                                            voltRegs.Add(volName, RNum)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        Next
        ' Only new entries count; an object already listed for this region and AssStr adds
        ' nothing.
        Return count
    End Function


    'This function loops through each block and checks to see if it belongs to a group selected by the user. If it does, then
    '   the block is added to the list and the region number corresponding to this group are added to the list. If the group is in the list,
    '   then the region number is checked to see if it matches with the region number currently being tested. If they do not match, then the
    '   region number list is checked. If any region number from the list matches the current region number, then the block is added to
    '   the list of blocks and the region number associated with that block is added to the list.
    Sub getCndBlks(ByRef blks As List(Of String), ByRef blkRnums As List(Of Integer), ByVal lstRegs As List(Of Integer))
        Dim i, j, k As Integer

        For i = 0 To CondGrid.GetUpperBound(0)
            For j = 0 To CondGrid.GetUpperBound(1)
                For k = 0 To CondGrid.GetUpperBound(2)
                    'If the region that it belongs to is included into the group assocations selection
                    If lstRegs.Contains(GrpAssocs(CondGrid(i, j, k))) Then
                        'Get all blocks at keypoint
                        If EMod.MeshProperties.KeyPntsX(i).Blocks.Count > 0 Then
                            For Each blk In EMod.MeshProperties.KeyPntsX(i).Blocks
                                If EMod.MeshProperties.KeyPntsY(j).Blocks.Contains(blk) AndAlso _
                                        EMod.MeshProperties.KeyPntsZ(k).Blocks.Contains(blk) Then
                                    'Only if the block is actually assoicated with the keypoint, add the block into the list of blocks
                                    If blk.getX1KeyIndex = i AndAlso blk.getY1KeyIndex = j AndAlso _
                                            blk.getZ1KeyIndex = k Then
                                        ' Blocks are kept unique by their ToString text, and
                                        ' blkRnums gets one entry per added block at the same
                                        ' index.
                                        If Not blks.Contains(blk.ToString) Then
                                            blks.Add(blk.ToString)
                                            blkRnums.Add(GrpAssocs(CondGrid(i, j, k)))
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            Next
        Next
    End Sub

    Private Sub BCsAssocButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BCsAssocButton.Click
        Try
            Dim lstBlocks = New List(Of GlbBlk.Block)
            Dim lstBlkRegNum = New List(Of Integer)
            Dim lstBCs = New List(Of GlbBC.BC)
            Dim lstBCRegNum = New List(Of Integer)
            Dim lstBCGeom = New List(Of String)
            Dim lstNodes = New List(Of GlbLink.Node)
            Dim lstNdRegNum = New List(Of Integer)
            Dim CndFrm As New Form
            CndFrm.Text = "Electrical Conductors Report"
            CndFrm.Width = 500
            CndFrm.Height = 700
            Dim Tbox As New TextBox
            Tbox.Multiline = True
            Tbox.Dock = DockStyle.Fill
            Tbox.ScrollBars = ScrollBars.Vertical
            Tbox.Font = New Drawing.Font(Drawing.FontFamily.GenericSerif, 15, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)

            CndFrm.Controls.Add(Tbox)

            'Get the blocks that are selected by user and get the first object assigned to block
            getCndBlksAndBCs(lstBlocks, lstBlkRegNum, lstBCs, lstBCRegNum, lstBCGeom, lstGrpNums, lstNodes, lstNdRegNum)

            Tbox.Text += "              Electrical Conductors Report" & vbCrLf
            Tbox.Text += "--------------------  Elec. BCs   --------------------" & vbCrLf

            'Now get the errors
            For i = 0 To lstGrpNums.Count - 1
                Dim regNum As Integer = lstGrpNums(i)
                Dim currentTotal As String = ""
                ' condBCRNum is the 1-based position in lstGrpNums, and it is what getCndRegErrs
                ' and the print loops below match against.
                Dim condBCRNum = i + 1
                Dim lstErrors As New List(Of String)

                lstErrors.AddRange(getCndRegErrs(condBCRNum, lstBCs, lstBCRegNum, lstNodes, lstNdRegNum, currentTotal, lstErrors))

                Tbox.Text += " --------- Conductor Region " & condBCRNum & " ------------" & vbCrLf

                'Now print out the Boundary Conditions
                For j = 0 To lstBCs.Count - 1
                    ' Regions are numbered by their 1-based position in lstGrpNums, not by group
                    ' number. With lstGrpNums = {7, 3}, a BC in group 3 gives 2 and prints under
                    ' Conductor Region 2. A group missing from lstGrpNums gives 0 and never
                    ' prints.
                    Dim bcRegNum As Integer = lstGrpNums.IndexOf(lstBCRegNum(j)) + 1
                    If bcRegNum = condBCRNum Then
                        Dim bc As GlbBC.BC = lstBCs(j)
                        Tbox.Text += bc.GetType.Name & "-" & bc.Name & " " & "at" & " " & lstBCGeom(j) & vbCrLf
                    End If
                Next

                For j = 0 To lstNodes.Count - 1
                    Dim NodeRegIndex As Integer = lstGrpNums.IndexOf(lstNdRegNum(j)) + 1

                    If NodeRegIndex = condBCRNum Then
                        Dim nd = lstNodes(j)
                        Dim strVoltOrCurrent = ""
                        Dim strValue = ""
                        If nd.blnVoltage Then
                            strVoltOrCurrent = "Voltage "
                            ' The value is printed only when DataSW is 0; otherwise the line shows
                            ' the node name alone.
                            If nd.Voltage.DataSW = 0 Then strValue = " = " & nd.Voltage.Value & " " & EMod.VoltageUnit.Name
                        Else
                            strVoltOrCurrent = "Current "
                            If nd.Current.DataSW = 0 Then strValue = " = " & nd.Current.Value & " " & EMod.CurrentUnit.Name
                        End If

                        Tbox.Text += strVoltOrCurrent & "Node-" & nd.Name & strValue & vbCrLf
                    End If
                Next

                Tbox.Text += "Current Total = " & currentTotal & vbCrLf
                For Each errStr In lstErrors
                    Tbox.Text += errStr & vbCrLf
                Next
            Next

            Tbox.Text += "----------------------------------------------------" + vbCrLf
            Tbox.Text += "                        End Report" & vbCrLf

            ' This puts the caret at the end with nothing selected, so the report text is not
            ' highlighted when the form opens.
            Tbox.Select(Tbox.Text.Length, 0)
            ' Show opens the report modeless, so it stays open alongside the panel.
            CndFrm.Show()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    'Given a block, this function returns a list of all the electrical conductor bc's assigned to the block and its surfaces
    Private Function getElecBCsOfBlock(ByVal blk_ As GlbBlk.Block, ByRef lstBCgeom As List(Of String)) As List(Of GlbBC.BC)
        Dim tmp As New List(Of GlbBC.BC)

        ' Each BC added here gets one lstBCgeom entry at the same index, naming the block or
        ' surface it sits on.
        For Each bc In blk_.BCList
            If bc.Include Then
                If TypeOf bc Is BCCurrent.Current Then
                    tmp.Add(bc)
                    lstBCgeom.Add(blk_.ToString)
                ElseIf TypeOf bc Is BCVoltage.Voltage Then
                    tmp.Add(bc)
                    lstBCgeom.Add(blk_.ToString)
                ElseIf TypeOf bc Is BCPointSource.PointSource Then
                    Dim PS As BCPointSource.PointSource = bc
                    ' Point sources count only when set to a current or voltage source. The
                    ' surface loop below does not look at point sources.
                    If PS.SourceSW = BCPointSource.PSrcTypeEnum.Current OrElse PS.SourceSW = BCPointSource.PSrcTypeEnum.Voltage Then
                        tmp.Add(bc)
                        lstBCgeom.Add(blk_.ToString)
                    End If
                End If
            End If
        Next

        Dim srf As GlbSurface.Surface
        ' BSurfaces_array is read at indexes 1 to 6; index 0 is not read here.
        For i = 1 To 6 'Loop through all surfaces that have electrical conductor assigned to it
            srf = blk_.BSurfaces_array(i)
            For Each bc In srf.BCList
                If bc.Include Then
                    If TypeOf bc Is BCCurrent.Current Then
                        tmp.Add(bc)
                        lstBCgeom.Add(srf.ToString)
                    ElseIf TypeOf bc Is BCVoltage.Voltage Then
                        tmp.Add(bc)
                        lstBCgeom.Add(srf.ToString)
                    End If
                End If
            Next
        Next

        Return tmp
    End Function

    Private Sub CreateGroupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateGroupButton.Click
        Try
            Dim lstBlocks = New List(Of GlbBlk.Block)
            Dim lstBlkRegNum = New List(Of Integer)
            Dim lstBCs = New List(Of GlbBC.BC)
            Dim lstBCRegNum = New List(Of Integer)
            Dim lstBCGeom = New List(Of String)
            Dim lstNodes = New List(Of GlbLink.Node)
            Dim lstNdRegNum = New List(Of Integer)

            'Get the blocks that are selected by user and get the first object assigned to block
            getCndBlksAndBCs(lstBlocks, lstBlkRegNum, lstBCs, lstBCRegNum, lstBCGeom, lstSelRegs, lstNodes, lstNdRegNum)

            Dim AddGrpForm As New Form
            Dim AddBttn As New Button
            Dim GrpsBx As New ComboBox

            AddGrpForm.Controls.Add(GrpsBx)
            AddGrpForm.Controls.Add(AddBttn)

            AddBttn.Top = GrpsBx.Top + GrpsBx.Height + 3
            AddBttn.DialogResult = Windows.Forms.DialogResult.OK
            AddBttn.Text = "Add"
            AddGrpForm.Width = GrpsBx.Width + 15
            AddGrpForm.Height = AddBttn.Top + AddBttn.Height + 35
            AddGrpForm.Text = "Add to Group"
            AddGrpForm.ControlBox = True
            AddGrpForm.MinimizeBox = False
            AddGrpForm.MaximizeBox = False
            AddGrpForm.AcceptButton = AddBttn

            'Add all the groups in the model into the group combo box
            For Each grp In EMod.Groups
                GrpsBx.Items.Add(grp)
            Next

            'Shows the form to allow user to choose which groups to add the selected items to
            Dim dlgRes = AddGrpForm.ShowDialog
            Dim grpName As String = GrpsBx.Text
            AddGrpForm.Dispose()
            If dlgRes = Windows.Forms.DialogResult.OK Then
                'Make sure there is at least one item added to group
                If lstBlocks.Count = 0 And lstBCs.Count = 0 Then Throw New Exception("No objects selected to add to the group")

                ' Reaching here requires at least one block or BC. The exception above is caught
                ' below and shown to the user, and no group is created.
                Dim NewGrp = New GlbGroup.Group
                Dim lstMem As String = "" 'This string will contain all the objects that are assigned to a group
                Dim lstSolids = New List(Of GlbGeom.Solid)
                Dim lstBCsInGroup = New List(Of GlbBC.BC)
                Dim lstNodesInGroup = New List(Of GlbLink.Node)

                ' Blocks contribute their solid rather than themselves. Solids, BCs and nodes are
                ' each listed once, even when several selected regions share them.
                For Each blk In lstBlocks
                    If lstSolids.Contains(blk.Solid) = False Then lstSolids.Add(blk.Solid)
                Next
                For Each bc In lstBCs
                    If lstBCsInGroup.Contains(bc) = False Then lstBCsInGroup.Add(bc)
                Next
                For Each nd In lstNodes
                    If lstNodesInGroup.Contains(nd) = False Then lstNodesInGroup.Add(nd)
                Next

                'We're going to include the solid, only because it would increase the speed of drawing a group when they make groups and want 
                '   to show a specific group on thier own.
                For Each sld In lstSolids
                    Dim strName As String = ""
                    Dim strType As String = ""
                    strName = sld.Name
                    strType = sld.GetType.Name
                    ' Members are written as "[Type Name]" entries joined into one string for
                    ' create_group.
                    lstMem += "[" + strType + " " + strName + "]"
                Next
                For Each boundcond In lstBCsInGroup
                    Dim strName As String = ""
                    Dim strType As String = ""
                    strName = boundcond.Name
                    strType = boundcond.GetType.Name
                    lstMem += "[" + strType + " " + strName + "]"
                Next
                For Each nd In lstNodesInGroup
                    Dim sName As String = ""
                    Dim sType As String = "Node"
                    sName = nd.Name
                    lstMem += "[" + sType + " " + sName + "]"
                Next
                ' A link is added when lnkCondReg maps it, through GrpAssocs, to a selected
                ' region. Links absent from lnkCondReg are left out.
                For Each lnk As GlbLink.Link In EMod.Links.Values
                    If lnkCondReg.ContainsKey(lnk.Name) Then
                        Dim condRegNum = GrpAssocs(lnkCondReg(lnk.Name))
                        If lstSelRegs.Contains(condRegNum) Then
                            lstMem += "[Link " + lnk.Name + "]"
                        End If
                    End If
                Next

                'Now add membership into new group
                NewGrp.create_group(grpName, lstMem)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    'This function performs various tests to make sure that circuit is structured properly. The
    '   function returns a list of strings containing the warnings given to the user.
    Private Function getCndRegErrs(ByVal regNum As Integer, ByRef bcs As List(Of GlbBC.BC), ByRef bcRnums As List(Of Integer), _
                                   ByVal nds As List(Of GlbLink.Node), _
                                   ByVal ndRNums As List(Of Integer), ByRef currentTotal As String, ByRef lstWarns As List(Of String)) As List(Of String)

        'This stores the errors
        Dim lstError As New List(Of String)
        Dim cndBCs = New List(Of GlbBC.BC)
        Dim cndVolts = New List(Of BCVoltage.Voltage)
        Dim cndCrnts = New List(Of BCCurrent.Current)
        Dim cndExterneds = New List(Of BCExternalWire.ExternalWire)
        Dim cndPS = New List(Of BCPointSource.PointSource)
        Dim lstCndNds = New List(Of GlbLink.Node)
        Dim lstCrntNs = New List(Of GlbLink.Node)
        Dim lstVoltNs = New List(Of GlbLink.Node)

        For i = 0 To bcs.Count - 1
            ' This uses the same 1-based position rule as the report: regNum is the region's
            ' position in lstGrpNums plus 1, not its group number.
            If lstGrpNums.IndexOf(bcRnums(i)) + 1 = regNum Then
                Dim bc As GlbBC.BC = bcs(i)

                cndBCs.Add(bc)

                If TypeOf bc Is BCVoltage.Voltage Then
                    cndVolts.Add(CType(bc, BCVoltage.Voltage))
                ElseIf TypeOf bc Is BCCurrent.Current Then
                    cndCrnts.Add(CType(bc, BCCurrent.Current))
                ElseIf TypeOf bc Is BCExternalWire.ExternalWire Then
                    cndExterneds.Add(CType(bc, BCExternalWire.ExternalWire))
                ElseIf TypeOf bc Is BCPointSource.PointSource Then
                    cndPS.Add(CType(bc, BCPointSource.PointSource))
                End If
            End If
        Next

        For i = 0 To nds.Count - 1
            If lstGrpNums.IndexOf(ndRNums(i)) + 1 = regNum Then


                Dim nd As GlbLink.Node = nds(i)

                lstCndNds.Add(nd)

                If nd.blnVoltage = True Then
                    lstVoltNs.Add(nd)
                Else
                    lstCrntNs.Add(nd)
                End If

            End If
        Next

        ' BCs and nodes both count as sources here, and a region with 0 or 1 of them is reported.
        Dim numOfBCs As Integer = cndBCs.Count + lstCndNds.Count

        If numOfBCs <= 1 Then lstError.Add("Cnd. " & regNum & " has " & numOfBCs & " BC(s)")

        Dim currSum As Single = 0.0F
        Dim varCrntExist = False

        ' The first current with DataSW = 1 stops this loop, so currSum then holds only the fixed
        ' currents met before it. The total text is then marked as incomplete.
        For Each crnt In cndCrnts
            If crnt.DataSW = 1 Then
                varCrntExist = True
                Exit For
            Else
                currSum += crnt.CurrentValue
            End If
        Next

        For Each eWire In cndExterneds
            currSum += eWire.current
        Next

        For Each crntNd In lstCrntNs
            If crntNd.Current.DataSW = 1 Then
                varCrntExist = True
                Exit For
            Else
                currSum += crntNd.Current.Value
            End If
        Next

        currentTotal = currSum & " " & EMod.CurrentUnit.Name
        If varCrntExist Then currentTotal += " (at least one current is variable and cannot be added)"

        Dim numVols As Integer = cndVolts.Count + lstVoltNs.Count

        ' Current balance is checked only when the region has no voltage source and every current
        ' is fixed. With EMod.Tolerance 0.001, currents 2 and -1.5 sum to 0.5 and are reported as
        ' an error.
        If numVols = 0 Then
            If varCrntExist = False Then
                If (currSum > EMod.Tolerance Or currSum < -EMod.Tolerance) Then
                    lstError.Add("Currents in Cnd. " & regNum & " do not add up to 0")
                End If
            End If

        Else
            ' Despite its name, firstIsVariable becomes True at the first fixed voltage met in the
            ' passes below, and every later fixed voltage is compared with that one.
            Dim firstIsVariable = False
            Dim voltSet = False
            Dim volts As Single

            ' A fixed voltage on a BC is preferred over a voltage node as the reference. If no
            ' voltage is fixed, the consistency check does not run.
            For Each volt In cndVolts
                If volt.DataSW = 0 Then
                    voltSet = True
                    volts = volt.VoltageValue
                    Exit For
                End If
            Next

            If voltSet = False Then
                For Each iNd In lstVoltNs
                    If iNd.Voltage.DataSW = 0 Then
                        volts = iNd.Voltage.Value
                        voltSet = True
                        Exit For
                    End If
                Next
            End If

            If voltSet Then
                For Each volt In cndVolts
                    If volt.DataSW = 0 Then
                        If firstIsVariable = False Then
                            volts = volt.VoltageValue
                            firstIsVariable = True
                        Else
                            ' Values are compared exactly as Single, without EMod.Tolerance, and
                            ' at most one warning is added per list.
                            If volt.VoltageValue <> volts Then
                                lstWarns.Add("Cnd. " & regNum & " has at least 2 voltages of different voltage value")
                                Exit For
                            End If
                        End If
                    End If
                Next
                For Each condNd In lstVoltNs
                    If condNd.Voltage.DataSW = 0 Then
                        If firstIsVariable = False Then
                            volts = condNd.Voltage.Value
                            firstIsVariable = True
                        Else
                            If condNd.Voltage.Value <> volts Then
                                lstWarns.Add("Cnd. " & regNum & " has at least 2 voltages of different voltage value")
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
        End If

        Return lstError
    End Function

    Private Sub ErrorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorButton.Click

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' The flag is cleared in Finally, so drawing resumes even when loading throws.
            GlbDrawE.LoadingSoDontDraw = True
            LoadElectricalConnection(False, True)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            GlbDrawE.LoadingSoDontDraw = False
        End Try
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Progress can arrive when no loading form exists. The text goes to the first control of
        ' frmLoading, and a failed update is ignored so loading continues.
        If IsNothing(frmLoading) Then Return
        Try
            frmLoading.Controls.Item(0).Text = "Loading Electric Connection..." & e.ProgressPercentage.ToString & "% done"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The order of lstGrpNums sets the conductor region numbers used by the report and by
    ''' getCndRegErrs, so changing the scan order renumbers the regions. Group 0 is never listed.
    ''' </summary>
    Public Sub setLstGrpNums()
        'First we get the group numbers for each regions from the highest level region
        lstGrpNums.Clear()
        For i = 0 To CondGrid.GetUpperBound(0)
            For j = 0 To CondGrid.GetUpperBound(1)
                For k = 0 To CondGrid.GetUpperBound(2)
                    Dim regNum = GrpAssocs(CondGrid(i, j, k))
                    If regNum <> 0 AndAlso lstGrpNums.Contains(regNum) = False Then
                        lstGrpNums.Add(regNum)
                    End If
                Next
            Next
        Next

        'Now do the same for lowest level regions
        For Each sElt In s2dInfo.Sol2dsElts
            ' 2D elements carry their group in cndGrp and go through the same GrpAssocs mapping.
            ' Groups found only here are numbered after every group found in the grid.
            Dim regNum = GrpAssocs(sElt.cndGrp)
            If regNum <> 0 AndAlso lstGrpNums.Contains(regNum) = False Then
                lstGrpNums.Add(regNum)
            End If
        Next
    End Sub
End Class
