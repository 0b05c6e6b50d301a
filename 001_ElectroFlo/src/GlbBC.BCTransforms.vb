' Moves, rotates, mirrors and scales boundary conditions (BCs), and deletes them by name. Only BCs
' whose PlaneSW is EFType.Point are transformed; the others are left unchanged. With copies = 0
' the transform rewrites the BC's own corner coordinates through setGlobalBCDimensions. With
' copies > 0 the original stays where it is and each copy's transformed corners go to Copy. Copy
' rebuilds a new BC of the same concrete type from the source's fields, so a type Copy does not
' handle raises an exception there.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbBDY
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbPart
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbSolve
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbBlk

Partial Module GlbBC

    Partial Public MustInherit Class BC
        Inherits EFlo_Object

        ''' <summary>
        ''' Include arrives as text and goes through CBool, so "True" and "False" parse, while text
        ''' that is not boolean throws InvalidCastException before Include is set (Name is already
        ''' assigned by then).
        ''' </summary>
        Protected Sub setBCValues(ByVal Name As String, ByVal Include As String)
            Me.Name = Name
            Me.Include = CBool(Include)
        End Sub
        ''' <summary>
        ''' Copy turns this back into text with CStr, which gives "True" or "False" that
        ''' setBCValues-style CBool parsing reads again.
        ''' </summary>
        Public Include As Boolean
        ''' <summary>
        ''' Sets the first corner through the three-argument overload, then the second corner, so
        ''' both overloads write X1, Y1 and Z1 the same way.
        ''' </summary>
        Public Sub setGlobalBCDimensions(ByVal X1_ As Double, ByVal Y1_ As Double, ByVal Z1_ As Double, ByVal X2_ As Double, ByVal Y2_ As Double, ByVal Z2_ As Double)
            setGlobalBCDimensions(X1_, Y1_, Z1_)
            X2 = X2_
            Y2 = Y2_
            Z2 = Z2_
        End Sub
        ''' <summary>
        ''' Writes only the first corner and leaves X2, Y2 and Z2 as they were.
        ''' </summary>
        Public Sub setGlobalBCDimensions(ByVal X1_ As Double, ByVal Y1_ As Double, ByVal Z1_ As Double)
            X1 = X1_
            Y1 = Y1_
            Z1 = Z1_
        End Sub

        ''' <summary>
        ''' The arguments come in axis pairs (X1, X2, Y1, Y2, Z1, Z2), not corner by corner; they
        ''' are reordered into corner order when passed on to each create_ method. Every other value
        ''' is read from Me and turned to text with CStr, because the create_ methods take strings.
        ''' </summary>
        Public Sub Copy(ByVal X1_ As Double, ByVal X2_ As Double, ByVal Y1_ As Double, ByVal Y2_ As Double, ByVal Z1_ As Double, ByVal Z2_ As Double)
            ' Each branch handles one concrete BC type. A Point BC yields a new object; any other
            ' PlaneSW gets a warning and nothing is created.
            If TypeOf Me Is BCConvection.Convection Then
                Dim conv As BCConvection.Convection = CType(Me, BCConvection.Convection)
                If conv.PlaneSW = EFType.Point Then
                    ' The temperature node and correlation may be absent, and then an empty name
                    ' is passed instead of dereferencing Nothing.
                    Dim tnodeName As String = ""
                    If conv.TNode IsNot Nothing Then
                        tnodeName = conv.TNode.Name
                    End If
                    Dim correlName As String = ""
                    If conv.Correl IsNot Nothing Then
                        correlName = conv.Correl.Name
                    End If
                    Dim newConv As New BCConvection.Convection
                    ' The new name is the source name plus "_" plus the next index that
                    ' User.getNextNameIndexDict returns for that prefix in the convection
                    ' collection. If it returns 2 for "C1_", the copy is named "C1_2".
                    newConv.Create_Convection(conv.Name & "_" & CStr(User.getNextNameIndexDict(conv.Name & "_", EMod.BCConvections)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(conv.PlaneSW), "", CStr(conv.DataSW), conv.getFunTabStr(conv.CnvMult), CStr(conv.Include), CStr(conv.Hvalue), CStr(conv.CharLength), correlName, CStr(conv.Direction), CStr(conv.TambSW), CStr(conv.Tambient), tnodeName, CStr(conv.CorrSW), CStr(conv.Velocity), conv.getFunTabStr(conv.Tamb))
                Else
                    ' The move, rotate, mirror and scale methods return early for non-Point BCs,
                    ' so they never reach this warning; a direct call to Copy can.
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCCurrent.Current Then
                Dim curr As BCCurrent.Current = CType(Me, BCCurrent.Current)
                If curr.PlaneSW = EFType.Point Then
                    Dim newCurr As New BCCurrent.Current
                    newCurr.create_Current(curr.Name & "_" & CStr(User.getNextNameIndexDict(curr.Name & "_", EMod.BCCurrents)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(curr.PlaneSW), "", CStr(curr.DataSW), curr.getFunTabStr(curr.CurrVar_), CStr(curr.Include), CStr(curr.CurrentValue), CStr(curr.Direction), CStr(curr.GeomType))
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCHeatedVolume.HeatedVolume Then
                Dim heatVol As BCHeatedVolume.HeatedVolume = CType(Me, BCHeatedVolume.HeatedVolume)
                If heatVol.PlaneSW = EFType.Point Then
                    Dim newHeatVol As New BCHeatedVolume.HeatedVolume
                    newHeatVol.create_HeatedVolume(heatVol.Name & "_" & CStr(User.getNextNameIndexDict(heatVol.Name & "_", EMod.BCHeatedVolumes)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(heatVol.PlaneSW), "", CStr(heatVol.DataSW), heatVol.getFunTabStr(heatVol.HeatVar_), CStr(heatVol.Include), CStr(heatVol.Heat), CStr(heatVol.TotVolSW), "False", "False")
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCHeatFlux.HeatFlux Then
                Dim hflux As BCHeatFlux.HeatFlux = CType(Me, BCHeatFlux.HeatFlux)
                If hflux.PlaneSW = EFType.Point Then
                    Dim newHFlux As New BCHeatFlux.HeatFlux
                    newHFlux.create_heatflux(hflux.Name & "_" & CStr(User.getNextNameIndexDict(hflux.Name & "_", EMod.BCHeatFluxes)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(hflux.PlaneSW), "", CStr(hflux.DataSW), hflux.getFunTabStr(hflux.HFluxVar_), CStr(hflux.Include), CStr(hflux.HFlux), CStr(hflux.Direction))
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCPointSource.PointSource Then
                Dim psrc As BCPointSource.PointSource = CType(Me, BCPointSource.PointSource)
                If psrc.PlaneSW = EFType.Point Then
                    Dim newPSrc As New BCPointSource.PointSource
                    ' A point source takes a single location, so only X1_, Y1_ and Z1_ are passed,
                    ' and the second corner is dropped.
                    newPSrc.create_PointSource(psrc.Name & "_" & CStr(User.getNextNameIndexDict(psrc.Name & "_", EMod.BCPointSources)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(psrc.PlaneSW), "", CStr(psrc.DataSW), psrc.getFunTabStr(psrc.PSrcVar_), CStr(psrc.Include), CStr(psrc.SourceValue), CStr(psrc.SourceSW), "")
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCPorosity.Porosity Then
                ' Porosity is recognised but has no copy path, so any copy request for it raises
                ' an exception.
                Throw New Exception(Me.GetType().Name & " case not implemented in copy_BCs()")
            ElseIf TypeOf Me Is BCRadiation.Radiation Then
                Dim rad As BCRadiation.Radiation = CType(Me, BCRadiation.Radiation)
                If rad.PlaneSW = EFType.Point Then
                    Dim newRad As New BCRadiation.Radiation
                    ' The view-factor data comes from the separate VFuncts and VTables members
                    ' through User.getFunTabStr, not through the radiation's own getFunTabStr.
                    newRad.create_radiation(rad.Name & "_" & CStr(User.getNextNameIndexDict(rad.Name & "_", EMod.BCRadiations)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(rad.PlaneSW), "", CStr(rad.DataSW), rad.getFunTabStr(rad.TambVar_), CStr(rad.Include), CStr(rad.Emissivity), CStr(rad.Direction), CStr(rad.Tambient), CStr(rad.ViewFactor), CStr(rad.DataVFSW), User.getFunTabStr(rad.VFuncts, rad.VTables))
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCResist.Resistance Then
                Dim res As BCResist.Resistance = CType(Me, BCResist.Resistance)
                If res.PlaneSW = EFType.Point Then
                    Dim newRes As New BCResist.Resistance
                    newRes.create_resistance(res.Name & "_" & CStr(User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(res.PlaneSW), "", CStr(res.DataSW), res.getFunTabStr(res.ResVar_), CStr(res.Include), CStr(res.Resist), CStr(res.Direction), CStr(res.ThermElecSW))
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCTemp.Temperature Then
                Dim temp As BCTemp.Temperature = CType(Me, BCTemp.Temperature)
                If temp.PlaneSW = EFType.Point Then
                    Dim newTemp As New BCTemp.Temperature
                    ' ThermCoef supplies three values: its DataSW, its Value and its
                    ' function/table text.
                    newTemp.create_temperature(temp.Name & "_" & CStr(User.getNextNameIndexDict(temp.Name & "_", EMod.BCTemperatures)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(temp.PlaneSW), "", CStr(temp.DataSW), temp.getFunTabStr(temp.TempVar_), CStr(temp.Include), CStr(temp.TempValue), CStr(temp.Direction), CStr(temp.CondSW), CStr(temp.GeomType), CStr(temp.ThermCoef.DataSW), CStr(temp.ThermCoef.Value), temp.getFunTabStr(temp.ThermCoef))
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCVelocity.Velocity Then
                Dim vel As BCVelocity.Velocity = CType(Me, BCVelocity.Velocity)
                If vel.PlaneSW = EFType.Point Then
                    Dim newVel As New BCVelocity.Velocity
                    ' Unlike the other create_ calls, create_Velocity gets no PlaneSW argument and
                    ' no empty-string argument; DataSW follows straight after the coordinates.
                    newVel.create_Velocity(vel.Name & "_" & CStr(User.getNextNameIndexDict(vel.Name & "_", EMod.BCVelocities)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(vel.DataSW), vel.getFunTabStr(vel.VelVar_), CStr(vel.Include), CStr(vel.VelocityValue), CStr(vel.Direction), CStr(vel.XVec), CStr(vel.YVec), CStr(vel.ZVec))
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            ElseIf TypeOf Me Is BCVoltage.Voltage Then
                Dim volt As BCVoltage.Voltage = CType(Me, BCVoltage.Voltage)
                If volt.PlaneSW = EFType.Point Then
                    Dim newVolt As New BCVoltage.Voltage
                    ' ResistVar is passed as Value then DataSW, the reverse of the
                    ' DataSW-then-Value order used for ThermCoef above.
                    newVolt.create_Voltage(volt.Name & "_" & CStr(User.getNextNameIndexDict(volt.Name & "_", EMod.BCVoltages)), CStr(X1_), CStr(Y1_), CStr(Z1_), CStr(X2_), CStr(Y2_), CStr(Z2_), CStr(volt.PlaneSW), "", CStr(volt.DataSW), volt.getFunTabStr(volt.VoltVar_), CStr(volt.Include), CStr(volt.VoltageValue), CStr(volt.Direction), CStr(volt.GeomType), CStr(volt.ResistVar.Value), CStr(volt.ResistVar.DataSW), volt.getFunTabStr(volt.ResistVar))
                Else
                    User.PrintWarn(Me.GetType().Name & " " & Name & " will not be copied because it is associated to geometry")
                End If
            Else
                ' Any BC type not listed above ends here, so adding a BC class also requires a
                ' branch in this method.
                Throw New Exception(Me.GetType().Name & " case not implemented in copy_BCs()")
            End If
        End Sub

        ''' <summary>
        ''' Shifts the BC by (dX, dY, dZ) given in crdfrm's axes, or makes copies at 1, 2, …, copies
        ''' times that shift.
        ''' </summary>
        Public Sub Move(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double)
            If PlaneSW <> EFType.Point Then Exit Sub

            Dim tmpblk As New Block

            'Change the axis perspective of the dX, dY, dZ move values
            'This is necessary because, because SolSW = CARTESIAN or CYLINDRICAl, 
            'Only one Axis values move would happen
            'However, for this SW = BLOCK, the move values along an axis must be made clear that they are referring to the coordFrame axis and not the Global frame
            'Eg. If a Z = 0, .1, R = 20 cylinder is moved in X, then the X1,X2 values should change by R * X so that it is not all crammed within one Eclipse Cell
            Block.getMoveValuesFromCoordFrame(dX, dY, dZ, crdfrm)

            ' With no copies, both corners of the BC itself are shifted.
            If copies = 0 Then
                setGlobalBCDimensions(X1user + dX, Y1user + dY, Z1user + dZ, X2user + dX, Y2user + dY, Z2user + dZ)
            Else
                Dim X1 = X1user
                Dim X2 = X2user
                Dim Y1 = Y1user
                Dim Y2 = Y2user
                Dim Z1 = Z1user
                Dim Z2 = Z2user
                ' Each copy is offset from the original, not from the previous copy. With dX = 0.5
                ' and copies = 3, the copies start at X1 + 0.5, X1 + 1.0 and X1 + 1.5.
                For i = 1 To copies
                    Call Copy(X1 + i * dX, X2 + i * dX, Y1 + i * dY, Y2 + i * dY, Z1 + i * dZ, Z2 + i * dZ)
                Next
            End If

        End Sub
        ''' <summary>
        ''' Rotates the BC about (origX, origY, origZ) by Rotangle degrees, or makes copies at
        ''' Rotangle, 2·Rotangle, and so on. For BCs with a plane direction, the Direction value is
        ''' turned in 90-degree steps as well.
        ''' </summary>
        Public Sub Rotate(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal origX As Double, ByVal origY As Double, ByVal origZ As Double, ByVal Rotangle As Integer)
            If PlaneSW <> EFType.Point Then Exit Sub

            ' idirect is relative to crdfrm; the rotation helpers get the global axis number.
            Dim direct As Byte = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
            Dim xg As Double = origX
            Dim yg As Double = origY
            Dim zg As Double = origZ
            Dim X1 As Double
            Dim X2 As Double
            Dim Y1 As Double
            Dim Y2 As Double
            Dim Z1 As Double
            Dim Z2 As Double

            ' The pivot is given in crdfrm's coordinates and is turned into the global xg, yg, zg
            ' before any corner is rotated.
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(origX, origY, origZ, crdfrm, xg, yg, zg)

            X1 = X1user
            Y1 = Y1user
            Z1 = Z1user
            X2 = X2user
            Y2 = Y2user
            Z2 = Z2user
            ' With no copies, both corners of the BC itself are rotated, then each axis pair is
            ' passed through FixLeftRight before it is stored.
            If copies = 0 Then
                Call User.Rotate_Point(direct, X1, Y1, Z1, xg, yg, zg, Rotangle)
                Call User.Rotate_Point(direct, X2, Y2, Z2, xg, yg, zg, Rotangle)
                Call User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                If TypeOf (Me) Is BCwRegion Then
                    With CType(Me, BCwRegion)
                        ' Direction turns CInt(Rotangle / 90) times, and CInt rounds halves to
                        ' even. 90 gives 1 turn and 270 gives 3, but 45 gives 0 and 135 gives 2.
                        For i = 1 To CInt(Rotangle / 90)
                            Call User.RotatePlnDirection90(.Direction, direct)
                        Next
                    End With
                ElseIf TypeOf (Me) Is BCwSurfs Then
                    With CType(Me, BCwSurfs)
                        For i = 1 To CInt(Rotangle / 90)
                            Call User.RotatePlnDirection90(.Direction, direct)
                        Next
                    End With
                ElseIf TypeOf (Me) Is BCwPtSurfBlk Then 'updated
                    With CType(Me, BCwPtSurfBlk)
                        For i = 1 To CInt(Rotangle / 90)
                            Call User.RotatePlnDirection90(.Direction, direct)
                        Next
                    End With
                End If
                ' Direction was changed in place above, so here only the coordinates remain to be
                ' stored.
                setGlobalBCDimensions(X1, Y1, Z1, X2, Y2, Z2)
            Else
                Dim X1t As Double
                Dim X2t As Double
                Dim Y1t As Double
                Dim Y2t As Double
                Dim Z1t As Double
                Dim Z2t As Double
                Dim savedDir As PlnDirEnum
                ' Each copy starts again from the unrotated corners and is rotated by Rotangle * i
                ' in total. For Rotangle = 90 and copies = 3, the copies sit at 90, 180 and 270
                ' degrees.
                For i = 1 To copies
                    X1t = X1 : X2t = X2 : Y1t = Y1 : Y2t = Y2 : Z1t = Z1 : Z2t = Z2
                    Call User.Rotate_Point(direct, X1t, Y1t, Z1t, xg, yg, zg, CInt(Rotangle * i))
                    Call User.Rotate_Point(direct, X2t, Y2t, Z2t, xg, yg, zg, CInt(Rotangle * i))
                    Call User.FixLeftRight(X1t, X2t, Y1t, Y2t, Z1t, Z2t)
                    If TypeOf (Me) Is BCwRegion Then
                        With CType(Me, BCwRegion)
                            ' Remembers the original Direction so it can be restored after Copy
                            ' has read the turned value.
                            savedDir = .Direction
                            For k = 1 To CInt(Rotangle * i / 90)
                                Call User.RotatePlnDirection90(.Direction, direct)
                            Next
                        End With
                    ElseIf TypeOf (Me) Is BCwSurfs Then
                        With CType(Me, BCwSurfs)
                            savedDir = .Direction
                            For k = 1 To CInt(Rotangle * i / 90)
                                Call User.RotatePlnDirection90(.Direction, direct)
                            Next
                        End With
                    ElseIf TypeOf (Me) Is BCwPtSurfBlk Then
                        With CType(Me, BCwPtSurfBlk)
                            savedDir = .Direction
                            For k = 1 To CInt(Rotangle * i / 90)
                                Call User.RotatePlnDirection90(.Direction, direct)
                            Next
                        End With
                    End If
                    ' Copy reads Direction from Me, so Direction is turned before the call and put
                    ' back from savedDir afterwards, leaving the original BC's direction unchanged.
                    Call Copy(X1t, X2t, Y1t, Y2t, Z1t, Z2t)
                    ' Puts Direction back so the next copy, and the original BC, start from the
                    ' unturned direction.
                    If TypeOf (Me) Is BCwRegion Then
                        CType(Me, BCwRegion).Direction = savedDir
                    ElseIf TypeOf (Me) Is BCwSurfs Then
                        CType(Me, BCwSurfs).Direction = savedDir
                    ElseIf TypeOf (Me) Is BCwPtSurfBlk Then
                        CType(Me, BCwPtSurfBlk).Direction = savedDir
                    End If
                Next
            End If

        End Sub
        ''' <summary>
        ''' Reflects the BC across the plane where the chosen axis equals mirV, in place or as
        ''' copies. Direction values are not changed here.
        ''' </summary>
        Public Sub Mirror(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal idirect As Byte, ByVal mirV As Double)
            If PlaneSW <> EFType.Point Then Exit Sub

            Dim tmpblk As New Block

            Dim direct As Byte = User.getGlobalRotationOrMirrorDirection(idirect, crdfrm)
            'Change mirV value to global
            If direct = 1 Then
                ' mirV is given in crdfrm's coordinates. The output slot for the mirror axis is
                ' mirV itself, so only that axis's global value is kept; for direct = 1 the global
                ' X result replaces mirV.
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, mirV, 0, 0)
            ElseIf direct = 2 Then
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, 0, mirV, 0)
            Else
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, crdfrm, 0, 0, mirV)
            End If

            Dim X1 As Double
            Dim X2 As Double
            Dim Y1 As Double
            Dim Y2 As Double
            Dim Z1 As Double
            Dim Z2 As Double

            X1 = X1user
            Y1 = Y1user
            Z1 = Z1user
            X2 = X2user
            Y2 = Y2user
            Z2 = Z2user

            ' With no copies the BC itself is reflected, so the original ends up at the mirrored
            ' position.
            If copies = 0 Then
                'original = copy for Mirrors
                Call User.Mirror_Point(direct, X1, Y1, Z1, mirV)
                Call User.Mirror_Point(direct, X2, Y2, Z2, mirV)
                Call User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                setGlobalBCDimensions(X1, Y1, Z1, X2, Y2, Z2)
            Else
                ' The corners are not reset between passes, so each pass reflects the previous
                ' result. With copies = 2, the first copy is at the mirrored position and the
                ' second is back at the original position.
                For i = 1 To copies
                    Call User.Mirror_Point(direct, X1, Y1, Z1, mirV)
                    Call User.Mirror_Point(direct, X2, Y2, Z2, mirV)
                    Call User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                    Call Copy(X1, X2, Y1, Y2, Z1, Z2)
                Next
            End If

        End Sub
        ''' <summary>
        ''' Multiplies the BC's corner coordinates by XYZFactor in crdfrm's frame, so the scaling is
        ''' about that frame's origin.
        ''' </summary>
        Public Sub Scale(ByVal crdfrm As CoordFrame, ByVal copies As Integer, ByVal XYZFactor As Single)
            If PlaneSW <> EFType.Point Then Exit Sub

            Dim X1 As Double
            Dim Y1 As Double
            Dim Z1 As Double
            Dim X2 As Double
            Dim Y2 As Double
            Dim Z2 As Double
            Dim X1new As Double
            Dim Y1new As Double
            Dim Z1new As Double
            Dim X2new As Double
            Dim Y2new As Double
            Dim Z2new As Double
            ' Both corners are converted into crdfrm's frame first, so that the factor applies to
            ' frame values and not to global ones.
            Block.getSolidValuesFromBlockValuesAndCoordFrame(X1user, Y1user, Z1user, crdfrm, X1, Y1, Z1)
            Block.getSolidValuesFromBlockValuesAndCoordFrame(X2user, Y2user, Z2user, crdfrm, X2, Y2, Z2)

            If copies = 0 Then
                ' Every coordinate is scaled by the same factor. For example, with XYZFactor = 2 a
                ' corner at (1, 0.5, 0) in the frame becomes (2, 1, 0).
                X1 *= XYZFactor : X2 *= XYZFactor : Y1 *= XYZFactor : Y2 *= XYZFactor : Z1 *= XYZFactor : Z2 *= XYZFactor
                Call User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                ' The scaled frame values go back to global coordinates. FixLeftRight runs again
                ' on the converted values so the stored pairs get the same treatment the frame
                ' values had.
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X1, Y1, Z1, crdfrm, X1new, Y1new, Z1new)
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X2, Y2, Z2, crdfrm, X2new, Y2new, Z2new)
                Call User.FixLeftRight(X1new, X2new, Y1new, Y2new, Z1new, Z2new)
                setGlobalBCDimensions(X1new, Y1new, Z1new, X2new, Y2new, Z2new)
            Else
                For i = 1 To copies
                    ' Copy i uses a factor of i * XYZFactor on the unscaled frame values. With
                    ' XYZFactor = 2 and copies = 3, the copies are at 2, 4 and 6 times the frame
                    ' coordinates.
                    X1new = X1 * (i * XYZFactor) : X2new = X2 * (i * XYZFactor) : Y1new = Y1 * (i * XYZFactor) : Y2new = Y2 * (i * XYZFactor) : Z1new = Z1 * (i * XYZFactor) : Z2new = Z2 * (i * XYZFactor)
                    Call User.FixLeftRight(X1new, X2new, Y1new, Y2new, Z1new, Z2new)
                    ' The same variables are passed as input and output, so the global values
                    ' overwrite the frame values in place.
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X1new, Y1new, Z1new, crdfrm, X1new, Y1new, Z1new)
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X2new, Y2new, Z2new, crdfrm, X2new, Y2new, Z2new)
                    Call User.FixLeftRight(X1new, X2new, Y1new, Y2new, Z1new, Z2new)
                    Call Copy(X1new, X2new, Y1new, Y2new, Z1new, Z2new)
                Next
            End If

        End Sub
        ''' <summary>
        ''' Deletes each BC named in NamesStr, one bracketed group per BC, and logs the command once
        ''' after all groups are tried.
        ''' </summary>
        Public Sub delete_BCs(ByVal NamesStr As String)
            'Usage: current.delete_BCs ([BCname type][BCname type]...)
            'NOTE: Ranges not supported:ex [point source 1](point source 4) 
            Dim bc_type As String = ""
            ' Trace for "[Current c1][Voltage v2]": removing the trailing "]" and splitting on "]"
            ' gives "[Current c1" and "[Voltage v2". Each entry then loses its "[" and is split on
            ' spaces, so token 0 is the type and token 1 is the name.
            NamesStr = NamesStr.TrimEnd("]")
            Dim bc_array As String() = NamesStr.Split("]")
            ' The multi-function level is raised around the whole batch and lowered once after the
            ' loop.
            User.incMultiFuncLevel()
            ' String.Split always returns at least one element, so this branch is always taken and
            ' the level is always lowered again.
            If (bc_array.Length <> 0) Then
                For i As Integer = 0 To bc_array.Length - 1 'Might possibly be problems with leading/trailing spaces
                    Try
                        bc_array(i) = bc_array(i).TrimStart("[")
                        Dim temp_str = bc_array(i).Split(" ")
                        bc_type = temp_str(0)
                        ' An entry without a space (for example an empty NamesStr) has no token 1,
                        ' so this line throws; the Catch below reports it.
                        Dim name_str As String = temp_str(1)
                        Dim bc As GlbBC.BC = User.getBCOfType(name_str, bc_type)
                        ' Only tokens 0 and 1 are used, so a type that contains a space (such as
                        ' "point source") splits into extra tokens and the name is read from the
                        ' wrong one.
                        bc.Delete()
                    Catch ex As Exception
                        ' Errors are caught per entry, so one bad or missing name is reported and
                        ' the remaining entries are still processed.
                        User.PrintErr(ex, True, "")
                    End Try
                Next i
                User.decMultiFuncLevel()
                ' The command and the success comment are printed even when some entries failed,
                ' and they use NamesStr after its trailing "]" was trimmed.
                User.PrintCmd("current.delete_BCs(" + NamesStr + ")", True)
                User.PrintComment("BCs " + NamesStr + " deleted successfully", False)
            End If
        End Sub

    End Class


End Module
