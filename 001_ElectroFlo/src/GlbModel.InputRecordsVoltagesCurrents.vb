' Builds the electric voltage boundary-condition records of the solver input from the model's
' voltage list, and prunes current and voltage records reported as non-conducting.
' CreateInpVoltages routes each included voltage by two tests: whether it may be written without a
' linked node, and its plane switch. It fills lstPointSources, lstTempVolts, lstTempVolts2D with
' eltGroups, or lstNodes and lstELinks, and advances the shared nextNodeID counter.
' ExcludeBadCurrVolts filters those same lists using the non-conducting name lists held by
' frmCndPost, so it only finds records once they have been created. Both methods do nothing when
' the electric switch is off.
Option Strict Off
Option Explicit On

Partial Module GlbModel

    Partial Public Class clsInput

        ''' <summary>
        ''' For Voltages on the electric level
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CreateInpVoltages()
            ' Nothing is added when the electric switch is off, so the lists keep whatever they
            ' already held.
            If CMod.ModelVars.swElect Then

                ' Voltages whose Include flag is false are skipped. GeomType values other than
                ' Point and Region_2D fall through every Select Case below and produce no record.
                For Each v As BCVoltage.Voltage In mdl.BCVoltages.Values
                    If v.Include Then
                        Dim Val1 As Single = v.af
                        ' Val1 is handed to the SI conversion and then formatted. The point-source
                        ' records further down do not use it: they take the raw v.af together with
                        ' the voltage unit's multiplier and constant.
                        GlbDefinition.User.Convert_Value_To_SI(Val1, GlbUnit.EnumUnit.Voltage)

                        ' The scientific format keeps eight decimals, e.g. 12.5 becomes
                        ' "1.25000000e+01". This string is the value written into every region
                        ' record built from this voltage.
                        Dim value1 As String = Format(Val1, "#.00000000e+00")
                        Dim X1 As Double = 0.0R
                        Dim X2 As Double = 0.0R
                        Dim Y1 As Double = 0.0R
                        Dim Y2 As Double = 0.0R
                        Dim Z1 As Double = 0.0R
                        Dim Z2 As Double = 0.0R
                        Dim numcmp As Integer = 0
                        ' There are three routes: a direct 3D record (plane switch 1), a set of
                        ' records per layer (any other plane switch), or, when a non-link node
                        ' cannot be used, a node plus an electric link for each location.
                        If v.canUseNonLinkNodeInInput() Then
                            If v.PlaneSW = 1 Then
                                'this is a 3D node (elec not multilayer, 3D BC)
                                Select Case v.GeomType
                                    ' Each coordinate is mapped to a mesh index along its own
                                    ' axis, using that axis's face coordinates and maximum index,
                                    ' which gives one i,j,k cell for the source.
                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                        'this would be an input point source 
                                        Dim iP As Integer = GlbDefinition.User.getMeshIJKOfLocation(v.X1, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                        Dim jP As Integer = GlbDefinition.User.getMeshIJKOfLocation(v.Y1, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                                        Dim kP As Integer = GlbDefinition.User.getMeshIJKOfLocation(v.Z1, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)
                                        Dim pt As New inpPointSource(CStr(v.af), CStr(iP), CStr(jP), CStr(kP), "2", "1", CStr(v.DataSW), CStr(CMod.VoltageUnit.ConversionMult), CStr(CMod.VoltageUnit.ConversionConst), v.Functs, v.Tables, v.Name)
                                        Me.lstPointSources.Add(pt)
                                    ' The corners are copied into locals so that rounding and unit
                                    ' change act on the values handed to the record, not on the
                                    ' voltage object.
                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                        X1 = v.X1
                                        Y1 = v.Y1
                                        Z1 = v.Z1
                                        X2 = v.X2
                                        Y2 = v.Y2
                                        Z2 = v.Z2
                                        Me.mdl.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, mdl.UnitChange)
                                        ' The second argument is DataSW shifted up by one. The
                                        ' third is the combined count of tables and functions,
                                        ' e.g. two tables and one function give "3".
                                        Dim inpTv As New inpTempVolt(value1, CStr(v.DataSW + 1), CStr(v.Tables.Count + v.Functs.Count), CStr(1), CStr(0), X1, X2, Y1, Y2, Z1, Z2, CStr(mdl.getInpPlnDir_Not_Curr_HFlux(v.Direction)), CStr(0), v.Functs, v.Tables, v.Name)
                                        lstTempVolts.Add(inpTv)
                                End Select
                            Else
                                'more than one layer
                                Select Case v.GeomType

                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                        'this would be an input point source 
                                        'input point source with node in each Layer
                                        Dim pts As List(Of GlbGeom.Point_XYZ) = v.getAllPoints()
                                        ' One point source is created for each point returned by
                                        ' getAllPoints. All of them share the voltage's value,
                                        ' name, functions and tables.
                                        For Each pt As GlbGeom.Point_XYZ In pts

                                            Dim iP As Integer = GlbDefinition.User.getMeshIJKOfLocation(pt.X, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                            Dim jP As Integer = GlbDefinition.User.getMeshIJKOfLocation(pt.Y, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                                            Dim kP As Integer = GlbDefinition.User.getMeshIJKOfLocation(pt.Z, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)
                                            Dim ptSrc As New inpPointSource(CStr(v.af), CStr(iP), CStr(jP), CStr(kP), "2", "1", CStr(v.DataSW), CStr(CMod.VoltageUnit.ConversionMult), CStr(CMod.VoltageUnit.ConversionConst), v.Functs, v.Tables, v.Name)
                                            Me.lstPointSources.Add(ptSrc)
                                        Next


                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                        Dim sfs As List(Of GlbSurface.Surface) = v.getAllSurfaces()
                                        For Each sf As GlbSurface.Surface In sfs
                                            Dim dir2D As GlbGeom.Direction2DEnum = sf.Block.direction2D
                                            ' Surfaces on a fully 3D block are written as a
                                            ' coordinate box. Any other 2D direction goes through
                                            ' element groups instead.
                                            If dir2D = GlbGeom.Direction2DEnum.ThreeD Then
                                                sf.getSurfaceLocation(sf, X1, Y1, Z1, X2, Y2, Z2)
                                                Me.mdl.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, mdl.UnitChange)
                                                Dim inpTv As New inpTempVolt(value1, CStr(v.DataSW + 1), CStr(v.Tables.Count + v.Functs.Count), "1", "0", X1, X2, Y1, Y2, Z1, Z2, CStr(mdl.getInpSurfDir(sf.Direction)), "0", v.Functs, v.Tables, v.Name)
                                                lstTempVolts.Add(inpTv)
                                            Else
                                                'use elt groups
                                                Dim matchedElts As List(Of GlbSolid2D.Solid2dElt) = Me.solid2Dinfo.GetEltsOfSurface(sf)
                                                ' A surface that matches no 2D element only raises a
                                                ' warning and produces no record, so a voltage can
                                                ' end up with fewer records than surfaces.
                                                If matchedElts.Count = 0 Then
                                                    GlbDefinition.User.PrintWarn("Voltage does not have any elements associated to it.")
                                                Else
                                                    eltGroups.Add(matchedElts)
                                                    ' The group ID is read after the Add, so it is
                                                    ' one-based and equals the group's position in
                                                    ' eltGroups: the first group stored gets ID 1, the
                                                    ' third gets 3.
                                                    Dim eltGroupID As Integer = eltGroups.Count
                                                    Dim inpTv As New inpTempVolt(value1, CStr(v.DataSW + 1), CStr(v.Tables.Count + v.Functs.Count), "1", "0", matchedElts,
                                                                                 CStr(mdl.getInpSurfDir(sf.Direction)),
                                                                                 "0", v.Functs, v.Tables, v.Name, eltGroupID)
                                                    lstTempVolts2D.Add(inpTv)
                                                End If
                                            End If
                                        Next
                                End Select
                            End If
                        ElseIf v.PlaneSW = 1 Then
                            'this would be a node with a link
                            Dim nd As New inpNode(Me.nextNodeID, v)
                            ' Node IDs come from the shared counter, which is advanced after each
                            ' node, so IDs stay distinct across all voltages handled in this call.
                            Me.lstNodes.Add(nd)
                            Me.nextNodeID += 1
                            Dim lk As New inpLink(v, nd, v.X1, v.X2, v.Y1, v.Y2, v.Z1, v.Z2)
                            ' Only region voltages receive a plane direction flag on the link; a
                            ' point voltage keeps the link's default Flg1.
                            If v.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                                lk.Flg1 = Me.mdl.getInpPlnDir_Not_Curr_HFlux(v.Direction)
                            End If
                            Me.lstELinks.Add(lk)
                        Else
                            Select Case v.GeomType
                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                    'this would be a node with a link
                                    Dim getAllPts As List(Of GlbGeom.Point_XYZ) = v.getAllPoints()
                                    ' Each point gets its own node and link. For example, if
                                    ' nextNodeID is 5 and three points are returned, nodes 5, 6
                                    ' and 7 are created and the counter ends at 8.
                                    For Each vPt As GlbGeom.Point_XYZ In getAllPts
                                        Dim nd As New inpNode(Me.nextNodeID, v)
                                        Me.lstNodes.Add(nd)
                                        Me.nextNodeID += 1
                                        ' A point is passed as a degenerate box whose lower and
                                        ' upper corners coincide on every axis.
                                        Dim lk As New inpLink(v, nd, vPt.X, vPt.X, vPt.Y, vPt.Y, vPt.Z, vPt.Z)
                                        Me.lstELinks.Add(lk)
                                    Next
                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                    Dim getAllSfs As List(Of GlbSurface.Surface) = v.getAllSurfaces()
                                    For Each vSf As GlbSurface.Surface In getAllSfs
                                        Dim nd As New inpNode(Me.nextNodeID, v)
                                        Me.lstNodes.Add(nd)
                                        Me.nextNodeID += 1
                                        Dim lk As New inpLink(v, nd, vSf.X1, vSf.X2, vSf.Y1, vSf.Y2, vSf.Z1, vSf.Z2)
                                        ' Surface links take their flag from CMod's surface
                                        ' direction mapping, unlike the single-plane case above,
                                        ' which uses the model's plane direction mapping.
                                        lk.Flg1 = CMod.getInpSurfDir(vSf.Direction)
                                        Me.lstELinks.Add(lk)
                                    Next
                            End Select
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Voltages and current BC exclusion
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ExcludeBadCurrVolts()
            ' Any exception is passed on to the caller. Lists already processed stay
            ' filtered and the rest do not.
            Try
                'There is a problem with currents being in the input without a Voltage applied to them
                'there is not a problem with Voltages without a current applied to them
                If CMod.ModelVars.swElect Then
                    ' Only nonCondCurrs is tested for Nothing. If nonCondVolts is Nothing, the
                    ' second loop throws after currents are removed, and the Catch passes the
                    ' exception on.
                    If Not GlbFormDeclaration.frmCndPost Is Nothing AndAlso Not GlbFormDeclaration.frmCndPost.nonCondCurrs Is Nothing Then
                        'remove all non-conducting currents and their associated Voltages
                        'remove all voltages whose associated currents were removed (even if these volts are conducting)
                        Dim removeCurrs As New List(Of inpHeatFlux_Current)
                        ' Matches are collected first and removed afterwards because removing from
                        ' a List while For Each enumerates it throws an InvalidOperationException.
                        Dim removeVolts As New List(Of inpTempVolt)
                        Dim removePointsources As New List(Of inpPointSource)

                        ' Each name removes at most one record: the first electric current record
                        ' with that name, or failing that the first current point source with it.
                        ' Further records sharing the name stay in the lists.
                        For Each currName As String In GlbFormDeclaration.frmCndPost.nonCondCurrs
                            'find the current named currname in currs
                            Dim fnd As Boolean = False
                            For Each c As inpHeatFlux_Current In Me.lstHeatFlux_Currents
                                If c.SwElect = "1" AndAlso c.Name = currName Then
                                    removeCurrs.Add(c)
                                    fnd = True
                                    Exit For
                                End If
                            Next
                            ' Point sources are searched only when no matching current record
                            ' exists, so a name present in both lists removes just the current
                            ' record.
                            If Not fnd Then
                                For Each pointsource As inpPointSource In Me.lstPointSources
                                    If pointsource.isCurrent AndAlso pointsource.Name = currName Then
                                        removePointsources.Add(pointsource)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        ' Currents are removed before the voltage names are read. This is why a
                        ' failure in the voltage loop leaves the currents already filtered.
                        For Each c As inpHeatFlux_Current In removeCurrs
                            Me.lstHeatFlux_Currents.Remove(c)
                        Next


                        'if v#notcond matches a v in volts, then add that v to the removelist
                        For Each voltName As String In GlbFormDeclaration.frmCndPost.nonCondVolts
                            'find the voltage named voltName in volts
                            Dim fnd As Boolean = False
                            ' Only lstTempVolts is searched here. The element-group voltage
                            ' records in lstTempVolts2D are not examined.
                            For Each v As inpTempVolt In Me.lstTempVolts
                                If v.SWElect = "1" AndAlso v.Name = voltName Then
                                    removeVolts.Add(v)
                                    fnd = True
                                    Exit For
                                End If
                            Next
                            ' This uses the same fallback as for currents, but only point sources
                            ' flagged as voltages are considered.
                            If Not fnd Then
                                For Each pointsource As inpPointSource In Me.lstPointSources
                                    If pointsource.isVoltage AndAlso pointsource.Name = voltName Then
                                        removePointsources.Add(pointsource)
                                        Exit For
                                    End If
                                Next
                            End If

                        Next
                        For Each v As inpTempVolt In removeVolts
                            Me.lstTempVolts.Remove(v)
                        Next

                        ' Point sources gathered by both loops are removed together at the end. If
                        ' the same point source was collected twice, the second Remove finds
                        ' nothing and simply returns False.
                        For Each v As inpPointSource In removePointsources
                            Me.lstPointSources.Remove(v)
                        Next
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class


End Module
