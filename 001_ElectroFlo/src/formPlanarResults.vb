' Computes flow, temperature, pressure, current and conduction results over a planar section of
' the structured mesh and shows them in dgvRegionResults. CalculateResultsOfPlanarRegion takes the
' plane from CtlPlane1, snaps its corners to mesh face indices and widens the normal axis by one
' index on each side. It then takes one of two paths. An interior plane goes to
' GetResultEltsOfMeshIndPlane, which pairs the cells meeting at each face and adds interface
' resistances from GetResistanceOfElt, GetResistanceFromSolRes and GetResistanceFrom2DSolRes in
' series with bulk cell resistances. A plane on the mesh edge goes to
' GetResultEltsOfMeshIndRegion, and its fluid cells are summed directly. Every accumulator is a
' local of the calculation passed ByRef and filled in place, and results are read from the shared
' eresult, currentResult and EMod objects.
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbInputE
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbUtilityE
Imports ElectroFlo.GlbMsh
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbResultsE
Imports ElectroFlo.GlbResultsE.Results
Imports ElectroFlo.GlbSolid2D
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbUnitE

Public Class formPlanarResults

    ''' <summary>
    ''' Element filter taken from cboElementTypes: index 1 maps to Solid, 2 to Fluid and anything
    ''' else stays All. Solid skips the fluid loop and fluid rows, and Fluid skips the solid loop
    ''' and solid rows.
    ''' </summary>
    Private Enum FluidSolid
        All
        Solid
        Fluid
    End Enum
    ''' <summary>
    ''' Selects the first entry of both combos, the All filter and the X direction, so a calculation
    ''' run at once has valid choices. Errors are reported through User.PrintErr and not rethrown.
    ''' </summary>
    Private Sub formPlanarResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            cboElementTypes.SelectedIndex = 0
            CtlPlane1.cbodir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the calculation is reported through User.PrintErr. The grid is left as it
    ''' stood when the error was thrown, which may be partly refilled.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Try
            CalculateResultsOfPlanarRegion()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

   
    ''' <summary>
    ''' Sorts every result element in the index box into the solid or fluid list by IsSolid. Bounds
    ''' are exclusive below and inclusive above to match the widened indices: x1Ind = 3 and x2Ind =
    ''' 5 visit only xi = 4 and 5. The lists are appended to and never cleared. A range whose upper
    ''' index is not above its lower one adds nothing.
    ''' </summary>
    Private Sub GetResultEltsOfMeshIndRegion(ByVal x1Ind As Integer, ByVal y1Ind As Integer, ByVal z1Ind As Integer, ByVal x2Ind As Integer, ByVal y2Ind As Integer, ByVal z2Ind As Integer, ByRef solidElts As List(Of ElementResult), ByRef fluidElts As List(Of ElementResult))

        Dim eltRes As ElementResult

        For xi As Integer = x1Ind + 1 To x2Ind

            For yi As Integer = y1Ind + 1 To y2Ind

                For zi As Integer = z1Ind + 1 To z2Ind

                    eltRes = eresult.ResultElts(xi, yi, zi)
                    If eltRes.IsSolid Then
                        solidElts.Add(eltRes)
                    Else
                        fluidElts.Add(eltRes)
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' True as soon as the electrical switch is on and either an included boundary resistance is
    ''' flagged electrical (ThermElecSW = 1) or any solid resistance is included. An included solid
    ''' resistance counts because GetResistanceFromSolRes always adds an electrical part for it.
    ''' With the switch off the answer is False, and neither collection is read.
    ''' </summary>
    Private Function ModelHasElecResistance() As Boolean

        Dim hasElecResistance As Boolean = False
        If EMod.ModelVars.swElect Then

            For Each res As BCResist.Resistance In EMod.BCResistances.Values
                If res.Include AndAlso res.ThermElecSW = 1 Then
                    Return True
                End If
            Next
            For Each res As BCResistSolid.SolidResistance In EMod.BCSolidResistances.Values
                If res.Include Then
                    Return True
                End If
            Next
        End If
        ' Reached only when nothing matched, so the local is still False here.
        Return hasElecResistance

    End Function
    ''' <summary>
    ''' True when plnVal exactly equals the key point closest to it on the axis of plnDir, so the
    ''' plane lies on a key point and not between two. The test is exact Double equality, so a value
    ''' off by rounding counts as not key. A direction outside the three case groups falls out of
    ''' the Select and returns the Boolean default, False.
    ''' </summary>
    Private Function IsMeshPlaneKeyPlane(ByVal plnDir As PlnDirEnum, ByVal plnVal As Double) As Boolean

        Select Case plnDir

            Case PlnDirEnum.Xneg, PlnDirEnum.Xpos

                If User.getClosestKeyPtOfLocation(plnVal, EMod.MeshProperties.KeyPntsX).XK = plnVal Then
                    Return True
                Else
                    Return False
                End If
            Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                If User.getClosestKeyPtOfLocation(plnVal, EMod.MeshProperties.KeyPntsY).XK = plnVal Then
                    Return True
                Else
                    Return False
                End If
            Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                If User.getClosestKeyPtOfLocation(plnVal, EMod.MeshProperties.KeyPntsZ).XK = plnVal Then
                    Return True
                Else
                    Return False
                End If
        End Select


    End Function

    'get total resistance of elt between or touching plnDir at plnVal
    Private Function GetResistanceOfElt(ByVal plnDir As GlbGeom.PlnDirEnum, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal ThermElecSW_ As Byte) As Double

        ' Sums res.Resist over every included resistance whose switch equals ThermElecSW_ and
        ' whose DataSW is 0, where the point (x1, y1, z1) lies on that resistance's face. Callers
        ' pass 0 for the thermal sum and 1 for the electrical sum. Matches accumulate, so
        ' overlapping resistances, or one resistance with two matching surfaces, all count. The
        ' sum is held as Single and widened on return.
        Dim resist As Single = 0
        For Each res As BCResist.Resistance In EMod.BCResistances.Values

            If res.Include AndAlso res.ThermElecSW = ThermElecSW_ AndAlso res.ResVar_.DataSW = 0 Then
                ' PlaneSW = 0 means the resistance is defined by surfaces of solid blocks. Any
                ' other value marks a free plane with its own Direction and bounds, which the Else
                ' branch handles.
                If res.PlaneSW = 0 Then

                    For Each surf As GlbSurface.Surface In res.TSurfaces

                        ' Surfaces on blocks whose solid is not included contribute nothing.
                        If surf.Block.Solid.Include() Then


                            ' A surface matches only when the plane is normal to the same axis as
                            ' the surface, its coordinate equals the surface's fixed coordinate
                            ' exactly, and the point lies strictly inside the other two ranges.
                            ' Example: an X surface at x = 5 spanning y 0..10 and z 0..4 matches
                            ' the point (5, 3, 2). It does not match (5, 10, 2), because y = 10
                            ' fails the strict test.
                            Select Case surf.GetGlobalSurfDir

                                Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                    'only span x mid, just check plane not min max range

                                    If (plnDir = GlbGeom.PlnDirEnum.Xneg OrElse plnDir = GlbGeom.PlnDirEnum.Xpos) AndAlso _
                                        x1 = surf.X1 AndAlso y1 > surf.Y1 AndAlso y1 < surf.Y2 AndAlso z1 > surf.Z1 AndAlso z1 < surf.Z2 Then

                                        resist += res.Resist

                                    End If

                                ' Same test as for X surfaces, with y as the fixed coordinate and
                                ' x and z as the open ranges.
                                Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2

                                    If (plnDir = GlbGeom.PlnDirEnum.Yneg OrElse plnDir = GlbGeom.PlnDirEnum.Ypos) AndAlso _
                                        y1 = surf.Y1 AndAlso x1 > surf.X1 AndAlso x1 < surf.X2 AndAlso z1 > surf.Z1 AndAlso z1 < surf.Z2 Then

                                        resist += res.Resist

                                    End If


                                ' Here the direction check and the coordinate check are nested
                                ' instead of joined, with the same outcome: z must equal surf.Z1
                                ' and x and y must lie strictly inside.
                                Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2

                                    If plnDir = GlbGeom.PlnDirEnum.Zneg OrElse plnDir = GlbGeom.PlnDirEnum.Zpos Then

                                        If z1 = surf.Z1 AndAlso x1 > surf.X1 AndAlso x1 < surf.X2 AndAlso y1 > surf.Y1 AndAlso y1 < surf.Y2 Then
                                            resist += res.Resist
                                        End If

                                    End If

                            End Select


                        End If

                    Next

                Else

                    ' Free-plane resistances use their own Direction and X1..Z2 bounds instead of
                    ' block surfaces. They follow the same exact-coordinate and strict-interior
                    ' rules, and no solid Include check applies.
                    Select Case res.Direction

                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            'only span x mid, just check plane not min max range

                            If (plnDir = GlbGeom.PlnDirEnum.Xneg OrElse plnDir = GlbGeom.PlnDirEnum.Xpos) AndAlso _
                                x1 = res.X1 AndAlso y1 > res.Y1 AndAlso y1 < res.Y2 AndAlso z1 > res.Z1 AndAlso z1 < res.Z2 Then

                                resist += res.Resist

                            End If

                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos

                            If (plnDir = GlbGeom.PlnDirEnum.Yneg OrElse plnDir = GlbGeom.PlnDirEnum.Ypos) AndAlso _
                                y1 = res.Y1 AndAlso x1 > res.X1 AndAlso x1 < res.X2 AndAlso z1 > res.Z1 AndAlso z1 < res.Z2 Then

                                resist += res.Resist

                            End If


                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos

                            If plnDir = GlbGeom.PlnDirEnum.Zneg OrElse plnDir = GlbGeom.PlnDirEnum.Zpos Then

                                If z1 = res.Z1 AndAlso x1 > res.X1 AndAlso x1 < res.X2 AndAlso y1 > res.Y1 AndAlso y1 < res.Y2 Then
                                    resist += res.Resist
                                End If

                            End If

                    End Select


                End If

            End If

        Next

        Return resist

    End Function

    ''' <summary>
    ''' Adds the electrical and thermal resistance of any solid-to-solid contact layer between two
    ''' neighbouring 3D cells to elecRes and thermRes, which are added to and not reset. A layer
    ''' applies when one cell's solid is a resistance's main solid and the resistance either covers
    ''' all solids on the facing side or lists the other cell's solid. Each layer adds resistivity ×
    ''' thickness / area and thickness / (conductivity × area). Example: 0.001 m, 200 W/m·K and 1e-4
    ''' m² add 0.05 K/W.
    ''' </summary>
    Private Sub GetResistanceFromSolRes(ByVal elt1 As ElementResult, ByVal elt2 As ElementResult, ByVal eltArea As Double, ByRef thermRes As Double, ByRef elecRes As Double, ByVal plnDir As PlnDirEnum)

        ' With no solid resistances defined nothing is added and the block lookups are skipped.
        If EMod.BCSolidResistances.Count > 0 Then

            Dim solid1, solid2 As GlbGeom.Solid
            solid1 = elt1.GetBlock.Solid
            solid2 = elt2.GetBlock.Solid

            ' Two cells of the same solid never have a contact layer between them.
            If solid1 Is solid2 Then
                Exit Sub
            End If

            For Each res As BCResistSolid.SolidResistance In EMod.BCSolidResistances.Values

                If res.Include Then
                    ' The ElseIf makes the two sides exclusive for each resistance; because the
                    ' solids differ, at most one of them can be the main solid.
                    If solid1 Is res.solidMain Then

                        Dim resThermal As Boolean = False

                        ' When elt1 holds the main solid, the callers have taken elt2 at the
                        ' higher index along the normal. The other solid therefore lies on the
                        ' positive side, and the Pos flag of that axis decides.
                        If res.resistanceToAllSolids Then
                            Select Case plnDir
                                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                    If res.resistXPos Then resThermal = True
                                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                    If res.resistYPos Then resThermal = True
                                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                    If res.resistZPos Then resThermal = True
                            End Select

                        ElseIf res.solids.Contains(solid2) Then

                            resThermal = True

                        End If

                        If resThermal = True Then

                            ' Thickness is stored in model length units and converted to metres
                            ' before dividing by the SI area.
                            Dim thick As Double = res.thickness
                            User.Convert_Value_To_SI(thick, EnumUnitE.Length)

                            ' Layer properties are evaluated at the mean of the two cell
                            ' temperatures, narrowed to Single; for example 40 and 60 give 50.
                            Dim avgT As Single = (elt1.Temp + elt2.Temp) / 2

                            Dim eleRes As Double = res.mat.ElectricalResistivityAtTemperature(avgT) * thick / eltArea
                            elecRes += eleRes

                            ' The conductivity lookup takes plnDir, so a direction-dependent
                            ' material uses its value along the plane normal.
                            Dim resth As Double = (1 / res.mat.ConductivityAtTemperature(avgT, plnDir)) * thick / eltArea
                            thermRes += resth

                        End If

                    ElseIf solid2 Is res.solidMain Then

                        ' Mirror case: elt2 holds the main solid, so elt1 lies on its negative
                        ' side. Either the Neg flag of the axis applies, or the list must contain
                        ' elt1's solid.
                        Dim resThermal As Boolean = False

                        If res.resistanceToAllSolids Then

                            Select Case plnDir
                                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                    If res.resistXNeg Then resThermal = True
                                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                    If res.resistYNeg Then resThermal = True
                                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                    If res.resistZNeg Then resThermal = True
                            End Select

                        ElseIf res.solids.Contains(solid1) Then
                            resThermal = True
                        End If

                        If resThermal = True Then

                            Dim thick As Double = res.thickness
                            User.Convert_Value_To_SI(thick, EnumUnitE.Length)

                            Dim avgT As Single = (elt1.Temp + elt2.Temp) / 2

                            Dim eleRes As Double = res.mat.ElectricalResistivityAtTemperature(avgT) * thick / eltArea
                            elecRes += eleRes

                            Dim resth As Double = (1 / res.mat.ConductivityAtTemperature(avgT, plnDir)) * thick / eltArea
                            thermRes += resth

                        End If


                    End If

                End If

            Next

        End If

    End Sub


    ''' <summary>
    ''' Performs the same contact-layer sum as GetResistanceFromSolRes, but for two 2D elements.
    ''' Solids come from each element's input block, and temperatures come from each element's
    ''' sResult. The area depends on the side: ar1 is used when elt1's solid is the main solid, ar2
    ''' when elt2's is, so each layer is divided by the face area of the element holding the main
    ''' solid. thermRes and elecRes are added to and not reset.
    ''' </summary>
    Private Sub GetResistanceFrom2DSolRes(ByVal elt1 As Solid2dElt, ByVal elt2 As Solid2dElt, ByVal eltArea1 As Double, ByVal eltArea2 As Double, ByRef thermRes As Double, ByRef elecRes As Double, ByVal plnDir As PlnDirEnum)

        If EMod.BCSolidResistances.Count > 0 Then

            Dim solid1, solid2 As GlbGeom.Solid
            solid1 = elt1.inpBlk.blk.Solid
            solid2 = elt2.inpBlk.blk.Solid
            ' Starting value only; each matching branch assigns the area again before using it.
            Dim eltArea As Double = eltArea1

            ' The same solid on both sides means there is no contact layer.
            If solid1 Is solid2 Then
                Exit Sub
            End If

            For Each res As BCResistSolid.SolidResistance In EMod.BCSolidResistances.Values

                If res.Include Then
                    If solid1 Is res.solidMain Then

                        eltArea = eltArea1

                        Dim resThermal As Boolean = False

                        If res.resistanceToAllSolids Then
                            ' With elt1 holding the main solid, the positive-side flag of the
                            ' normal axis applies.
                            Select Case plnDir
                                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                    If res.resistXPos Then resThermal = True
                                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                    If res.resistYPos Then resThermal = True
                                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                    If res.resistZPos Then resThermal = True
                            End Select

                        ElseIf res.solids.Contains(solid2) Then

                            resThermal = True

                        End If

                        If resThermal = True Then

                            Dim thick As Double = res.thickness
                            User.Convert_Value_To_SI(thick, EnumUnitE.Length)

                            ' Mean of the two element temperatures; for example 30 and 50 give 40.
                            Dim avgT As Single = (elt1.sResult.Temperature + elt2.sResult.Temperature) / 2

                            Dim eleRes As Double = res.mat.ElectricalResistivityAtTemperature(avgT) * thick / eltArea
                            elecRes = elecRes + eleRes

                            Dim resth As Double = (1 / res.mat.ConductivityAtTemperature(avgT, plnDir)) * thick / eltArea
                            thermRes = thermRes + resth

                        End If

                    ElseIf solid2 Is res.solidMain Then

                        ' elt2 holds the main solid, so that element's own face area is used.
                        eltArea = eltArea2

                        Dim resThermal As Boolean = False

                        If res.resistanceToAllSolids Then

                            ' Negative-side flags apply when the main solid belongs to elt2.
                            Select Case plnDir
                                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                    If res.resistXNeg Then resThermal = True
                                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                    If res.resistYNeg Then resThermal = True
                                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                    If res.resistZNeg Then resThermal = True
                            End Select

                        ElseIf res.solids.Contains(solid1) Then
                            resThermal = True
                        End If

                        If resThermal = True Then

                            Dim thick As Double = res.thickness
                            User.Convert_Value_To_SI(thick, EnumUnitE.Length)

                            Dim avgT As Single = (elt1.sResult.Temperature + elt2.sResult.Temperature) / 2

                            Dim eleRes As Double = res.mat.ElectricalResistivityAtTemperature(avgT) * thick / eltArea
                            elecRes = elecRes + eleRes

                            Dim resth As Double = (1 / res.mat.ConductivityAtTemperature(avgT, plnDir)) * thick / eltArea
                            thermRes = thermRes + resth

                        End If


                    End If

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Visits every face position of the plane and pairs the cell at index lower+1 with the cell at
    ''' the upper index along the normal. Each pair adds flow, pressure, temperature, conduction
    ''' heat and current into the ByRef accumulators, and the upwind cell goes into solidElts or
    ''' fluidElts. 2D elements crossing the plane are handled first in a guarded block, and an
    ''' in-plane 2D element at a position suppresses the 3D pair. Min and max arguments only move
    ''' outward.
    ''' </summary>
    Private Sub GetResultEltsOfMeshIndPlane(ByVal plnDir As PlnDirEnum, ByVal plnInd As Integer, ByVal plnVal As Double, ByVal x1Ind As Integer, ByVal y1Ind As Integer, ByVal z1Ind As Integer, ByVal x2Ind As Integer, ByVal y2Ind As Integer, ByVal z2Ind As Integer, ByRef solidElts As List(Of ElementResult), ByRef fluidElts As List(Of ElementResult), ByRef sumPressureXarea As Double, ByRef sumAreaFluidCur As Double, ByRef PressureMin As Double, ByRef PressureMax As Double, ByRef TmaxFluid As Double, ByRef TminFluid As Double, ByRef VelMax As Double, ByRef VelMin As Double, ByRef sumMFR As Double, ByRef sumVFR As Double, ByRef sumArea As Double, ByRef sumAreaCur As Double, ByRef sumAreaFluid As Double, ByRef sumTempFluid As Double, ByRef sumCurrent As Double, ByRef sumCndHeatFlux As Double, ByRef sumEnthalpy As Double)

        ' Electrical boundary resistances are looked up only on planes lying exactly on a key
        ' point. Elsewhere hasElecResistance stays False, while the thermal lookup still runs.
        Dim isKeyPlane As Boolean = IsMeshPlaneKeyPlane(plnDir, plnVal)

        Dim eltArea As Double
        Dim eltSIArea As Double

        Dim vr As ElementResult
        Dim hasElecResistance As Boolean = False
        If isKeyPlane Then
            hasElecResistance = ModelHasElecResistance()
        End If

        Select Case plnDir

            Case PlnDirEnum.Xneg, PlnDirEnum.Xpos

                ' X plane: positions run over y and z, and xi1 and xi2 are the two x indices
                ' paired across the plane.
                For yi As Integer = y1Ind + 1 To y2Ind

                    For zi As Integer = z1Ind + 1 To z2Ind

                        Dim xi1 As Integer = x1Ind + 1
                        Dim xi2 As Integer = x2Ind

                        Dim s2d As Solid2dElt = Nothing

                        ' Exceptions in this block are discarded. Sums added before a failure
                        ' stay, and if the in-plane lookup itself fails s2d stays Nothing, so the
                        ' 3D pair below is still processed.
                        Try
                            ' 2D results exist only when currentResult has s2dInfo. s2d, the
                            ' element of the X mesh at this position, serves only to decide
                            ' whether the 3D pair is skipped.
                            If currentResult.s2dInfo IsNot Nothing Then
                                s2d = currentResult.s2dInfo.Elm2DMshX(x1Ind + 1, yi, zi)

                                Dim s2d1 As Solid2dElt
                                Dim s2d2 As Solid2dElt

                                ' Elements of the Y mesh at consecutive x indices x1Ind - 1 and
                                ' x1Ind are paired; if either one is Nothing, this pair adds
                                ' nothing.
                                s2d1 = currentResult.s2dInfo.Elm2DMshY(x1Ind - 1, yi, zi)
                                If s2d1 IsNot Nothing Then
                                    s2d2 = currentResult.s2dInfo.Elm2DMshY(x1Ind, yi, zi)

                                    If s2d2 IsNot Nothing Then


                                        ' l1 is the width of cell xi1, and l2 is the distance from
                                        ' its upper face to face xi2. With faces at 0, 2 and 5 mm,
                                        ' xi1 = 1 and xi2 = 2, l1 = 2 mm and l2 = 3 mm before
                                        ' conversion to metres.
                                        Dim pos1 As Double = EMod.MeshProperties.x1fm(xi1 - 1)
                                        Dim pos2 As Double = EMod.MeshProperties.x1fm(xi1)
                                        Dim pos3 As Double = EMod.MeshProperties.x1fm(xi2)

                                        Dim l1 As Double = pos2 - pos1
                                        Dim l2 As Double = pos3 - pos2
                                        User.Convert_Value_To_SI(l1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(l2, EnumUnitE.Length)

                                        ' Areas of the faces that meet: the X2 face of the first
                                        ' element and the X1 face of the second, each from the
                                        ' element's own SI thickness.
                                        Dim ar1 As Double = s2d1.getSurfaceArea(s2d1.Thick_SI, SurfDirEnum.X2)
                                        Dim ar2 As Double = s2d2.getSurfaceArea(s2d2.Thick_SI, SurfDirEnum.X1)


                                        User.Convert_Value_To_SI(ar1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(ar2, EnumUnitE.Length)

                                        Dim elecRes As Double = 0.0
                                        Dim thermRes As Double = 0.0

                                        ' Contact-layer resistances between the two elements'
                                        ' solids are added into the zeroed locals.
                                        GetResistanceFrom2DSolRes(s2d1, s2d2, ar1, ar2, thermRes, elecRes, plnDir)

                                        Dim thermRes2 As Double = 0.0


                                        ' Boundary resistances are looked up at the first
                                        ' element's y and z centres with plnVal as the x
                                        ' coordinate, so GetResistanceOfElt's exact plane test
                                        ' uses the user's plane value.
                                        Dim y_pos As Double = EMod.MeshProperties.x2pm(s2d1.j)
                                        Dim z_pos As Double = EMod.MeshProperties.x3pm(s2d1.k)

                                        thermRes2 = GetResistanceOfElt(plnDir, plnVal, y_pos, z_pos, 0)
                                        Dim thermRes3 As Double = 0.0

                                        Dim mat1 As GlbMat.MaterialE = s2d1.inpBlk.blk.Solid.mat
                                        Dim mat2 As GlbMat.MaterialE = s2d2.inpBlk.blk.Solid.mat

                                        ' Conductivity is taken along +X for both materials, each
                                        ' at its own element temperature.
                                        Dim indCnd1 As Double = mat1.ConductivityAtTemperature(s2d1.sResult.Temperature, PlnDirEnum.Xpos)
                                        Dim indCnd2 As Double = mat2.ConductivityAtTemperature(s2d2.sResult.Temperature, PlnDirEnum.Xpos)

                                        Dim tRes1 As Double = 1 / indCnd1
                                        Dim tRes2 As Double = 1 / indCnd2

                                        ' Only ar1 enters the bulk term. Each element contributes
                                        ' half its length over its conductivity, so (l1/k1 +
                                        ' l2/k2) / (2A) runs centre to centre. Example: l1 = l2 =
                                        ' 0.002 m, k1 = k2 = 100 W/m·K and A = 1e-4 m² give 0.2
                                        ' K/W.
                                        eltSIArea = ar1
                                        thermRes3 = (tRes1 * l1 + tRes2 * l2) / (eltSIArea * 2)

                                        ' Heat rate across the face through the three resistances
                                        ' in series, positive when the second element is hotter.
                                        ' Example: a 10 degree difference over 0.25 K/W in total
                                        ' gives 40 W.
                                        Dim cndHeatFlux As Double = (s2d2.sResult.Temperature - s2d1.sResult.Temperature) / (thermRes + thermRes2 + thermRes3)

                                        sumCndHeatFlux += cndHeatFlux

                                        ' Current is formed only when voltage results exist; the
                                        ' bulk electrical term uses the same half-length
                                        ' weighting, with resistivity in place of 1/k.
                                        If eresult.blnVolt Then

                                            Dim eRes1 As Double = mat1.ElectricalResistivityAtTemperature(s2d1.sResult.Temperature)
                                            Dim eRes2 As Double = mat2.ElectricalResistivityAtTemperature(s2d2.sResult.Temperature)

                                            Dim eRes3D As Double = (eRes1 * l1 + eRes2 * l2) / (eltSIArea * 2)

                                            ' Second minus first, matching the sign used for heat.
                                            Dim vDiff As Double = s2d2.sResult.Voltage - s2d1.sResult.Voltage
                                            User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                            Dim felecRes As Double = elecRes

                                            Dim elecRes2 As Double = 0
                                            ' Electrical boundary resistances are added only on
                                            ' key planes of a model that has one.
                                            If hasElecResistance Then
                                                elecRes2 = GetResistanceOfElt(plnDir, plnVal, y_pos, z_pos, 1)
                                            End If

                                            felecRes += elecRes2

                                            ' Ohm's law over the series resistances: 0.01 V across
                                            ' 0.5 ohm gives 0.02 A.
                                            Dim current As Double = vDiff / (felecRes + eRes3D)
                                            sumCurrent += current

                                        End If

                                    End If
                                End If

                                ' Repeats the calculation for Z mesh elements at the same two x
                                ' indices, so one position can add from both the Y and Z meshes.
                                s2d1 = currentResult.s2dInfo.Elm2DMshZ(x1Ind - 1, yi, zi)
                                If s2d1 IsNot Nothing Then
                                    s2d2 = currentResult.s2dInfo.Elm2DMshZ(x1Ind, yi, zi)

                                    If s2d2 IsNot Nothing Then


                                        ' Same widths as for the Y pair above.
                                        Dim pos1 As Double = EMod.MeshProperties.x1fm(xi1 - 1)
                                        Dim pos2 As Double = EMod.MeshProperties.x1fm(xi1)
                                        Dim pos3 As Double = EMod.MeshProperties.x1fm(xi2)

                                        Dim l1 As Double = pos2 - pos1
                                        Dim l2 As Double = pos3 - pos2
                                        User.Convert_Value_To_SI(l1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(l2, EnumUnitE.Length)

                                        Dim ar1 As Double = s2d1.getSurfaceArea(s2d1.Thick_SI, SurfDirEnum.X2)
                                        Dim ar2 As Double = s2d2.getSurfaceArea(s2d2.Thick_SI, SurfDirEnum.X1)


                                        User.Convert_Value_To_SI(ar1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(ar2, EnumUnitE.Length)

                                        Dim elecRes As Double = 0.0
                                        Dim thermRes As Double = 0.0

                                        GetResistanceFrom2DSolRes(s2d1, s2d2, ar1, ar2, thermRes, elecRes, plnDir)

                                        Dim thermRes2 As Double = 0.0


                                        Dim y_pos As Double = EMod.MeshProperties.x2pm(s2d1.j)
                                        Dim z_pos As Double = EMod.MeshProperties.x3pm(s2d1.k)

                                        thermRes2 = GetResistanceOfElt(plnDir, plnVal, y_pos, z_pos, 0)
                                        Dim thermRes3 As Double = 0.0

                                        Dim mat1 As GlbMat.MaterialE = s2d1.inpBlk.blk.Solid.mat
                                        Dim mat2 As GlbMat.MaterialE = s2d2.inpBlk.blk.Solid.mat

                                        Dim indCnd1 As Double = mat1.ConductivityAtTemperature(s2d1.sResult.Temperature, PlnDirEnum.Xpos)
                                        Dim indCnd2 As Double = mat2.ConductivityAtTemperature(s2d2.sResult.Temperature, PlnDirEnum.Xpos)

                                        Dim tRes1 As Double = 1 / indCnd1
                                        Dim tRes2 As Double = 1 / indCnd2

                                        ' Again only the first element's face area enters the bulk
                                        ' term.
                                        eltSIArea = ar1
                                        thermRes3 = (tRes1 * l1 + tRes2 * l2) / (eltSIArea * 2)

                                        Dim cndHeatFlux As Double = (s2d2.sResult.Temperature - s2d1.sResult.Temperature) / (thermRes + thermRes2 + thermRes3)

                                        sumCndHeatFlux += cndHeatFlux


                                        If eresult.blnVolt Then


                                            Dim eRes1 As Double = mat1.ElectricalResistivityAtTemperature(s2d1.sResult.Temperature)
                                            Dim eRes2 As Double = mat2.ElectricalResistivityAtTemperature(s2d2.sResult.Temperature)

                                            Dim eRes3D As Double = (eRes1 * l1 + eRes2 * l2) / (eltSIArea * 2)

                                            Dim vDiff As Double = s2d2.sResult.Voltage - s2d1.sResult.Voltage
                                            User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                            Dim felecRes As Double = elecRes

                                            Dim elecRes2 As Double = 0
                                            If hasElecResistance Then
                                                elecRes2 = GetResistanceOfElt(plnDir, plnVal, y_pos, z_pos, 1)
                                            End If

                                            felecRes += elecRes2

                                            Dim current As Double = vDiff / (felecRes + eRes3D)
                                            sumCurrent += current

                                        End If

                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' The 3D pair is used only where no in-plane 2D element was found at this
                        ' position.
                        If s2d Is Nothing Then


                            ' With both corners on face p, the caller's widening makes these cells
                            ' p and p+1, which share face p.
                            Dim vr1 As ElementResult = eresult.ResultElts(xi1, yi, zi)
                            Dim vr2 As ElementResult = eresult.ResultElts(xi2, yi, zi)


                            Dim isSolid1 As Boolean = False
                            Dim isSolid2 As Boolean = False

                            Dim isSolid As Boolean = False


                            isSolid1 = vr1.IsSolid
                            isSolid2 = vr2.IsSolid

                            ' Upwind choice: a positive VelX takes the lower cell vr1, while zero
                            ' or a negative value takes vr2. The chosen cell supplies the area,
                            ' velocity, temperature and list entry.
                            If vr1.VelX > 0 Then
                                vr = vr1
                                isSolid = isSolid1

                            Else
                                vr = vr2
                                isSolid = isSolid2

                            End If

                            ' Only a fluid-fluid pair counts as flow. A mixed pair adds nothing to
                            ' any sum, but its upwind cell is still filed into a list below.
                            If isSolid1 = False AndAlso isSolid2 = False Then

                                ' Face area from the upwind cell's y and z edges. eltArea stays in
                                ' model units for sumAreaFluidCur, and eltSIArea is in m² after
                                ' each edge is converted.
                                Dim edge1 As Double = vr.y2 - vr.y1
                                Dim edge2 As Double = vr.z2 - vr.z1

                                eltArea = edge1 * edge2

                                User.Convert_Value_To_SI(edge1, EnumUnitE.Length)
                                User.Convert_Value_To_SI(edge2, EnumUnitE.Length)
                                eltSIArea = edge1 * edge2

                                sumAreaFluidCur += eltArea

                                ' Cell widths along x weight the face pressure.
                                Dim w1 As Double = vr1.X2 - vr1.X1
                                Dim w2 As Double = vr2.X2 - vr2.X1


                                ' Linear interpolation between the two centres weights each
                                ' pressure by the other cell's width. Example: p1 = 100, p2 = 200,
                                ' w1 = 1 and w2 = 3 give (300 + 200) / 4 = 125, closer to p1
                                ' because the face is nearer vr1's centre.
                                If eresult.blnPress Then

                                    'get weighted average

                                    Dim mid As Double = (vr1.Pressure * w2 + vr2.Pressure * w1) / (w1 + w2)

                                    ' Extremes use the interpolated face pressure before area
                                    ' weighting.
                                    If mid > PressureMax Then PressureMax = mid
                                    If mid < PressureMin Then PressureMin = mid

                                    'multiply total by SI
                                    mid = mid * eltSIArea

                                    ' Summed as pressure × area so that dividing by the fluid area
                                    ' later gives an area-weighted mean.
                                    sumPressureXarea += mid

                                End If

                                ' Only the normal component is used. Volume flow is v × A, mass
                                ' flow multiplies by density, and enthalpy flow multiplies by
                                ' specific heat, both at the upwind temperature. Example: 2 m/s
                                ' over 1e-4 m² gives 2e-4 m³/s, at 1000 kg/m³ 0.2 kg/s, and with
                                ' 4180 J/kg·K 836 W.
                                If eresult.blnVel Then

                                    'X directional magnitude for now
                                    Dim magnitude As Double = vr.VelX
                                    Dim magnitudeSI As Double = magnitude
                                    User.Convert_Value_To_SI(magnitudeSI, EnumUnitE.Velocity)


                                    ' Along x the fluid area enters the averaging denominator only
                                    ' when velocity results exist, so without them no fluid rows
                                    ' are printed.
                                    sumAreaFluid += eltSIArea

                                    Dim VFR As Double = magnitudeSI * eltSIArea


                                    'VFLow * den
                                    Dim den As Double = EMod.Fluid_Current.DensityAtTemperature(vr.Temp)
                                    Dim cSpec As Double = EMod.Fluid_Current.SpecificHeatAtTemperature(vr.Temp)
                                    Dim MFR As Double = VFR * den
                                    Dim enthalpyFlowRate As Double = MFR * cSpec

                                    sumEnthalpy += enthalpyFlowRate


                                    sumVFR += VFR
                                    sumMFR += MFR


                                    ' Velocity extremes stay signed and in model units, unlike the
                                    ' SI flow sums.
                                    If magnitude > VelMax Then VelMax = magnitude
                                    If magnitude < VelMin Then VelMin = magnitude

                                End If
                                ' Temperature is area-weighted for the later average, and the
                                ' extremes use the upwind cell's value.
                                sumTempFluid += vr.Temp * eltSIArea
                                If vr.Temp > TmaxFluid Then TmaxFluid = vr.Temp
                                If vr.Temp < TminFluid Then TminFluid = vr.Temp

                            ElseIf isSolid1 Then

                                ' Conduction and current are formed only for solid-solid pairs.
                                If isSolid2 Then

                                    'get directional vars

                                    Dim w1 As Double = vr1.X2 - vr1.X1
                                    Dim w2 As Double = vr2.X2 - vr2.X1
                                    ' Copies are converted so that w1 and w2 keep model units.
                                    Dim w1Comp As Double = w1
                                    Dim w2Comp As Double = w2

                                    User.Convert_Value_To_SI(w1Comp, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(w2Comp, EnumUnitE.Length)
                                    Dim edge1 As Double = vr.y2 - vr.y1
                                    Dim edge2 As Double = vr.z2 - vr.z1

                                    User.Convert_Value_To_SI(edge1, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(edge2, EnumUnitE.Length)
                                    eltSIArea = edge1 * edge2

                                    Dim elecRes As Double = 0.0
                                    Dim thermRes As Double = 0.0

                                    ' Contact-layer resistances between the two cells' solids go
                                    ' into the zeroed locals first.
                                    Me.GetResistanceFromSolRes(vr1, vr2, eltSIArea, thermRes, elecRes, plnDir)
                                    Dim thermRes2 As Double = 0.0

                                    ' Boundary resistance at the upwind cell's y and z centre,
                                    ' with plnVal as x.
                                    thermRes2 = GetResistanceOfElt(plnDir, plnVal, vr.Ymid, vr.Zmid, 0)

                                    Dim thermRes3 As Double = 0.0

                                    ' Bulk resistance centre to centre from each cell's x
                                    ' conductivity over half its width: (w1/k1 + w2/k2) / (2A).
                                    Dim tRes1 As Double = 1 / vr1.CndX
                                    Dim tRes2 As Double = 1 / vr2.CndX
                                    thermRes3 = (tRes1 * w1Comp + tRes2 * w2Comp) / (eltSIArea * 2)
                                    ' Positive when vr2 is hotter, so positive values are heat
                                    ' moving toward the lower index.
                                    Dim cndHeatFlux As Double = (vr2.Temp - vr1.Temp) / (thermRes + thermRes2 + thermRes3)

                                    sumCndHeatFlux += cndHeatFlux

                                    If eresult.blnVolt Then


                                        ' Resistivity comes from each cell's block material at
                                        ' that cell's own temperature.
                                        Dim eRes1 As Double = vr1.GetBlock.Solid.mat.ElectricalResistivityAtTemperature(vr1.Temp)
                                        Dim eRes2 As Double = vr2.GetBlock.Solid.mat.ElectricalResistivityAtTemperature(vr2.Temp)
                                        Dim eRes3D As Double = (eRes1 * w1Comp + eRes2 * w2Comp) / (eltSIArea * 2)

                                        Dim vDiff As Double = vr2.Voltage - vr1.Voltage

                                        User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                        Dim felecRes As Double = elecRes

                                        Dim elecRes2 As Double = 0
                                        If hasElecResistance Then
                                            elecRes2 = GetResistanceOfElt(plnDir, plnVal, vr.Ymid, vr.Zmid, 1)
                                        End If

                                        felecRes += elecRes2

                                        ' Positive when vr2 is at the higher voltage.
                                        Dim current As Double = vDiff / (felecRes + eRes3D)
                                        sumCurrent += current

                                    End If

                                End If

                            End If

                            ' The list entry follows the upwind cell, so for a mixed pair it
                            ' reflects that cell's type.
                            If isSolid Then
                                solidElts.Add(vr)
                            Else
                                fluidElts.Add(vr)
                            End If

                        End If
                    Next

                Next

            ' Y plane: the same steps with y as the normal, positions over x and z, x2fm faces and
            ' Ypos conductivity.
            Case PlnDirEnum.Yneg, PlnDirEnum.Ypos

                For xi As Integer = x1Ind + 1 To x2Ind

                    For zi As Integer = z1Ind + 1 To z2Ind

                        Dim yi1 As Integer = y1Ind + 1
                        Dim yi2 As Integer = y2Ind

                        Dim s2d As Solid2dElt = Nothing

                        Try
                            If currentResult.s2dInfo IsNot Nothing Then
                                s2d = currentResult.s2dInfo.Elm2DMshY(xi, y1Ind + 1, zi)

                                Dim s2d1 As Solid2dElt
                                Dim s2d2 As Solid2dElt

                                ' X mesh elements at y indices y1Ind - 1 and y1Ind form the first
                                ' 2D pair.
                                s2d1 = currentResult.s2dInfo.Elm2DMshX(xi, y1Ind - 1, zi)
                                If s2d1 IsNot Nothing Then
                                    s2d2 = currentResult.s2dInfo.Elm2DMshX(xi, y1Ind, zi)

                                    If s2d2 IsNot Nothing Then

                                        ' l1 is the y width of cell yi1, and l2 runs from its
                                        ' upper face to face yi2.
                                        Dim pos1 As Double = EMod.MeshProperties.x2fm(yi1 - 1)
                                        Dim pos2 As Double = EMod.MeshProperties.x2fm(yi1)
                                        Dim pos3 As Double = EMod.MeshProperties.x2fm(yi2)

                                        Dim l1 As Double = pos2 - pos1
                                        Dim l2 As Double = pos3 - pos2
                                        User.Convert_Value_To_SI(l1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(l2, EnumUnitE.Length)

                                        Dim ar1 As Double = s2d1.getSurfaceArea(s2d1.Thick_SI, SurfDirEnum.Y2)
                                        Dim ar2 As Double = s2d2.getSurfaceArea(s2d2.Thick_SI, SurfDirEnum.Y1)

                                        User.Convert_Value_To_SI(ar1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(ar2, EnumUnitE.Length)

                                        Dim elecRes As Double = 0.0
                                        Dim thermRes As Double = 0.0

                                        GetResistanceFrom2DSolRes(s2d1, s2d2, ar1, ar2, thermRes, elecRes, plnDir)


                                        Dim thermRes2 As Double = 0.0

                                        ' Boundary lookup at the first element's x and z centres
                                        ' with plnVal as y.
                                        Dim x_pos As Double = EMod.MeshProperties.x1pm(s2d1.i)
                                        Dim z_pos As Double = EMod.MeshProperties.x3pm(s2d1.k)

                                        thermRes2 = GetResistanceOfElt(plnDir, x_pos, plnVal, z_pos, 0)
                                        Dim thermRes3 As Double = 0.0


                                        Dim mat1 As GlbMat.MaterialE = s2d1.inpBlk.blk.Solid.mat
                                        Dim mat2 As GlbMat.MaterialE = s2d2.inpBlk.blk.Solid.mat

                                        Dim indCnd1 As Double = mat1.ConductivityAtTemperature(s2d1.sResult.Temperature, PlnDirEnum.Ypos)
                                        Dim indCnd2 As Double = mat2.ConductivityAtTemperature(s2d2.sResult.Temperature, PlnDirEnum.Ypos)

                                        Dim tRes1 As Double = 1 / indCnd1
                                        Dim tRes2 As Double = 1 / indCnd2
                                        ' Only the first element's face area enters the bulk term.
                                        eltSIArea = ar1
                                        thermRes3 = (tRes1 * l1 + tRes2 * l2) / (eltSIArea * 2)

                                        Dim cndHeatFlux As Double = (s2d2.sResult.Temperature - s2d1.sResult.Temperature) / (thermRes + thermRes2 + thermRes3)
                                        sumCndHeatFlux += cndHeatFlux
                                        If eresult.blnVolt Then


                                            Dim eRes1 As Double = mat1.ElectricalResistivityAtTemperature(s2d1.sResult.Temperature)
                                            Dim eRes2 As Double = mat2.ElectricalResistivityAtTemperature(s2d2.sResult.Temperature)
                                            Dim eRes3D As Double = (eRes1 * l1 + eRes2 * l2) / (eltSIArea * 2)
                                            Dim vDiff As Double = s2d2.sResult.Voltage - s2d1.sResult.Voltage

                                            User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                            Dim felecRes As Double = elecRes
                                            Dim elecRes2 As Double = 0
                                            If hasElecResistance Then
                                                elecRes2 = GetResistanceOfElt(plnDir, x_pos, plnVal, z_pos, 1)
                                            End If

                                            felecRes += elecRes2

                                            Dim current As Double = vDiff / (felecRes + eRes3D)
                                            sumCurrent += current

                                        End If

                                    End If
                                End If


                                ' Z mesh elements at the same two y indices form the second 2D
                                ' pair.
                                s2d1 = currentResult.s2dInfo.Elm2DMshZ(xi, y1Ind - 1, zi)
                                If s2d1 IsNot Nothing Then
                                    s2d2 = currentResult.s2dInfo.Elm2DMshZ(xi, y1Ind, zi)

                                    If s2d2 IsNot Nothing Then

                                        Dim pos1 As Double = EMod.MeshProperties.x2fm(yi1 - 1)
                                        Dim pos2 As Double = EMod.MeshProperties.x2fm(yi1)
                                        Dim pos3 As Double = EMod.MeshProperties.x2fm(yi2)

                                        Dim l1 As Double = pos2 - pos1
                                        Dim l2 As Double = pos3 - pos2
                                        User.Convert_Value_To_SI(l1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(l2, EnumUnitE.Length)

                                        Dim ar1 As Double = s2d1.getSurfaceArea(s2d1.Thick_SI, SurfDirEnum.Y2)
                                        Dim ar2 As Double = s2d2.getSurfaceArea(s2d2.Thick_SI, SurfDirEnum.Y1)

                                        User.Convert_Value_To_SI(ar1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(ar2, EnumUnitE.Length)

                                        Dim elecRes As Double = 0.0
                                        Dim thermRes As Double = 0.0

                                        GetResistanceFrom2DSolRes(s2d1, s2d2, ar1, ar2, thermRes, elecRes, plnDir)


                                        Dim thermRes2 As Double = 0.0

                                        Dim x_pos As Double = EMod.MeshProperties.x1pm(s2d1.i)
                                        Dim z_pos As Double = EMod.MeshProperties.x3pm(s2d1.k)

                                        thermRes2 = GetResistanceOfElt(plnDir, x_pos, plnVal, z_pos, 0)
                                        Dim thermRes3 As Double = 0.0

                                        Dim mat1 As GlbMat.MaterialE = s2d1.inpBlk.blk.Solid.mat
                                        Dim mat2 As GlbMat.MaterialE = s2d2.inpBlk.blk.Solid.mat

                                        Dim indCnd1 As Double = mat1.ConductivityAtTemperature(s2d1.sResult.Temperature, PlnDirEnum.Ypos)
                                        Dim indCnd2 As Double = mat2.ConductivityAtTemperature(s2d2.sResult.Temperature, PlnDirEnum.Ypos)

                                        Dim tRes1 As Double = 1 / indCnd1
                                        Dim tRes2 As Double = 1 / indCnd2

                                        eltSIArea = ar1
                                        thermRes3 = (tRes1 * l1 + tRes2 * l2) / (eltSIArea * 2)

                                        Dim cndHeatFlux As Double = (s2d2.sResult.Temperature - s2d1.sResult.Temperature) / (thermRes + thermRes2 + thermRes3)

                                        sumCndHeatFlux += cndHeatFlux

                                        If eresult.blnVolt Then


                                            Dim eRes1 As Double = mat1.ElectricalResistivityAtTemperature(s2d1.sResult.Temperature)
                                            Dim eRes2 As Double = mat2.ElectricalResistivityAtTemperature(s2d2.sResult.Temperature)

                                            Dim eRes3D As Double = (eRes1 * l1 + eRes2 * l2) / (eltSIArea * 2)

                                            Dim vDiff As Double = s2d2.sResult.Voltage - s2d1.sResult.Voltage
                                            User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                            Dim felecRes As Double = elecRes

                                            Dim elecRes2 As Double = 0
                                            If hasElecResistance Then
                                                elecRes2 = GetResistanceOfElt(plnDir, x_pos, plnVal, z_pos, 1)
                                            End If

                                            felecRes += elecRes2

                                            Dim current As Double = vDiff / (felecRes + eRes3D)
                                            sumCurrent += current


                                        End If

                                    End If
                                End If


                            End If
                        Catch ex As Exception

                        End Try

                        ' The 3D pair is used only where no in-plane 2D element was found.
                        If s2d Is Nothing Then

                            Dim vr1 As ElementResult = eresult.ResultElts(xi, yi1, zi)
                            Dim vr2 As ElementResult = eresult.ResultElts(xi, yi2, zi)


                            Dim isSolid1 As Boolean = False
                            Dim isSolid2 As Boolean = False

                            isSolid1 = vr1.IsSolid
                            isSolid2 = vr2.IsSolid

                            ' Upwind on VelY: a positive value takes vr1, and anything else takes
                            ' vr2.
                            If vr1.VelY > 0 Then
                                vr = vr1
                            Else
                                vr = vr2
                            End If

                            ' Fluid-fluid pair; its face area comes from the upwind cell's x and z
                            ' edges.
                            If isSolid1 = False AndAlso isSolid2 = False Then

                                Dim edge1 As Double = vr.X2 - vr.X1
                                Dim edge2 As Double = vr.z2 - vr.z1

                                eltArea = edge1 * edge2

                                User.Convert_Value_To_SI(edge1, EnumUnitE.Length)
                                User.Convert_Value_To_SI(edge2, EnumUnitE.Length)
                                eltSIArea = edge1 * edge2

                                sumAreaFluidCur += eltArea


                                ' Face pressure is interpolated with y widths, each pressure
                                ' weighted by the other cell's width.
                                If eresult.blnPress Then
                                    Dim w1 As Double = vr1.y2 - vr1.y1
                                    Dim w2 As Double = vr2.y2 - vr2.y1
                                    Dim mid As Double = (vr1.Pressure * w2 + vr2.Pressure * w1) / (w1 + w2)

                                    If mid > PressureMax Then PressureMax = mid
                                    If mid < PressureMin Then PressureMin = mid

                                    'multiply total by SI
                                    mid = mid * eltSIArea

                                    sumPressureXarea += mid

                                End If


                                ' Along y the fluid area is counted whether or not velocity results
                                ' exist.
                                sumAreaFluid += eltSIArea
                                ' Only the flow sums and velocity extremes need velocity results;
                                ' area and temperature do not.
                                If eresult.blnVel Then


                                    Dim magnitude As Double = vr.VelY
                                    Dim magnitudeSI As Double = magnitude
                                    User.Convert_Value_To_SI(magnitudeSI, EnumUnitE.Velocity)

                                    Dim VFR As Double = magnitudeSI * eltSIArea
                                    sumVFR += VFR


                                    'VFLow * den
                                    Dim den As Double = EMod.Fluid_Current.DensityAtTemperature(vr.Temp)
                                    Dim cSpec As Double = EMod.Fluid_Current.SpecificHeatAtTemperature(vr.Temp)
                                    Dim MFR As Double = VFR * den
                                    Dim enthalpyFlowRate As Double = MFR * cSpec

                                    sumEnthalpy += enthalpyFlowRate
                                    sumMFR += MFR


                                    ' Signed extremes in model units.
                                    If magnitude > VelMax Then VelMax = magnitude
                                    If magnitude < VelMin Then VelMin = magnitude

                                End If
                                sumTempFluid += vr.Temp * eltSIArea
                                If vr.Temp > TmaxFluid Then TmaxFluid = vr.Temp
                                If vr.Temp < TminFluid Then TminFluid = vr.Temp

                            ElseIf isSolid1 Then

                                ' Solid-solid pair: conduction uses y widths and CndY.
                                If isSolid2 Then

                                    'get directional vars

                                    Dim w1 As Double = vr1.y2 - vr1.y1
                                    Dim w2 As Double = vr2.y2 - vr2.y1
                                    Dim w1Comp As Double = w1
                                    Dim w2Comp As Double = w2

                                    User.Convert_Value_To_SI(w1Comp, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(w2Comp, EnumUnitE.Length)
                                    Dim edge1 As Double = vr.X2 - vr.X1
                                    Dim edge2 As Double = vr.z2 - vr.z1

                                    User.Convert_Value_To_SI(edge1, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(edge2, EnumUnitE.Length)
                                    eltSIArea = edge1 * edge2

                                    Dim elecRes As Double = 0.0
                                    Dim thermRes As Double = 0.0

                                    Me.GetResistanceFromSolRes(vr1, vr2, eltSIArea, thermRes, elecRes, plnDir)
                                    Dim thermRes2 As Double = 0.0

                                    ' Boundary resistance at the upwind cell's x and z centre,
                                    ' with plnVal as y.
                                    thermRes2 = GetResistanceOfElt(plnDir, vr.Xmid, plnVal, vr.Zmid, 0)
                                    Dim thermRes3 As Double = 0.0

                                    Dim tRes1 As Double = 1 / vr1.CndY
                                    Dim tRes2 As Double = 1 / vr2.CndY
                                    ' Centre-to-centre bulk resistance, half of each width over
                                    ' its conductivity.
                                    thermRes3 = (tRes1 * w1Comp + tRes2 * w2Comp) / (eltSIArea * 2)
                                    Dim cndHeatFlux As Double = (vr2.Temp - vr1.Temp) / (thermRes + thermRes2 + thermRes3)

                                    sumCndHeatFlux += cndHeatFlux

                                    ' Along y the current is gated on the model's electrical
                                    ' switch and a present voltage result, where the X and Z
                                    ' branches test eresult.blnVolt.
                                    If EMod.ModelVars.swElect AndAlso currentResult.Volt IsNot Nothing Then

                                        Dim eRes1 As Double = vr1.GetBlock.Solid.mat.ElectricalResistivityAtTemperature(vr1.Temp)
                                        Dim eRes2 As Double = vr2.GetBlock.Solid.mat.ElectricalResistivityAtTemperature(vr2.Temp)
                                        Dim eRes3D As Double = (eRes1 * w1Comp + eRes2 * w2Comp) / (eltSIArea * 2)
                                        Dim vDiff As Double = vr2.Voltage - vr1.Voltage
                                        User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                        Dim felecRes As Double = elecRes

                                        Dim elecRes2 As Double = 0
                                        If hasElecResistance Then
                                            elecRes2 = GetResistanceOfElt(plnDir, vr.Xmid, plnVal, vr.Zmid, 1)
                                        End If

                                        felecRes += elecRes2

                                        Dim current As Double = vDiff / (felecRes + eRes3D)
                                        sumCurrent += current

                                    End If

                                End If

                            End If

                            ' List entry from the upwind cell's own type.
                            If vr.IsSolid Then
                                solidElts.Add(vr)
                            Else
                                fluidElts.Add(vr)
                            End If

                        End If
                    Next

                Next
            ' Z plane: positions over x and y, with z as the normal, x3fm faces and Zpos
            ' conductivity.
            Case PlnDirEnum.Zneg, PlnDirEnum.Zpos

                For xi As Integer = x1Ind + 1 To x2Ind

                    For yi As Integer = y1Ind + 1 To y2Ind

                        Dim zi1 As Integer = z1Ind + 1
                        Dim zi2 As Integer = z2Ind

                        Dim s2d As Solid2dElt = Nothing

                        Try

                            If currentResult.s2dInfo IsNot Nothing Then
                                s2d = currentResult.s2dInfo.Elm2DMshZ(xi, yi, z1Ind + 1)

                                Dim s2d1 As Solid2dElt
                                Dim s2d2 As Solid2dElt

                                ' X mesh elements at z indices z1Ind - 1 and z1Ind form the first
                                ' 2D pair.
                                s2d1 = currentResult.s2dInfo.Elm2DMshX(xi, yi, z1Ind - 1)
                                If s2d1 IsNot Nothing Then
                                    s2d2 = currentResult.s2dInfo.Elm2DMshX(xi, yi, z1Ind)

                                    If s2d2 IsNot Nothing Then

                                        Dim pos1 As Double = EMod.MeshProperties.x3fm(zi1 - 1)
                                        Dim pos2 As Double = EMod.MeshProperties.x3fm(zi1)
                                        Dim pos3 As Double = EMod.MeshProperties.x3fm(zi2)

                                        Dim l1 As Double = pos2 - pos1
                                        Dim l2 As Double = pos3 - pos2
                                        User.Convert_Value_To_SI(l1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(l2, EnumUnitE.Length)

                                        Dim ar1 As Double = s2d1.getSurfaceArea(s2d1.Thick_SI, SurfDirEnum.Z2)
                                        Dim ar2 As Double = s2d2.getSurfaceArea(s2d2.Thick_SI, SurfDirEnum.Z1)

                                        User.Convert_Value_To_SI(ar1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(ar2, EnumUnitE.Length)

                                        Dim elecRes As Double = 0.0
                                        Dim thermRes As Double = 0.0

                                        GetResistanceFrom2DSolRes(s2d1, s2d2, ar1, ar2, thermRes, elecRes, plnDir)


                                        Dim thermRes2 As Double = 0.0

                                        ' Boundary lookup at the first element's x and y centres
                                        ' with plnVal as z.
                                        Dim x_pos As Double = EMod.MeshProperties.x1pm(s2d1.i)
                                        Dim y_pos As Double = EMod.MeshProperties.x2pm(s2d1.j)

                                        thermRes2 = GetResistanceOfElt(plnDir, x_pos, y_pos, plnVal, 0)
                                        Dim thermRes3 As Double = 0.0

                                        Dim mat1 As GlbMat.MaterialE = s2d1.inpBlk.blk.Solid.mat
                                        Dim mat2 As GlbMat.MaterialE = s2d2.inpBlk.blk.Solid.mat

                                        Dim indCnd1 As Double = mat1.ConductivityAtTemperature(s2d1.sResult.Temperature, PlnDirEnum.Zpos)
                                        Dim indCnd2 As Double = mat2.ConductivityAtTemperature(s2d2.sResult.Temperature, PlnDirEnum.Zpos)

                                        Dim tRes1 As Double = 1 / indCnd1
                                        Dim tRes2 As Double = 1 / indCnd2

                                        eltSIArea = ar1
                                        thermRes3 = (tRes1 * l1 + tRes2 * l2) / (eltSIArea * 2)

                                        Dim cndHeatFlux As Double = (s2d2.sResult.Temperature - s2d1.sResult.Temperature) / (thermRes + thermRes2 + thermRes3)
                                        sumCndHeatFlux += cndHeatFlux
                                        If eresult.blnVolt Then


                                            Dim eRes1 As Double = mat1.ElectricalResistivityAtTemperature(s2d1.sResult.Temperature)
                                            Dim eRes2 As Double = mat2.ElectricalResistivityAtTemperature(s2d2.sResult.Temperature)

                                            Dim eRes3D As Double = (eRes1 * l1 + eRes2 * l2) / (eltSIArea * 2)

                                            Dim vDiff As Double = s2d2.sResult.Voltage - s2d1.sResult.Voltage
                                            User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                            Dim felecRes As Double = elecRes

                                            Dim elecRes2 As Double = 0
                                            If hasElecResistance Then
                                                elecRes2 = GetResistanceOfElt(plnDir, x_pos, y_pos, plnVal, 1)
                                            End If

                                            felecRes += elecRes2

                                            Dim current As Double = vDiff / (felecRes + eRes3D)
                                            sumCurrent += current

                                        End If


                                    End If
                                End If


                                ' Y mesh elements at the same two z indices form the second 2D
                                ' pair.
                                s2d1 = currentResult.s2dInfo.Elm2DMshY(xi, yi, z1Ind - 1)
                                If s2d1 IsNot Nothing Then
                                    s2d2 = currentResult.s2dInfo.Elm2DMshY(xi, yi, z1Ind)

                                    If s2d2 IsNot Nothing Then

                                        Dim pos1 As Double = EMod.MeshProperties.x3fm(zi1 - 1)
                                        Dim pos2 As Double = EMod.MeshProperties.x3fm(zi1)
                                        Dim pos3 As Double = EMod.MeshProperties.x3fm(zi2)

                                        Dim l1 As Double = pos2 - pos1
                                        Dim l2 As Double = pos3 - pos2
                                        User.Convert_Value_To_SI(l1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(l2, EnumUnitE.Length)

                                        Dim ar1 As Double = s2d1.getSurfaceArea(s2d1.Thick_SI, SurfDirEnum.Z2)
                                        Dim ar2 As Double = s2d2.getSurfaceArea(s2d2.Thick_SI, SurfDirEnum.Z1)


                                        User.Convert_Value_To_SI(ar1, EnumUnitE.Length)
                                        User.Convert_Value_To_SI(ar2, EnumUnitE.Length)

                                        Dim elecRes As Double = 0.0
                                        Dim thermRes As Double = 0.0

                                        GetResistanceFrom2DSolRes(s2d1, s2d2, ar1, ar2, thermRes, elecRes, plnDir)


                                        Dim thermRes2 As Double = 0.0

                                        Dim x_pos As Double = EMod.MeshProperties.x1pm(s2d1.i)
                                        Dim y_pos As Double = EMod.MeshProperties.x2pm(s2d1.j)

                                        thermRes2 = GetResistanceOfElt(plnDir, x_pos, y_pos, plnVal, 0)
                                        Dim thermRes3 As Double = 0.0

                                        Dim mat1 As GlbMat.MaterialE = s2d1.inpBlk.blk.Solid.mat
                                        Dim mat2 As GlbMat.MaterialE = s2d2.inpBlk.blk.Solid.mat

                                        Dim indCnd1 As Double = mat1.ConductivityAtTemperature(s2d1.sResult.Temperature, PlnDirEnum.Zpos)
                                        Dim indCnd2 As Double = mat2.ConductivityAtTemperature(s2d2.sResult.Temperature, PlnDirEnum.Zpos)

                                        Dim tRes1 As Double = 1 / indCnd1
                                        Dim tRes2 As Double = 1 / indCnd2

                                        eltSIArea = ar1
                                        thermRes3 = (tRes1 * l1 + tRes2 * l2) / (eltSIArea * 2)

                                        Dim cndHeatFlux As Double = (s2d2.sResult.Temperature - s2d1.sResult.Temperature) / (thermRes + thermRes2 + thermRes3)

                                        sumCndHeatFlux += cndHeatFlux


                                        If eresult.blnVolt Then


                                            Dim eRes1 As Double = mat1.ElectricalResistivityAtTemperature(s2d1.sResult.Temperature)
                                            Dim eRes2 As Double = mat2.ElectricalResistivityAtTemperature(s2d2.sResult.Temperature)
                                            Dim eRes3D As Double = (eRes1 * l1 + eRes2 * l2) / (eltSIArea * 2)
                                            Dim vDiff As Double = s2d2.sResult.Voltage - s2d1.sResult.Voltage
                                            User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                            Dim felecRes As Double = elecRes

                                            Dim elecRes2 As Double = 0
                                            If hasElecResistance Then
                                                elecRes2 = GetResistanceOfElt(plnDir, x_pos, y_pos, plnVal, 1)
                                            End If

                                            felecRes += elecRes2

                                            Dim current As Double = vDiff / (felecRes + eRes3D)
                                            sumCurrent += current

                                        End If

                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        ' The 3D pair is used only where no in-plane 2D element was found.
                        If s2d Is Nothing Then
                            Dim vr1 As ElementResult = eresult.ResultElts(xi, yi, zi1)
                            Dim vr2 As ElementResult = eresult.ResultElts(xi, yi, zi2)


                            Dim isSolid1 As Boolean = False
                            Dim isSolid2 As Boolean = False

                            isSolid1 = vr1.IsSolid
                            isSolid2 = vr2.IsSolid


                            ' Upwind on VelZ: a positive value takes vr1, and anything else takes
                            ' vr2.
                            If vr1.VelZ > 0 Then
                                vr = vr1
                            Else
                                vr = vr2
                            End If

                            If isSolid1 = False AndAlso isSolid2 = False Then

                                ' Face area from the upwind cell's x and y edges.
                                Dim edge1 As Double = vr.X2 - vr.X1
                                Dim edge2 As Double = vr.y2 - vr.y1

                                eltArea = edge1 * edge2

                                User.Convert_Value_To_SI(edge1, EnumUnitE.Length)
                                User.Convert_Value_To_SI(edge2, EnumUnitE.Length)
                                eltSIArea = edge1 * edge2

                                sumAreaFluidCur += eltArea

                                If eresult.blnPress Then

                                    ' Face pressure is interpolated with z widths.
                                    Dim w1 As Double = vr1.z2 - vr1.z1
                                    Dim w2 As Double = vr2.z2 - vr2.z1
                                    Dim mid As Double = (vr1.Pressure * w2 + vr2.Pressure * w1) / (w1 + w2)

                                    If mid > PressureMax Then PressureMax = mid
                                    If mid < PressureMin Then PressureMin = mid

                                    'multiply total by SI
                                    mid = mid * eltSIArea
                                    sumPressureXarea += mid

                                End If

                                If eresult.blnVel Then


                                    Dim magnitude As Double = vr.VelZ
                                    Dim magnitudeSI As Double = magnitude
                                    User.Convert_Value_To_SI(magnitudeSI, EnumUnitE.Velocity)


                                    Dim VFR As Double = magnitudeSI * eltSIArea

                                    sumVFR += VFR



                                    ' Along z, as along x, fluid area is added only with velocity
                                    ' results.
                                    sumAreaFluid += eltSIArea

                                    'VFLow * den
                                    Dim den As Double = EMod.Fluid_Current.DensityAtTemperature(vr.Temp)
                                    Dim cSpec As Double = EMod.Fluid_Current.SpecificHeatAtTemperature(vr.Temp)
                                    Dim MFR As Double = VFR * den
                                    Dim enthalpyFlowRate As Double = MFR * cSpec

                                    sumEnthalpy += enthalpyFlowRate
                                    sumMFR += MFR

                                    If magnitude > VelMax Then VelMax = magnitude
                                    If magnitude < VelMin Then VelMin = magnitude

                                End If
                                sumTempFluid += vr.Temp * eltSIArea
                                If vr.Temp > TmaxFluid Then TmaxFluid = vr.Temp
                                If vr.Temp < TminFluid Then TminFluid = vr.Temp

                            ElseIf isSolid1 Then

                                If isSolid2 Then

                                    'get directional vars

                                    Dim w1 As Double = vr1.z2 - vr1.z1
                                    Dim w2 As Double = vr2.z2 - vr2.z1
                                    Dim w1Comp As Double = w1
                                    Dim w2Comp As Double = w2

                                    User.Convert_Value_To_SI(w1Comp, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(w2Comp, EnumUnitE.Length)
                                    ' Solid face area from the upwind cell's y and x edges.
                                    Dim edge1 As Double = vr.y2 - vr.y1
                                    Dim edge2 As Double = vr.X2 - vr.X1

                                    User.Convert_Value_To_SI(edge1, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(edge2, EnumUnitE.Length)
                                    eltSIArea = edge1 * edge2

                                    Dim elecRes As Double = 0.0
                                    Dim thermRes As Double = 0.0


                                    Me.GetResistanceFromSolRes(vr1, vr2, eltSIArea, thermRes, elecRes, plnDir)
                                    Dim thermRes2 As Double = 0.0

                                    ' Boundary resistance at the upwind cell's x and y centre,
                                    ' with plnVal as z.
                                    thermRes2 = GetResistanceOfElt(plnDir, vr.Xmid, vr.Ymid, plnVal, 0)
                                    Dim thermRes3 As Double = 0.0

                                    ' Bulk term from each cell's z conductivity.
                                    Dim tRes1 As Double = 1 / vr1.CndZ
                                    Dim tRes2 As Double = 1 / vr2.CndZ
                                    thermRes3 = (tRes1 * w1Comp + tRes2 * w2Comp) / (eltSIArea * 2)
                                    Dim cndHeatFlux As Double = (vr2.Temp - vr1.Temp) / (thermRes + thermRes2 + thermRes3)

                                    sumCndHeatFlux += cndHeatFlux

                                    If eresult.blnVolt Then


                                        Dim eRes1 As Double = vr1.GetBlock.Solid.mat.ElectricalResistivityAtTemperature(vr1.Temp)
                                        Dim eRes2 As Double = vr2.GetBlock.Solid.mat.ElectricalResistivityAtTemperature(vr2.Temp)
                                        Dim eRes3D As Double = (eRes1 * w1Comp + eRes2 * w2Comp) / (eltSIArea * 2)
                                        Dim vDiff As Double = vr2.Voltage - vr1.Voltage
                                        User.Convert_Value_To_SI(vDiff, EnumUnitE.Voltage)

                                        Dim felecRes As Double = elecRes

                                        Dim elecRes2 As Double = 0
                                        If hasElecResistance Then
                                            elecRes2 = GetResistanceOfElt(plnDir, vr.Xmid, vr.Ymid, plnVal, 1)
                                        End If

                                        felecRes += elecRes2

                                        Dim current As Double = vDiff / (felecRes + eRes3D)
                                        sumCurrent += current

                                    End If

                                End If

                            End If


                            ' List entry from the upwind cell's own type.
                            If vr.IsSolid Then
                                solidElts.Add(vr)
                            Else
                                fluidElts.Add(vr)
                            End If

                        End If
                    Next

                Next

        End Select

    End Sub

    ''' <summary>
    ''' Reads the plane from CtlPlane1 and the filter from cboElementTypes, accumulates results over
    ''' the section and rewrites dgvRegionResults. Extremes start at ±Double.MaxValue, so the first
    ''' value compared replaces them. Both combo entries for an axis map to that axis's
    ''' negative-direction enum.
    ''' </summary>
    Public Sub CalculateResultsOfPlanarRegion()

        Dim plnDir As PlnDirEnum
        Dim sumVFR As Double = 0
        Dim sumMFR As Double = 0
        Dim maxTemp As Double = -1 * Double.MaxValue
        Dim minTemp As Double = Double.MaxValue
        Dim maxVel As Double = -1 * Double.MaxValue
        Dim minVel As Double = Double.MaxValue
        Dim Tmax As Double = -1 * Double.MaxValue
        Dim Tmin As Double = Double.MaxValue
        Dim sumTemp As Double = 0
        Dim sumEnthalpy As Double = 0
        Dim sumPressureXarea As Double = 0
        Dim sumAreaFluidCur As Double = 0
        Dim minPressure As Double = Double.MaxValue
        Dim maxPressure As Double = -1 * Double.MaxValue


        ' sumAreaCur and sumArea hold solid area in model units and in m²; sumAreaFluidCur holds
        ' fluid area in model units.
        Dim sumAreaCur As Double = 0
        Dim sumCurrent As Double = 0

        Dim sumCndHeatFlux As Double = 0

        Dim solidElements As New List(Of ElementResult)
        Dim fluidElements As New List(Of ElementResult)
        ' hasEmptyPlane marks a plane at either end of the mesh along its axis, and hasEmptyRegion
        ' marks only the lower end. Together they select the boundary path and tell which side
        ' flow enters from.
        Dim hasEmptyRegion As Boolean = False
        Dim hasEmptyPlane As Boolean = False

        Dim sumAreaFluid As Double = 0
        Dim sumArea As Double = 0
        Dim fs As FluidSolid = FluidSolid.All
        If cboElementTypes.SelectedIndex = 1 Then
            fs = FluidSolid.Solid
        ElseIf cboElementTypes.SelectedIndex = 2 Then
            fs = FluidSolid.Fluid
        End If


        ' Section corners in model units; planeVal1 is taken from the first corner's normal
        ' coordinate.
        Dim x1 As Double = CtlPlane1.getX1
        Dim y1 As Double = CtlPlane1.getY1
        Dim z1 As Double = CtlPlane1.getZ1
        Dim x2 As Double = CtlPlane1.getX2
        Dim y2 As Double = CtlPlane1.getY2
        Dim z2 As Double = CtlPlane1.getZ2

        With EMod.MeshProperties

            ' Each corner snaps to the closest face index of its axis; 0 and imax, jmax or kmax
            ' are treated below as the ends.
            Dim x1Ind As Integer = User.getClosestMeshPtOfLocation(x1, .x1fm, .imax)
            Dim y1Ind As Integer = User.getClosestMeshPtOfLocation(y1, .x2fm, .jmax)
            Dim z1Ind As Integer = User.getClosestMeshPtOfLocation(z1, .x3fm, .kmax)
            Dim x2Ind As Integer = User.getClosestMeshPtOfLocation(x2, .x1fm, .imax)
            Dim y2Ind As Integer = User.getClosestMeshPtOfLocation(y2, .x2fm, .jmax)
            Dim z2Ind As Integer = User.getClosestMeshPtOfLocation(z2, .x3fm, .kmax)

            Dim planeInd As Integer = 0
            Dim planeVal1 As Double = 0


            ' Entries 0 and 3 select X, 1 and 4 select Y, and 2 and 5 select Z. Each case widens
            ' the normal range by one index on each side, so loops running from lower+1 to upper
            ' reach cells p and p+1 around face p. Example: corners both at face 7 give the range
            ' 6..8, which yields cells 7 and 8.
            Select Case CtlPlane1.cbodir.SelectedIndex

                Case 0, 3


                    planeInd = x1Ind
                    planeVal1 = x1

                    ' At the upper end the index is not widened, and the plane takes the boundary
                    ' path.
                    If x2Ind = .imax Then
                        hasEmptyPlane = True
                    Else
                        x2Ind += 1
                    End If

                    ' At the lower end the index stays 0, and both flags mark the low side as the
                    ' boundary.
                    If x1Ind = 0 Then
                        hasEmptyPlane = True
                        hasEmptyRegion = True
                    Else
                        x1Ind -= 1
                    End If
                    plnDir = PlnDirEnum.Xneg


                Case 1, 4


                    planeInd = y1Ind
                    planeVal1 = y1

                    If y2Ind = .jmax Then
                        hasEmptyPlane = True
                    Else
                        y2Ind += 1
                    End If

                    If y1Ind = 0 Then
                        hasEmptyPlane = True
                        hasEmptyRegion = True
                    Else
                        y1Ind -= 1
                    End If
                    plnDir = PlnDirEnum.Yneg

                Case 2, 5


                    planeInd = z1Ind
                    planeVal1 = z1

                    If z2Ind = .kmax Then
                        hasEmptyPlane = True
                    Else
                        z2Ind += 1

                    End If

                    If z1Ind = 0 Then
                        hasEmptyPlane = True
                        hasEmptyRegion = True
                    Else
                        z1Ind -= 1
                    End If
                    plnDir = PlnDirEnum.Zneg

            End Select


            'Need planeInd, planeVal
            'x1Ind, y1Ind, z1Ind, x2Ind, y2Ind, z2Ind
            'solidElts, fluidElts

            Dim vr As ElementResult


            ' Boundary path: only one cell lies next to the plane, so every cell in the box is
            ' listed and fluid cells are summed directly, with no conduction or current. With
            ' corners at face 0 the box 0..1 visits cell 1 only.
            If hasEmptyPlane Then


                Call GetResultEltsOfMeshIndRegion(x1Ind, y1Ind, z1Ind, x2Ind, y2Ind, z2Ind, solidElements, fluidElements)

                If Not fs = FluidSolid.Solid Then

                    ' Without velocity results nothing is summed here, and the fluid rows stay
                    ' hidden.
                    If eresult.blnVel Then

                        For Each vr In fluidElements


                            ' Temperature starts at the model-wide ModelVars.Temp and pressure at
                            ' 0; each cell then supplies one of the two depending on its flow
                            ' direction.
                            Dim temp As Single = EMod.ModelVars.Temp
                            Dim vr_vel As Single = 0
                            Dim vel_SI As Single = 0


                            Dim pressure As Single = 0
                            Dim area_SI As Double = 0

                            ' Normal velocity and the cell's SI face area perpendicular to the
                            ' plane axis.
                            Select Case plnDir
                                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                    vr_vel = vr.VelX
                                    Dim dy1 As Double = (vr.y2 - vr.y1)
                                    Dim dz1 As Double = (vr.z2 - vr.z1)

                                    User.Convert_Value_To_SI(dy1, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(dz1, EnumUnitE.Length)
                                    area_SI = dy1 * dz1

                                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                    vr_vel = vr.VelY

                                    Dim dx1 As Double = (vr.X2 - vr.X1)
                                    Dim dz1 As Double = (vr.z2 - vr.z1)

                                    User.Convert_Value_To_SI(dx1, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(dz1, EnumUnitE.Length)
                                    area_SI = dx1 * dz1
                                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                    vr_vel = vr.VelZ
                                    Dim dy1 As Double = (vr.y2 - vr.y1)
                                    Dim dx1 As Double = (vr.X2 - vr.X1)

                                    User.Convert_Value_To_SI(dy1, EnumUnitE.Length)
                                    User.Convert_Value_To_SI(dx1, EnumUnitE.Length)
                                    area_SI = dy1 * dx1

                            End Select

                            vel_SI = vr_vel
                            User.Convert_Value_To_SI(vel_SI, EnumUnitE.Velocity)

                            ' At the low boundary positive velocity points into the mesh, and at
                            ' the high boundary negative velocity does. For such flow the cell
                            ' pressure is read and the temperature stays the model value;
                            ' otherwise the cell temperature is read and pressure stays 0.
                            If hasEmptyRegion Then
                                If vr_vel > 0 Then

                                    If eresult.blnPress Then
                                        pressure = vr.Pressure
                                    End If

                                Else
                                    temp = vr.Temp

                                End If
                            Else
                                If vr_vel < 0 Then
                                    If eresult.blnPress Then
                                        pressure = vr.Pressure
                                    End If

                                Else

                                    temp = vr.Temp
                                End If
                            End If

                            ' The same flow formulas as the plane pass, with density and specific
                            ' heat at the chosen temperature.
                            Dim VFR As Double = vel_SI * area_SI
                            sumVFR += VFR

                            Dim rho As Double = EMod.Fluid_Current.DensityAtTemperature(temp)
                            Dim cSpec As Double = EMod.Fluid_Current.SpecificHeatAtTemperature(temp)
                            Dim MFR As Double = VFR * rho
                            Dim enthalpyFlowRate As Double = MFR * cSpec

                            sumEnthalpy += enthalpyFlowRate


                            sumMFR += MFR

                            If eresult.blnPress Then

                                ' Cells whose pressure was not read add 0 here but still add their
                                ' area to sumAreaFluid.
                                sumPressureXarea += (pressure * area_SI)

                            End If


                            sumTemp += (temp * area_SI)

                            sumAreaFluid += area_SI

                            If temp > maxTemp Then maxTemp = temp
                            If temp < minTemp Then minTemp = temp
                            ' The 0 of an unread pressure takes part in the extremes as well.
                            If pressure > maxPressure Then maxPressure = pressure
                            If pressure < minPressure Then minPressure = pressure

                            If vr_vel > maxVel Then maxVel = vr_vel
                            If vr_vel < minVel Then minVel = vr_vel

                        Next

                    End If


                End If

            Else

                ' Interior path: the pairwise pass fills the same accumulators in place, including
                ' conduction heat and current; maxTemp and minTemp serve as its fluid extremes.
                Call GetResultEltsOfMeshIndPlane(plnDir, planeInd, planeVal1, x1Ind, y1Ind, z1Ind, x2Ind, y2Ind, z2Ind, solidElements, fluidElements, sumPressureXarea, sumAreaFluidCur, minPressure, maxPressure, maxTemp, minTemp, maxVel, minVel, sumMFR, sumVFR, sumArea, sumAreaCur, sumAreaFluid, sumTemp, sumCurrent, sumCndHeatFlux, sumEnthalpy)

            End If


            ' Solid area comes from the listed solid cells in both paths; on the interior path
            ' these are the upwind cells of solid pairs.
            If Not fs = FluidSolid.Fluid Then

                For Each vr In solidElements

                    Dim area1 As Double = 0
                    Dim area_SI As Double = 0

                    Select Case plnDir
                        Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                            Dim dy1 As Double = (vr.y2 - vr.y1)
                            Dim dz1 As Double = (vr.z2 - vr.z1)

                            area1 = dy1 * dz1

                            User.Convert_Value_To_SI(dy1, EnumUnitE.Length)
                            User.Convert_Value_To_SI(dz1, EnumUnitE.Length)
                            area_SI = dy1 * dz1

                        Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                            Dim dx1 As Double = (vr.X2 - vr.X1)
                            Dim dz1 As Double = (vr.z2 - vr.z1)

                            area1 = dx1 * dz1

                            User.Convert_Value_To_SI(dx1, EnumUnitE.Length)
                            User.Convert_Value_To_SI(dz1, EnumUnitE.Length)
                            area_SI = dx1 * dz1

                        Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                            Dim dy1 As Double = (vr.y2 - vr.y1)
                            Dim dx1 As Double = (vr.X2 - vr.X1)

                            area1 = dy1 * dx1

                            User.Convert_Value_To_SI(dy1, EnumUnitE.Length)
                            User.Convert_Value_To_SI(dx1, EnumUnitE.Length)
                            area_SI = dy1 * dx1

                    End Select

                    ' sumArea, in m², decides whether solid rows are printed and adds into Total
                    ' Area.
                    sumArea += area_SI
                    sumAreaCur += area1

                    If vr.Temp > Tmax Then Tmax = vr.Temp
                    If vr.Temp < Tmin Then Tmin = vr.Temp

                Next

            End If

            'print results

            dgvRegionResults.Rows.Clear()


            ' Fluid rows need a positive fluid area, which also keeps the averages below from
            ' dividing by zero.
            If Not fs = FluidSolid.Solid Then
                If sumAreaFluid > 0 Then

                    ' Average velocity is total volume flow over fluid area, converted back from
                    ' SI so that it matches the extremes, which were never converted. Example:
                    ' 2e-4 m³/s over 1e-4 m² is 2 m/s.
                    Dim avgVel As Double = (sumVFR / sumAreaFluid)
                    User.Convert_Value_From_SI(avgVel, EnumUnitE.Velocity)
                    Dim avgPressure As Double = sumPressureXarea / sumAreaFluid
                    Dim avgTemperature As Double = sumTemp / sumAreaFluid


                    ' The "#.00" format drops a leading zero, so 0.5 prints as .50.
                    dgvRegionResults.Rows.Add("Avg. Fluid Temperature", avgTemperature.ToString("#.00"), EMod.TemperatureUnit.Name)
                    dgvRegionResults.Rows.Add("Min. Fluid Temperature", minTemp.ToString("#.00"), EMod.TemperatureUnit.Name)
                    dgvRegionResults.Rows.Add("Max. Fluid Temperature", maxTemp.ToString("#.00"), EMod.TemperatureUnit.Name)
                    dgvRegionResults.Rows.Add("Avg. Velocity", Utility.CleanDisplay(avgVel), EMod.VelocityUnit.Name)
                    dgvRegionResults.Rows.Add("Min. Velocity", Utility.CleanDisplay(minVel), EMod.VelocityUnit.Name)
                    dgvRegionResults.Rows.Add("Max. Velocity", Utility.CleanDisplay(maxVel), EMod.VelocityUnit.Name)
                    dgvRegionResults.Rows.Add("Flow Rate (Volumetric)", Utility.CleanDisplay(sumVFR), "m^3/s")
                    dgvRegionResults.Rows.Add("Flow Rate (Mass)", Utility.CleanDisplay(sumMFR), "kg/s")
                    dgvRegionResults.Rows.Add("Enthalpy Flow Rate", Utility.CleanDisplay(sumEnthalpy), "Watt")

                    ' Pressure rows appear only when pressure results exist.
                    If eresult.blnPress Then
                        dgvRegionResults.Rows.Add("Avg. Pressure", Utility.CleanDisplay(avgPressure), "Pa")
                        dgvRegionResults.Rows.Add("Min. Pressure", Utility.CleanDisplay(minPressure), "Pa")
                        dgvRegionResults.Rows.Add("Max. Pressure", Utility.CleanDisplay(maxPressure), "Pa")
                    End If


                End If
            End If


            If Not fs = FluidSolid.Fluid Then
                ' Solid rows need a positive solid area; on the boundary path current and
                ' conduction heat remain 0.
                If sumArea > 0 Then

                    'cndHeatFlux

                    If eresult.blnVolt Then
                        dgvRegionResults.Rows.Add("Current", Utility.CleanDisplay(sumCurrent), "Amperes")
                    End If
                    dgvRegionResults.Rows.Add("Conduction Heat", Utility.CleanDisplay(sumCndHeatFlux), "Watts")
                End If
            End If

            ' Total Area is the SI fluid plus solid area. The Fluid filter leaves sumArea at 0,
            ' while the Solid filter skips fluid area only on the boundary path, because the plane
            ' pass adds it regardless of the filter.
            Dim regArea As Double = sumAreaFluid + sumArea

            dgvRegionResults.Rows.Add("Total Area", Utility.CleanDisplay(regArea), "m^2")
            dgvRegionResults.Rows.Add("Fluid Area", Utility.CleanDisplay(sumAreaFluid), "m^2")
            dgvRegionResults.Rows.Add("Solid Area", Utility.CleanDisplay(sumArea), "m^2")


        End With


    End Sub

End Class
