' Sorts a model's blocks, boundary conditions and link nodes into electrically conducting groups,
' and rates each group as active, inactive or in error. The results go to the form's list box and
' to the session window. getLstCndErrsAndRegStrs and getCondRegionsWithBCs both use
' getCondRegionsWithBCs_helper to decide which groups carry enough conditions, and they share the
' form fields lstGrpNums, RegsWithBCs, RegErrs and CndRegAvgVolt. setCondRegMeshMatrixNegBCs turns
' the same grouping into the per-cell MeshGrid, where a positive value is a region number and a
' negated value marks a cell holding a voltage condition; getCondGrpMeshMatLines flattens that
' grid. The mesh builders call setLstGrpNums and EMod.MeshProperties.mesh before reading CondGrid
' and the key points, so those must run first.
Imports ElectroFlo.ControlTemplates
Imports ElectroFlo.GlbGeom
Imports XPTable.Models
Imports System.Math
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbDefinition
Imports System.Runtime.InteropServices

Partial Public Class formCndPost
    Inherits ControlTemplate




    ''' <summary>
    ''' Runs when the background work finishes: it rebuilds the region list, closes the loading form
    ''' and reports non-conducting associations, BC errors and BC warnings in one session-window
    ''' message.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Any exception is written to the session window through User.PrintErr with no rethrow.
        Try


            'Add warnings and errors here
            SelectedListBox.Items.Clear()
            ExistingListBox.Items.Clear()


            Dim lstCndErrs As New List(Of String)
            Dim lstRegStrs As New List(Of String)
            Dim lstCndWarns As New List(Of String)
            Dim lstWarns As New List(Of String)
            ' The third list receives copies of the non-conducting association messages, but the
            ' report below reads the form-level lstNonConductingAssocs directly for that section.
            getLstCndErrsAndRegStrs(lstCndErrs, lstRegStrs, lstCndWarns, lstWarns)

            For Each RegStr As String In lstRegStrs
                ExistingListBox.Items.Add(RegStr)
            Next

            ' The loading form is closed before the message box further down can appear, and
            ' DoEvents handles pending window messages so the close takes effect first.
            If Not frmLoading Is Nothing Then
                frmLoading.Close()
            End If
            User.DoEvents()


            ' The report is built only when at least one of the three lists is non-empty; sections
            ' appear in the fixed order associations, errors, warnings.
            If lstNonConductingAssocs.Count > 0 OrElse lstCndErrs.Count > 0 OrElse lstWarns.Count > 0 Then

                Dim strErrs As String = ""

                If lstNonConductingAssocs.Count > 0 Then
                    strErrs &= "---Non-conducting Associations---" & vbNewLine
                    For Each regWarnStr In lstNonConductingAssocs
                        strErrs = strErrs & regWarnStr & vbNewLine
                    Next
                End If

                If lstCndErrs.Count > 0 Then
                    strErrs &= "---Conductive Region BC Errors---" & vbNewLine
                    For Each regErrStr In lstCndErrs
                        strErrs = strErrs & regErrStr & vbNewLine
                    Next
                End If

                If lstWarns.Count > 0 Then
                    strErrs &= "---Conductive Region BC Warnings---" & vbNewLine
                    For Each regErrStr In lstWarns
                        strErrs = strErrs & regErrStr & vbNewLine
                    Next
                End If

                ' The title depends on which kinds were found, e.g. one BC error plus one warning
                ' gives "errors and warnings", while warnings alone give "warnings".
                Dim strTitle As String = "errors"

                If lstNonConductingAssocs.Count > 0 OrElse lstCndErrs.Count > 0 Then
                    If lstWarns.Count > 0 Then
                        strTitle = "errors and warnings"
                    Else
                        strTitle = "errors"
                    End If
                Else
                    strTitle = "warnings"
                End If


                User.PrintWarn("----The following " & strTitle & " were found relating to the electrical conducting regions----" & vbNewLine & strErrs)

                MsgBox("Check the session window for " & strTitle & " encountered")
            End If


            ' The horizontal scroll values are reset only while the display check box is ticked.
            If DisplayCheckBox.Checked Then
                setHScrollValues()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the per-region summary strings and collects the error, association and warning
    ''' messages. It reads the conductor groups from lstGrpNums and finds groups with enough
    ''' conditions through the helper. It then checks each such group with getCndRegErrs and removes
    ''' errored groups from RegsWithBCs before returning.
    ''' </summary>
    Public Sub getLstCndErrsAndRegStrs(ByRef cndBCErrs As List(Of String), ByRef regStrs As List(Of String), ByRef nonCondAss As List(Of String), ByRef lstWarns As List(Of String))

        ' RegErrs is recreated on each call and holds conductor group numbers, not 1-based region
        ' positions.
        RegErrs = New List(Of Integer)

        lstSelRegs.Clear()
        ' setLstGrpNums refreshes lstGrpNums; its order fixes the 1-based region numbers shown in
        ' the list box.
        setLstGrpNums()
        Dim lstBlks As New List(Of GlbBlk.Block)
        Dim lstBlkGroupNums As New List(Of Integer)
        Dim lstBCs As New List(Of GlbBC.BC)
        Dim lstBCGroupNums As New List(Of Integer)
        Dim lstBCsUsed As New List(Of String)
        Dim lstNodes As New List(Of GlbLink.Node)
        Dim lstNdGroupNums As New List(Of Integer)


        ' Each BC and node list is matched by index with a list of group numbers, so lstBCs(i)
        ' belongs to group lstBCGroupNums(i), and the same holds for nodes.
        getCndBlksAndBCs(lstBlks, lstBlkGroupNums, lstBCs, lstBCGroupNums, lstBCsUsed, lstGrpNums, lstNodes, lstNdGroupNums)

        RegsWithBCs = getCondRegionsWithBCs_helper(lstBCs, lstBCGroupNums, lstNodes, lstNdGroupNums)

        ' CheckForNonConductingAssocs fills the form-level lstNonConductingAssocs from s2dInfo
        ' before it is copied out.
        Call CheckForNonConductingAssocs(s2dInfo)
        For Each nonCondAssoc In lstNonConductingAssocs
            nonCondAss.Add(nonCondAssoc)
        Next


        For regIndex = 0 To lstGrpNums.Count - 1

            ' cndRegNum is the 1-based display position passed to getCndRegErrs, while curRegNum
            ' is the group number used by RegsWithBCs, RegErrs and the BC group lists.
            Dim cndRegNum As Integer = regIndex + 1
            Dim curRegNum As Integer = lstGrpNums.Item(regIndex)

            Dim blnHasBCs As Boolean = RegsWithBCs.Contains(curRegNum)
            Dim strReg As String = ""
            Dim lstRegErrs As List(Of String)
            Dim strActive As String = "Inactive "
            ' Only groups that passed the helper's threshold are checked for errors; the rest stay
            ' "Inactive" without any check.
            If blnHasBCs Then
                Dim regionName As String = ""
                lstRegErrs = getCndRegErrs(cndRegNum, lstBCs, lstBCGroupNums, lstNodes, lstNdGroupNums, regionName, lstWarns)
                If lstRegErrs.Count > 0 Then
                    strActive = "-Error "
                    For Each strErr In lstRegErrs
                        cndBCErrs.Add(strErr)
                    Next
                    RegErrs.Add(curRegNum)
                Else
                    strActive = "Active "
                End If

            Else
                strActive = "Inactive "
            End If
            ' For example, the second region with no errors becomes "Active 2", and the suffix
            ' below may extend it to "Active 2 #BCs (1 Currents, 2 Voltages)".
            strReg = strActive & cndRegNum

            Dim numCreg As Integer = 0
            Dim numVreg As Integer = 0
            For bcIndex = 0 To lstBCs.Count - 1
                If lstBCGroupNums.Item(bcIndex) <> curRegNum Then
                    Continue For
                End If

                Dim cBC As GlbBC.BC = lstBCs.Item(bcIndex)


                ' Current and ExternalWire BCs count as currents; every other BC type in the
                ' group, point sources of either kind included, counts as a voltage here.
                If TypeOf cBC Is BCCurrent.Current Then
                    numCreg += 1
                ElseIf TypeOf cBC Is BCExternalWire.ExternalWire Then
                    numCreg += 1
                Else
                    numVreg += 1
                End If


            Next

            For ndIndex = 0 To lstNodes.Count - 1
                If lstNdGroupNums.Item(ndIndex) <> curRegNum Then
                    Continue For
                End If

                Dim cnd = lstNodes.Item(ndIndex)
                ' Link nodes count as voltages when blnVoltage is set and as currents otherwise.
                If cnd.blnVoltage Then
                    numVreg += 1
                Else
                    numCreg += 1
                End If

            Next

            ' The count suffix is added only when the group has at least one BC or node, and each
            ' part appears only when its count is non-zero.
            If numCreg > 0 OrElse numVreg > 0 Then
                strReg &= " #BCs ("
                If numCreg > 0 Then
                    strReg &= numCreg & " Currents"
                End If
                If numVreg > 0 Then
                    If numCreg > 0 Then
                        strReg &= ", "
                    End If
                    strReg &= numVreg & " Voltages"

                End If
                strReg &= ")"
            End If

            regStrs.Add(strReg)


        Next

        ' Errored groups are removed only after the loop, so every group's status above is judged
        ' against the full set from the helper.
        For Each curRegNo In RegErrs
            RegsWithBCs.Remove(curRegNo)
        Next

    End Sub

    Function getCondRegionOfPoint(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Integer
        'Returns zero if there is a problem
        Try

            getCondRegionOfPoint = 0
        Catch ex As Exception
            getCondRegionOfPoint = 0
        End Try
    End Function

    ''' <summary>
    ''' Scores each conductor group by its conditions and returns the group numbers whose score
    ''' exceeds one. Voltage BCs, voltage point sources and voltage nodes score 1 each. Anything
    ''' else scores 2. The BC and node lists are matched with their group-number lists by index, and
    ''' none of the arguments is changed.
    ''' </summary>
    Private Function getCondRegionsWithBCs_helper(ByRef bcs As List(Of GlbBC.BC), ByRef bcRnums As List(Of Integer), ByVal nds As List(Of GlbLink.Node), ByVal ndRNums As List(Of Integer)) As List(Of Integer)

        Dim lstRetReg As New List(Of Integer)

        Dim lstBCCount As New List(Of Integer)

        ' One zero counter is made per entry of lstGrpNums, so lstBCCount(i) belongs to group
        ' lstGrpNums(i).
        For Each lCndNum As Integer In lstGrpNums
            lstBCCount.Add(0)
        Next

        For lstIndex As Integer = 0 To lstBCCount.Count - 1 'Number of conductor regions
            For bcIndex As Integer = 0 To bcRnums.Count - 1 'all conductor BCs
                If lstGrpNums.Item(lstIndex) = bcRnums.Item(bcIndex) Then 'The BC is part of this regions
                    ' A current-type condition alone is enough to pass, while voltages need a
                    ' pair, since one voltage scores only 1.
                    If TypeOf bcs.Item(bcIndex) Is BCVoltage.Voltage OrElse (TypeOf bcs.Item(bcIndex) Is BCPointSource.PointSource AndAlso CType(bcs.Item(bcIndex), BCPointSource.PointSource).SourceSW = BCPointSource.PSrcTypeEnum.Voltage) Then
                        lstBCCount.Item(lstIndex) += 1
                    Else
                        lstBCCount.Item(lstIndex) += 2
                    End If
                End If
            Next

            For ndIndex = 0 To ndRNums.Count - 1
                If lstGrpNums.Item(lstIndex) = ndRNums.Item(ndIndex) Then
                    If nds.Item(ndIndex).blnVoltage Then
                        lstBCCount.Item(lstIndex) += 1
                    Else
                        lstBCCount.Item(lstIndex) += 2
                    End If
                End If
            Next
        Next

        For lstIndex As Integer = 0 To lstGrpNums.Count - 1
            Dim curReg As Integer = lstGrpNums.Item(lstIndex)
            ' For example, one voltage scores 1 and is left out, two voltages score 2 and one
            ' voltage plus one current score 3; both of those are returned.
            If lstBCCount.Item(lstIndex) > 1 Then
                lstRetReg.Add(curReg)
            End If
        Next

        getCondRegionsWithBCs_helper = lstRetReg
    End Function

    ''' <summary>
    ''' Recomputes RegsWithBCs through the helper and fills CndRegAvgVolt with the mean fixed
    ''' voltage of each returned group. It reassigns RegsWithBCs, so groups removed for errors by
    ''' getLstCndErrsAndRegStrs are present again after this call.
    ''' </summary>
    Function getCondRegionsWithBCs() As List(Of Integer)

        Dim lstBlks As New List(Of GlbBlk.Block)
        Dim lstBlkNums As New List(Of Integer)
        Dim lstBCs As New List(Of GlbBC.BC)
        Dim lstBCGroupNums As New List(Of Integer)
        Dim lstBCsUsed As New List(Of String)
        Dim lstNodes As New List(Of GlbLink.Node)
        Dim lstNdGroupNums As New List(Of Integer)


        getCndBlksAndBCs(lstBlks, lstBlkNums, lstBCs, lstBCGroupNums, lstBCsUsed, lstGrpNums, lstNodes, lstNdGroupNums)

        RegsWithBCs = getCondRegionsWithBCs_helper(lstBCs, lstBCGroupNums, lstNodes, lstNdGroupNums)

        Dim d_CndRegNum_lstV As New Generic.Dictionary(Of Integer, List(Of Single))

        For bcIndex As Integer = 0 To lstBCs.Count - 1
            Dim curBC = lstBCs.Item(bcIndex)
            If TypeOf curBC Is BCVoltage.Voltage Then
                Dim volBC As BCVoltage.Voltage = curBC
                ' Only voltage BCs with DataSW of 0 contribute their single VoltageValue; any
                ' other setting is skipped.
                If volBC.DataSW <> 0 Then
                    Continue For
                End If
                Dim lstV As List(Of Single)
                If d_CndRegNum_lstV.ContainsKey(lstBCGroupNums(bcIndex)) Then
                    lstV = d_CndRegNum_lstV.Item(lstBCGroupNums(bcIndex))
                Else
                    lstV = New List(Of Single)
                    d_CndRegNum_lstV.Add(lstBCGroupNums(bcIndex), lstV)
                End If
                lstV.Add(volBC.VoltageValue) 'ok for a uniform bc
            ElseIf TypeOf curBC Is BCPointSource.PointSource AndAlso CType(curBC, BCPointSource.PointSource).SourceSW = BCPointSource.PSrcTypeEnum.Voltage Then
                Dim voltSrc As BCPointSource.PointSource = curBC
                If voltSrc.DataSW <> 0 Then
                    Continue For
                End If
                Dim lstV As List(Of Single)
                If d_CndRegNum_lstV.ContainsKey(lstBCGroupNums(bcIndex)) Then
                    lstV = d_CndRegNum_lstV.Item(lstBCGroupNums(bcIndex))
                Else
                    lstV = New List(Of Single)
                    d_CndRegNum_lstV.Add(lstBCGroupNums(bcIndex), lstV)
                End If
                lstV.Add(voltSrc.SourceValue) 'ok for a uniform bc
            End If
        Next

        ' Voltage nodes add Voltage.Value under the same DataSW test; current nodes add nothing.
        For ndIndex As Integer = 0 To lstNodes.Count - 1
            Dim curNode = lstNodes.Item(ndIndex)
            If curNode.blnVoltage Then
                If curNode.Voltage.DataSW <> 0 Then
                    Continue For
                End If
                Dim lstV As List(Of Single)
                If d_CndRegNum_lstV.ContainsKey(lstNdGroupNums(ndIndex)) Then
                    lstV = d_CndRegNum_lstV.Item(lstNdGroupNums(ndIndex))
                Else
                    lstV = New List(Of Single)
                    d_CndRegNum_lstV.Add(lstNdGroupNums(ndIndex), lstV)
                End If
                lstV.Add(curNode.Voltage.Value)
            End If
        Next


        ' CndRegAvgVolt is filled in the same order as RegsWithBCs, so entry i is the average for
        ' RegsWithBCs(i).
        Me.CndRegAvgVolt.Clear()
        For Each regionnumber In RegsWithBCs
            If d_CndRegNum_lstV.ContainsKey(regionnumber) Then
                Dim lstV As List(Of Single) = d_CndRegNum_lstV.Item(regionnumber)
                ' A group with no fixed voltage values, or no dictionary entry at all, gets 0.
                If lstV.Count = 0 Then
                    CndRegAvgVolt.Add(0)
                Else
                    Dim sumV As Single = 0
                    For Each v As Single In lstV
                        sumV += v
                    Next
                    ' For example, fixed values of 5 and 15 in one group give (5 + 15) / 2 = 10.
                    CndRegAvgVolt.Add(sumV / lstV.Count)
                End If
            Else
                CndRegAvgVolt.Add(0)
            End If
        Next

        Return RegsWithBCs

    End Function

    ''' <summary>
    ''' Reloads the electrical connections, rebuilds the mesh and returns one entry per mesh cell.
    ''' Each entry is the group's 1-based position in lstGrpNums if the group has enough conditions,
    ''' or 0 otherwise.
    ''' </summary>
    Function getCondRegMeshMatrix() As List(Of Integer)
        'Populates the conductor group mesh matrix


        Call LoadElectricalConnection(False, True)

        setLstGrpNums()

        Call EMod.MeshProperties.mesh()


        Dim lstPrintGrpNums As New List(Of Integer)

        Dim lstRegsWithBCs As List(Of Integer) = getCondRegionsWithBCs()

        Dim curGroupInd As Integer = 0
        ' Each CondGrid cell is repeated once per control volume along each axis, using the Ncv of
        ' its key-point interval. The x interval is the outermost loop and z the innermost, so the
        ' list follows x, then y, then z ordering.
        For ixind As Integer = 0 To CondGrid.GetUpperBound(0) - 1
            For iy As Integer = 0 To EMod.MeshProperties.KeyPntsX.Item(ixind).Ncv - 1
                For jyind As Integer = 0 To CondGrid.GetUpperBound(1) - 1
                    For jy As Integer = 0 To EMod.MeshProperties.KeyPntsY.Item(jyind).Ncv - 1
                        For kzind As Integer = 0 To CondGrid.GetUpperBound(2) - 1
                            For kz As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Item(kzind).Ncv - 1
                                ' GrpAssocs maps the CondGrid entry to the conductor group number
                                ' used by lstGrpNums and the helper.
                                curGroupInd = GrpAssocs.Item(CondGrid(ixind, jyind, kzind))
                                If lstRegsWithBCs.Contains(curGroupInd) Then
                                    ' Unlike setCondRegMeshMatrixNegBCs, the number here is the
                                    ' position in lstGrpNums, not in the list of groups with
                                    ' conditions.
                                    Dim regNo As Integer = lstGrpNums.IndexOf(curGroupInd) + 1
                                    lstPrintGrpNums.Add(regNo)
                                Else
                                    lstPrintGrpNums.Add(0)
                                End If
                            Next
                        Next
                    Next
                Next
            Next
        Next

        getCondRegMeshMatrix = lstPrintGrpNums


    End Function


    ''' <summary>
    ''' Fills MeshGrid with region numbers and then negates the cells that hold voltage BCs or
    ''' voltage point sources. It also flags 2D elements that carry a voltage. The connection reload
    ''' is optional, while setLstGrpNums, meshing and the region scan always run.
    ''' </summary>
    Public Sub setCondRegMeshMatrixNegBCs(ByVal blnRunElectrical As Boolean, ByVal regErrs As List(Of Integer))

        If blnRunElectrical Then
            Try
                ' Drawing is suppressed during the reload, and the Finally turns it back on even
                ' when the reload throws.
                GlbDrawE.LoadingSoDontDraw = True
                Call LoadElectricalConnection(False, True)
            Catch ex As Exception
                User.PrintErr(ex, False, "")
            Finally
                GlbDrawE.LoadingSoDontDraw = False
            End Try
        End If

        setLstGrpNums()
        EMod.MeshProperties.mesh()
        Dim lstRegsWithBCs As List(Of Integer) = getCondRegionsWithBCs()
        ' The region list is handed to inpInfo only when one exists.
        If EMod.inpInfo IsNot Nothing Then
            EMod.inpInfo.lstRegsWithBCs = lstRegsWithBCs
        End If

        ' ReDim gives a fresh, all-zero grid of imax by jmax by kmax, so cells of unlisted groups
        ' stay 0.
        ReDim MeshGrid(EMod.MeshProperties.imax - 1, EMod.MeshProperties.jmax - 1, EMod.MeshProperties.kmax - 1)
        Dim curGroupInd As Integer = 0
        Dim ix, jy, kz As Integer
        ' ix, jy and kz count absolute mesh cells across the key-point intervals; jy restarts at
        ' each new x cell and kz at each new y cell, so both run from zero through the whole axis.
        For ixind As Integer = 0 To CondGrid.GetUpperBound(0) - 1
            For ixCv As Integer = 0 To EMod.MeshProperties.KeyPntsX.Item(ixind).Ncv - 1
                jy = 0
                For jyind As Integer = 0 To CondGrid.GetUpperBound(1) - 1
                    For jyCv As Integer = 0 To EMod.MeshProperties.KeyPntsY.Item(jyind).Ncv - 1
                        kz = 0
                        For kzind As Integer = 0 To CondGrid.GetUpperBound(2) - 1
                            For kzCv As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Item(kzind).Ncv - 1
                                curGroupInd = GrpAssocs.Item(CondGrid(ixind, jyind, kzind))
                                ' The region number is the 1-based position in lstRegsWithBCs;
                                ' groups named in regErrs keep 0 even when they have enough
                                ' conditions.
                                If lstRegsWithBCs.Contains(curGroupInd) AndAlso regErrs.Contains(curGroupInd) = False Then
                                    Dim regNo As Integer = lstRegsWithBCs.IndexOf(curGroupInd) + 1
                                    MeshGrid(ix, jy, kz) = regNo
                                End If
                                kz += 1
                            Next
                        Next
                        jy += 1
                    Next
                Next
                ix += 1
            Next
        Next

        ' Only included voltage BCs are applied; PlaneSW of 0 takes its geometry from points,
        ' surfaces, blocks and solids, and any other value from the BC's own coordinates.
        For Each volt As BCVoltage.Voltage In EMod.BCVoltages.Values

            If volt.Include Then
                If volt.PlaneSW = 0 Then

                    Select Case volt.GeomType
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            For Each pt As GlbGeom.Point_XYZ In volt.getAllPoints(True)
                                ' The -1 shifts the index returned for each coordinate down by one
                                ' to address MeshGrid; a point on the mesh's upper face takes the last cell.
                                ix = Math.Min(User.getMeshIJKOfLocation_new(pt.X, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True), EMod.MeshProperties.imax) - 1
                                jy = Math.Min(User.getMeshIJKOfLocation_new(pt.Y, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True), EMod.MeshProperties.jmax) - 1
                                kz = Math.Min(User.getMeshIJKOfLocation_new(pt.Z, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True), EMod.MeshProperties.kmax) - 1
                                ' Taking -Abs keeps a cell negative when several conditions hit
                                ' it, and a cell still 0 stays 0.
                                MeshGrid(ix, jy, kz) = -Abs(MeshGrid(ix, jy, kz))
                            Next


                            ' Parts in 2D blocks (direction2D <> Direction2DEnum.ThreeD) are flagged on their 2D
                            ' elements rather than in MeshGrid.
                            For Each surf In volt.Surfaces
                                ' Only surfaces of included solids whose block is 2D are flagged;
                                ' 3D-block surfaces were already covered through their points.
                                If surf.Block.Solid.Include AndAlso surf.Block.direction2D <> Direction2DEnum.ThreeD Then
                                    Dim lst2dElts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfSurface(surf)
                                    For Each elt In lst2dElts
                                        elt.hasVoltage = True
                                    Next
                                End If
                            Next

                            For Each blk In volt.Blocks
                                If blk.Solid.Include AndAlso blk.direction2D <> Direction2DEnum.ThreeD Then
                                    Dim lst2dElts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfBlock(blk)
                                    For Each elt In lst2dElts
                                        elt.hasVoltage = True
                                    Next
                                End If
                            Next

                            For Each sld In volt.Solids
                                ' For included 2D solids, every component block that is not 3D has
                                ' its elements flagged.
                                If sld.Include AndAlso sld.is2D Then
                                    For Each blk In sld.Components.Values
                                        If blk.direction2D <> Direction2DEnum.ThreeD Then
                                            Dim lst2dElts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfBlock(blk)
                                            For Each elt In lst2dElts
                                                elt.hasVoltage = True
                                            Next
                                        End If
                                    Next
                                End If
                            Next

                        ' Surfaces of 3D blocks are applied to MeshGrid as planes, while surfaces
                        ' of 2D blocks flag their 2D elements.
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            Dim Surfs As List(Of GlbSurface.Surface) = volt.getAllSurfaces

                            For Each Surf As GlbSurface.Surface In Surfs
                                If Surf.Block.Solid.Include Then
                                    If Surf.Block.direction2D = Direction2DEnum.ThreeD Then
                                        Dim pln As GlbGeom.PlnDirEnum
                                        ' The lower faces X1, Y1 and Z1 map to the negative plane
                                        ' directions, and X2, Y2 and Z2 to the positive ones.
                                        Select Case Surf.GetGlobalDirection
                                            Case GlbGeom.SurfDirEnum.X1
                                                pln = GlbGeom.PlnDirEnum.Xneg
                                            Case GlbGeom.SurfDirEnum.Y1
                                                pln = PlnDirEnum.Yneg
                                            Case GlbGeom.SurfDirEnum.Z1
                                                pln = PlnDirEnum.Zneg
                                            Case GlbGeom.SurfDirEnum.X2
                                                pln = PlnDirEnum.Xpos
                                            Case GlbGeom.SurfDirEnum.Y2
                                                pln = PlnDirEnum.Ypos
                                            Case GlbGeom.SurfDirEnum.Z2
                                                pln = PlnDirEnum.Zpos
                                        End Select

                                        setMeshGridWithPlane(Surf.X1,
                                                             Surf.X2,
                                                             Surf.Y1,
                                                             Surf.Y2,
                                                             Surf.Z1,
                                                             Surf.Z2, pln)

                                    Else

                                        Dim lst2dElts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfSurface(Surf)
                                        For Each elt In lst2dElts
                                            elt.hasVoltage = True
                                        Next

                                    End If

                                End If
                            Next
                    End Select
                Else 'plane <>0

                    Select Case volt.GeomType
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            ' With a nonzero PlaneSW, a point BC marks only the single cell at the
                            ' BC's X1, Y1, Z1.
                            ix = Math.Min(User.getMeshIJKOfLocation_new(volt.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True), EMod.MeshProperties.imax) - 1
                            jy = Math.Min(User.getMeshIJKOfLocation_new(volt.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True), EMod.MeshProperties.jmax) - 1
                            kz = Math.Min(User.getMeshIJKOfLocation_new(volt.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True), EMod.MeshProperties.kmax) - 1
                            MeshGrid(ix, jy, kz) = -Abs(MeshGrid(ix, jy, kz))
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            ' A plane-region BC passes its own box and Direction straight to
                            ' setMeshGridWithPlane.
                            setMeshGridWithPlane(volt.X1,
                                              volt.X2,
                                              volt.Y1,
                                              volt.Y2,
                                              volt.Z1,
                                              volt.Z2,
                                              volt.Direction)
                    End Select

                End If

            End If

        Next

        ' Only included point sources of the voltage type mark cells; current sources leave
        ' MeshGrid unchanged.
        For Each Hsource As BCPointSource.PointSource In EMod.BCPointSources.Values
            If Hsource.Include Then

                If Hsource.SourceSW = BCPointSource.PSrcTypeEnum.Voltage Then
                    ' PlaneSW 1 marks the cell at the source's coordinates, while PlaneSW 0 marks
                    ' one cell per included block; other values mark nothing.
                    If Hsource.PlaneSW = 1 Then
                        ix = Math.Min(User.getMeshIJKOfLocation_new(Hsource.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True), EMod.MeshProperties.imax) - 1
                        jy = Math.Min(User.getMeshIJKOfLocation_new(Hsource.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True), EMod.MeshProperties.jmax) - 1
                        kz = Math.Min(User.getMeshIJKOfLocation_new(Hsource.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True), EMod.MeshProperties.kmax) - 1
                        MeshGrid(ix, jy, kz) = -Abs(MeshGrid(ix, jy, kz))
                    ElseIf Hsource.PlaneSW = 0 Then
                        For Each blk In Hsource.Blocks
                            If blk.Solid.Include Then
                                ' The cell is found at the block's centre, e.g. X1 = 0 and X2 =
                                ' 0.4 look up x = 0.2.
                                ix = Math.Min(User.getMeshIJKOfLocation_new((blk.X1 + blk.X2) / 2.0, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True), EMod.MeshProperties.imax) - 1
                                jy = Math.Min(User.getMeshIJKOfLocation_new((blk.Y1 + blk.Y2) / 2.0, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True), EMod.MeshProperties.jmax) - 1
                                kz = Math.Min(User.getMeshIJKOfLocation_new((blk.Z1 + blk.Z2) / 2.0, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True), EMod.MeshProperties.kmax) - 1
                                MeshGrid(ix, jy, kz) = -Abs(MeshGrid(ix, jy, kz))
                            End If
                        Next
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Flattens MeshGrid into one list of imax * jmax * kmax values, with the last array index
    ''' changing fastest.
    ''' </summary>
    Function getCondGrpMeshMatLines() As List(Of Integer)

        Dim lstRetVals As New List(Of Integer)

        lstRetVals.Clear()
        ' The loops follow the array's own dimension order, so the entries for a 2 by 2 by 2 grid
        ' come out as (0,0,0), (0,0,1), (0,1,0), and so on.
        For kz As Integer = 0 To MeshGrid.GetUpperBound(0)
            For ix As Integer = 0 To MeshGrid.GetUpperBound(1)
                For jy As Integer = 0 To MeshGrid.GetUpperBound(2)
                    lstRetVals.Add(MeshGrid(kz, ix, jy))
                Next
            Next
        Next

        getCondGrpMeshMatLines = lstRetVals

    End Function

End Class
