' Turns the model's convection and radiation boundary conditions into input records held in
' lstConvections, lstConvections2D, lstRadiations and lstRadiations2D. CreateInpConvections first
' expands every convection region through create_convections and remeshes. It then walks each
' included convection and emits one record per surface, or one per plane when the convection is a
' plane. Surfaces on 3D blocks give coordinate boxes. Surfaces on other blocks give element
' groups, which are appended to the shared eltGroups list and referenced by their 1-based
' position. CreateInpRadiations follows the same split without correlation data.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module GlbModel

    Partial Public Class clsInput

        '''______________________________________________________________________________________________________
        ''' <summary>  CREATES CONVECTION COEFFICIENTS, ITERATES THRU CONVECTIONS SURFS AND POPULATES LISTS </summary>
        Public Sub CreateInpConvections()
            ' Emptied first so that only what this call leaves in TempConvections is removed from
            ' BCConvections at the end.
            BCConvectionRegion.TempConvections.Clear()
            Dim BCCncReg As BCConvectionRegion.ConvectionRegion
            Dim Tnd As String, NathCorr As String
            Dim Cnc As BCConvection.Convection
            Dim nC0 As Single, nC1 As Single, nC2 As Single, nC3 As Single, nC4 As Single, nC5 As Single, nC6 As Single
            Dim Ambient As Single, Hvalue As Single, Tambient As Single, Vel As Single
            Dim nCnvCorr As Byte, OutDataSw As Byte, OutdataSWAmb As Byte
            For Each BCCncReg In CMod.BCConvectionRegions.Values
                With BCCncReg
                    ' Missing node or correlation is passed on as an empty name rather than
                    ' dereferencing Nothing.
                    If .TNode Is Nothing Then Tnd = "" Else Tnd = .TNode.Name
                    If .Correl Is Nothing Then NathCorr = "" Else NathCorr = .Correl.Name
                    ' The function-level increment and the decrement after create_convections must
                    ' stay paired around the call.
                    User.incMultiFuncLevel()
                    BCCncReg.create_convections(.Name, CStr(.X1), CStr(.Y1), CStr(.Z1), CStr(.X2), CStr(.Y2), CStr(.Z2), _
                                                CStr(.XDir), CStr(.YDir), CStr(.ZDir), CStr(.DataSW), User.getFunTabStr( _
                                                .Functs, .Tables), CStr(.Include), CStr(.Hvalue), _
                                                CStr(.CharLength), NathCorr, CStr(.TambSW), CStr(.Tambient), Tnd, CStr(.CorrSW), _
                                                CStr(.Velocity), CStr(.Tolerance), User.getFunTabStr( _
                                                .Tamb.Functs, .Tamb.Tables))
                    User.decMultiFuncLevel()
                End With
            Next BCCncReg
            ' Meshing sits after the regions are expanded and before the pass below reads
            ' surfaces, surface locations and element groups.
            CMod.MeshProperties.mesh()
            For Each Cnc In CMod.BCConvections.Values
                If Cnc.Include Then
                    ' Conversion to SI works on local copies, so the stored Convection keeps its
                    ' values in user units.
                    Tambient = Cnc.Tambient : Hvalue = Cnc.Hvalue
                    Vel = Cnc.Velocity
                    User.Convert_Value_To_SI(Tambient, EnumUnit.Temperature)
                    User.Convert_Value_To_SI(Hvalue, EnumUnit.Convection)
                    User.Convert_Value_To_SI(Vel, EnumUnit.Velocity)
                    ' Stays 0 unless the ambient temperature comes from a node (TambSW = 2).
                    Dim Ambientnd As Integer = 0
                    Dim x1, y1, z1, x2, y2, z2 As Double
                    x1 = 0 : y1 = 0 : z1 = 0 : x2 = 0 : y2 = 0 : z2 = 0
                    nCnvCorr = 0
                    OutDataSw = Cnc.CnvMult.DataSW : OutdataSWAmb = Cnc.Tamb.DataSW
                    Dim Nd As inpNode
                    If Cnc.TambSW = 2 Then
                        ' Item throws if TNode's name is not a key of dicInpNodes, so TambSW = 2
                        ' needs a node that already has an input record.
                        Nd = dicInpNodes.Item(Cnc.TNode.Name)
                        Ambientnd = Nd.ID_Thermal
                    End If
                    ' nCnvCorr is 1 without a correlation, 3 for correlation type 4 and 2 for any
                    ' other type. Types 0, 2 and 4 take the natural coefficient set, while types 1
                    ' and 3 take the forced set.
                    If Cnc.CorrSW Then
                        With Cnc.Correl
                            If .Type = 4 Then nCnvCorr = 3 Else nCnvCorr = 2
                            If .Type = 0 Or .Type = 2 Or .Type = 4 Then
                                nC0 = .natC0 : nC1 = .natC1 : nC2 = .natC2 : nC3 = .natC3 : nC4 = .natC4 : nC5 = .natC5 : nC6 = .natC6
                            ElseIf .Type = 1 Or .Type = 3 Then
                                nC0 = .forC0 : nC1 = .forC1 : nC2 = .forC2 : nC3 = .forC3 : nC4 = .forC4 : nC5 = .forC5 : nC6 = .forC6
                            End If
                        End With
                    Else
                        nCnvCorr = 1
                    End If
                    ' PlaneSW 0 means the convection is bound to surfaces; any other value uses
                    ' the convection's own box coordinates.
                    If Cnc.PlaneSW = 0 Then
                        For Each S As GlbSurface.Surface In Cnc.TSurfaces
                            ' Surfaces whose solid is excluded produce no record.
                            If S.Block.Solid.Include Then
                                Select Case S.Block.direction2D
                                    Case GlbGeom.Direction2DEnum.ThreeD
                                        ' The box is rounded and scaled by UnitChange, and the
                                        ' characteristic length is scaled by the same factor.
                                        S.getSurfaceLocation(S, x1, y1, z1, x2, y2, z2)
                                        CMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, CMod.UnitChange)
                                        ' The constructor takes coordinates ordered as x1, x2, y1,
                                        ' y2, z1, z2, unlike the x1, y1, z1 order used by
                                        ' getSurfaceLocation.
                                        Dim pCnc As New inpConvection(Cnc, Cnc.Name, Tambient, Hvalue, Vel, _
                                                                   Ambientnd, x1, x2, y1, y2, z1, z2, _
                                                                   nCnvCorr, nC0, nC1, nC2, nC3, nC4, nC5, nC6, _
                                                                   OutDataSw, OutdataSWAmb, CMod.getInpSurfDir(S.Direction), CSng(Cnc.CharLength * CMod.UnitChange))
                                        lstConvections.Add(pCnc)
                                    Case Else
                                        ' Non-3D blocks are described by their 2D elements instead
                                        ' of a coordinate box.
                                        Dim groups As List(Of GlbSolid2D.Solid2dElt) = Me.solid2Dinfo.GetEltsOfSurface(S)
                                        If groups.Count = 0 Then
                                            ' No record is created when the surface maps to no
                                            ' elements.
                                            User.PrintWarn("Convection does not have any elements associated to it.")
                                        Else
                                            eltGroups.Add(groups)
                                            ' The id is the group's 1-based position in eltGroups.
                                            ' This list is shared with radiations, so if it
                                            ' already holds 2 groups, this one gets id 3.
                                            Dim id As Integer = eltGroups.Count
                                            Dim pCnc As New inpConvection(Cnc, Cnc.Name, Tambient, Hvalue, Vel, _
                                                                      Ambientnd, groups, nCnvCorr, nC0, nC1, nC2, nC3, nC4, nC5, nC6, _
                                                                      OutDataSw, OutdataSWAmb, CMod.getInpSurfDir(S.Direction), CSng(Cnc.CharLength * CMod.UnitChange), _
                                                                      id)
                                            lstConvections2D.Add(pCnc)
                                        End If
                                End Select
                            End If
                        Next S
                    Else
                        ' Plane convections map their direction with getInpPlnDir_Not_Curr_HFlux,
                        ' whereas surfaces use getInpSurfDir.
                        x1 = Cnc.X1 : x2 = Cnc.X2 : y1 = Cnc.Y1 : y2 = Cnc.Y2 : z1 = Cnc.Z1 : z2 = Cnc.Z2
                        CMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, CMod.UnitChange)
                        Dim pCnc As New inpConvection(Cnc, Cnc.Name, Tambient, Hvalue, Vel, _
                                                    Ambientnd, x1, x2, y1, y2, z1, z2, _
                                                    nCnvCorr, nC0, nC1, nC2, nC3, nC4, nC5, nC6, _
                                                    OutDataSw, OutdataSWAmb, CMod.getInpPlnDir_Not_Curr_HFlux(Cnc.Direction), CSng(Cnc.CharLength * CMod.UnitChange))
                        lstConvections.Add(pCnc)
                    End If
                End If
            Next Cnc

            ' Every convection named in TempConvections is dropped from BCConvections, and the
            ' list is cleared so a later call starts empty.
            Dim r As BCConvection.Convection
            For Each r In BCConvectionRegion.TempConvections
                CMod.BCConvections.Remove(r.Name)
            Next
            BCConvectionRegion.TempConvections.Clear()
        End Sub
        '____________________________________________



        Public Sub CreateInpRadiations()
            ' Holds the direction code passed to each radiation record; it is reset for every
            ' radiation.
            Dim dataSW As Short
            Dim R As BCRadiation.Radiation
            For Each R In CMod.BCRadiations.Values
                If R.Include Then  'ONLY ACTIVE RADIATIONS
                    Dim Tambient As Single
                    ' Converted on a local copy so the Radiation keeps its user-unit value.
                    Tambient = R.Tambient
                    User.Convert_Value_To_SI(Tambient, EnumUnit.Temperature)
                    Dim x1, y1, z1, x2, y2, z2 As Double
                    x1 = 0 : y1 = 0 : z1 = 0 : x2 = 0 : y2 = 0 : z2 = 0
                    dataSW = 0
                    ' Only PlaneSW = 1 counts as a plane here, while convections test PlaneSW = 0
                    ' for surfaces. A value such as 2 therefore takes the plane branch for a
                    ' convection and the surface branch for a radiation.
                    If R.PlaneSW = 1 Then
                        x1 = R.X1 : y1 = R.Y1 : z1 = R.Z1
                        x2 = R.X2 : y2 = R.Y2 : z2 = R.Z2
                        ' Rounded and scaled by UnitChange exactly like the convection boxes.
                        CMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, CMod.UnitChange)
                        dataSW = CMod.getInpPlnDir_Not_Curr_HFlux(R.Direction)
                        Dim pRad As New inpRadiation(R, x1, x2, y1, y2, z1, z2, Tambient, dataSW)
                        lstRadiations.Add(pRad)
                    Else
                        For Each S As GlbSurface.Surface In R.TSurfaces
                            ' Surfaces on excluded solids are skipped.
                            If S.Block.Solid.Include Then

                                Select Case S.Block.direction2D
                                    Case GlbGeom.Direction2DEnum.ThreeD
                                        ' 3D surfaces give a coordinate box whose direction code
                                        ' comes from the surface's own direction.
                                        S.getSurfaceLocation(S, x1, y1, z1, x2, y2, z2)
                                        CMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, CMod.UnitChange)
                                        dataSW = CMod.getInpSurfDir(S.Direction)
                                        Dim pRad As New inpRadiation(R, x1, x2, y1, y2, z1, z2, Tambient, dataSW)
                                        lstRadiations.Add(pRad)
                                    Case Else
                                        ' Other blocks are represented by element groups that join
                                        ' the same eltGroups list used by convections.
                                        Dim groups As List(Of GlbSolid2D.Solid2dElt) = Me.solid2Dinfo.GetEltsOfSurface(S)
                                        If groups.Count = 0 Then
                                            ' The surface is skipped with a warning when it has no
                                            ' elements.
                                            User.PrintWarn("Radiation does not have any elements associated to it.")
                                        Else
                                            eltGroups.Add(groups)
                                            ' The id equals the new count of eltGroups, which is
                                            ' the 1-based index of the group just added.
                                            Dim id As Integer = eltGroups.Count
                                            dataSW = CMod.getInpSurfDir(S.Direction)
                                            Dim pRad As New inpRadiation(R, groups, Tambient, dataSW, id)
                                            lstRadiations2D.Add(pRad)
                                        End If

                                End Select
                            End If
                        Next
                    End If
                End If
            Next R
        End Sub
        '____________________________________________


    End Class
End Module
