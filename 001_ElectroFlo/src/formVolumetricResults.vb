''' <summary>
''' Summarises temperature, mass, power, pressure and volume over a box-shaped region that the user
''' types into the region control. A button click reads the two corner coordinates, puts them in
''' order and snaps them to mesh indices. Every cell in that index range is then sorted into a solid
''' list or a fluid list, and any planar 2D solid elements stored for those cells are added to the
''' totals at once. The two lists are then added according to the element-type combo box, and the
''' totals become averages written as rows of the results grid. The calculation reads shared model,
''' mesh and result state and changes none of it.
''' </summary>
Public Class formVolumetricResults
    ''' <summary>
    ''' Matches the combo box index order: 0 is All, 1 is Solid and 2 is Fluid; the values are only
    ''' compared.
    ''' </summary>
    Private Enum FluidSolid
        All
        Solid
        Fluid
    End Enum

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Try
            Me.CalculateResultsOfPlanarRegion()
        Catch ex As Exception
            ' Errors such as non-numeric text in a coordinate box are reported through the shared
            ' error printer rather than escaping the event handler.
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formVolumetricResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts the filter on its first entry, which CalculateResultsOfPlanarRegion reads as
            ' All.
            cboElementTypes.SelectedIndex = 0
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds running sums: volume times temperature for the volumetric mean, heat capacity times
    ''' temperature for the mass-weighted mean, and mass, power, pressure and minimum and maximum
    ''' values; it divides them and fills the grid only at the end.
    ''' </summary>
    Public Sub CalculateResultsOfPlanarRegion()
        ' Any index other than 1 or 2, including -1 when nothing is selected, leaves the filter at
        ' All.
        Dim type As FluidSolid = FluidSolid.All
        If cboElementTypes.SelectedIndex = 1 Then
            type = FluidSolid.Solid
        ElseIf cboElementTypes.SelectedIndex = 2 Then
            type = FluidSolid.Fluid
        End If


        ' CDbl uses the current culture and throws on empty or non-numeric text, which ends the
        ' calculation before the grid is cleared, so the previous rows stay visible.
        Dim X1 As Double = CDbl(Ctl3DRegion1.X1TextBox.Text)
        Dim y1 As Double = CDbl(Ctl3DRegion1.Y1TextBox.Text)
        Dim z1 As Double = CDbl(Ctl3DRegion1.Z1TextBox.Text)
        Dim X2 As Double = CDbl(Ctl3DRegion1.X2TextBox.Text)
        Dim y2 As Double = CDbl(Ctl3DRegion1.Y2TextBox.Text)
        Dim z2 As Double = CDbl(Ctl3DRegion1.Z2TextBox.Text)

        ' Must come before the index lookups, because the loops below run upward from the first
        ' index to the second and would do nothing for a reversed pair.
        GlbDefinition.User.FixLeftRight(X1, X2, y1, y2, z1, z2)

        Dim mesh As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties

        ' Each corner coordinate is snapped to a mesh point along its own axis, using that axis's
        ' coordinate array and point count.
        Dim i1 As Integer = GlbDefinition.User.getClosestMeshPtOfLocation(X1, mesh.x1fm, mesh.imax)
        Dim j1 As Integer = GlbDefinition.User.getClosestMeshPtOfLocation(y1, mesh.x2fm, mesh.jmax)
        Dim k1 As Integer = GlbDefinition.User.getClosestMeshPtOfLocation(z1, mesh.x3fm, mesh.kmax)

        Dim i2 As Integer = GlbDefinition.User.getClosestMeshPtOfLocation(X2, mesh.x1fm, mesh.imax)
        Dim j2 As Integer = GlbDefinition.User.getClosestMeshPtOfLocation(y2, mesh.x2fm, mesh.jmax)
        Dim k2 As Integer = GlbDefinition.User.getClosestMeshPtOfLocation(z2, mesh.x3fm, mesh.kmax)

        Dim Numavg As Double = 0
        Dim AvgTemp As Double = 0
        Dim AveFluidPres As Double = 0
        Dim AvgPres As Double = 0
        Dim TotalVolume As Double = 0
        Dim FluidVolume As Double = 0
        Dim MaxTemp As Double = System.Double.MinValue
        Dim MinTemp As Double = System.Double.MaxValue
        Dim MaxPres As Double = System.Double.MinValue
        Dim MinPres As Double = System.Double.MaxValue
        Dim Power As Double = 0
        Dim TotalMass As Double = 0
        Dim TotalSpecHeat As Double = 0


        Dim FluidElts As New System.Collections.Generic.List(Of Results.ElementResult)
        Dim SolidElts As New System.Collections.Generic.List(Of Results.ElementResult)
        Dim Element As Results.ElementResult
        Dim ele2D As GlbSolid2D.Solid2dElt
        Dim temp As Single
        Dim Volume As Double
        Dim tvol As Double
        Dim mat As GlbMat.MaterialE
        Dim rhoVol As Double
        Dim _SpecificHeat As Double

        '---Volume Temperature ********************************************************
        'Get Elts by DirectionL
        Dim i3 As Integer = i1 + 1
        ' Loops start one past the lower snapped point, so cell i lies between points i-1 and i.
        ' For example, snapped indices 3 and 5 select cells 4 and 5. Equal indices give an empty
        ' range, zero totals and the untouched min/max starting values.
        For i As Integer = i3 To i2
            For j As Integer = j1 + 1 To j2
                For k As Integer = k1 + 1 To k2
                    ' Each cell lands in exactly one list according to IsSolid; the 2D elements
                    ' below are summed directly, whatever the filter.
                    Element = eresult.ResultElts(i, j, k)
                    If Element.IsSolid() Then
                        SolidElts.Add(Element)
                    Else
                        FluidElts.Add(Element)
                    End If
                    Try
                        ' Planar solids are kept per cell in three orientation arrays, X, Y and Z,
                        ' so one cell can add up to three 2D elements, and each slot is checked
                        ' for Nothing on its own.
                        If currentResult.s2dInfo IsNot Nothing Then
                            ele2D = currentResult.s2dInfo.Elm2DMshX(i, j, k)
                            If ele2D IsNot Nothing Then
                                temp = ele2D.sResult.Temperature
                                Volume = ele2D.getVolume(ele2D.Thick_SI)
                                ' tvol is copied before the SI calls and converted from SI for the
                                ' power sum, while Volume goes through Convert_Value_To_SI before
                                ' the temperature, mass and heat-capacity sums.
                                tvol = Volume
                                GlbDefinition.User.Convert_Value_From_SI(tvol, GlbUnitE.EnumUnitE.Length)
                                GlbDefinition.User.Convert_Value_To_SI(Volume, GlbUnitE.EnumUnitE.Length)
                                GlbDefinition.User.Convert_Value_To_SI(Volume, GlbUnitE.EnumUnitE.Length)
                                Numavg += temp * Volume
                                TotalVolume += Volume
                                mat = ele2D.inpBlk.blk.Solid.mat
                                ' Mass is density times volume, and heat capacity is mass times
                                ' specific heat at the element's temperature. For example,
                                ' elements at 300 and 400 with heat capacities 1 and 3 give (300 +
                                ' 1200) / 4 = 375 as the mass-weighted mean.
                                rhoVol = mat.Rho * Volume
                                _SpecificHeat = rhoVol * mat.SpecificHeatAtTemperature(temp)
                                TotalSpecHeat += _SpecificHeat
                                AvgTemp += _SpecificHeat * temp
                                ' Power is summed only when the result set carries volumetric
                                ' power; the same flag later decides whether the Power row
                                ' appears.
                                If eresult.blnPowVol Then
                                    Power += ele2D.sResult.Heat * tvol
                                End If
                                TotalMass += rhoVol
                                ' The extremes start at the opposite ends of Double, so the first
                                ' element sets both of them.
                                If temp > MaxTemp Then
                                    MaxTemp = temp
                                End If
                                If temp < MinTemp Then
                                    MinTemp = temp
                                End If
                            End If
                            ' Same accumulation for the Y-oriented planar element of this cell.
                            ele2D = currentResult.s2dInfo.Elm2DMshY(i, j, k)
                            If ele2D IsNot Nothing Then
                                temp = ele2D.sResult.Temperature
                                Volume = ele2D.getVolume(ele2D.Thick_SI)
                                tvol = Volume
                                GlbDefinition.User.Convert_Value_From_SI(tvol, GlbUnitE.EnumUnitE.Length)
                                GlbDefinition.User.Convert_Value_To_SI(Volume, GlbUnitE.EnumUnitE.Length)
                                GlbDefinition.User.Convert_Value_To_SI(Volume, GlbUnitE.EnumUnitE.Length)
                                Numavg += temp * Volume
                                TotalVolume += Volume
                                mat = ele2D.inpBlk.blk.Solid.mat
                                rhoVol = mat.Rho * Volume
                                _SpecificHeat = rhoVol * mat.SpecificHeatAtTemperature(temp)
                                TotalSpecHeat += _SpecificHeat
                                AvgTemp += _SpecificHeat * temp
                                If eresult.blnPowVol Then
                                    Power += ele2D.sResult.Heat * tvol
                                End If
                                TotalMass += rhoVol
                                If temp > MaxTemp Then
                                    MaxTemp = temp
                                End If
                                If temp < MinTemp Then
                                    MinTemp = temp
                                End If
                            End If
                            ' Same accumulation for the Z-oriented planar element of this cell.
                            ele2D = currentResult.s2dInfo.Elm2DMshZ(i, j, k)
                            If ele2D IsNot Nothing Then
                                temp = ele2D.sResult.Temperature
                                Volume = ele2D.getVolume(ele2D.Thick_SI)
                                tvol = Volume
                                GlbDefinition.User.Convert_Value_From_SI(tvol, GlbUnitE.EnumUnitE.Length)
                                GlbDefinition.User.Convert_Value_To_SI(Volume, GlbUnitE.EnumUnitE.Length)
                                GlbDefinition.User.Convert_Value_To_SI(Volume, GlbUnitE.EnumUnitE.Length)
                                Numavg += temp * Volume
                                TotalVolume += Volume
                                mat = ele2D.inpBlk.blk.Solid.mat
                                rhoVol = mat.Rho * Volume
                                _SpecificHeat = rhoVol * mat.SpecificHeatAtTemperature(temp)
                                TotalSpecHeat += _SpecificHeat
                                AvgTemp += _SpecificHeat * temp
                                If eresult.blnPowVol Then
                                    Power += ele2D.sResult.Heat * tvol
                                End If
                                TotalMass += rhoVol
                                If temp > MaxTemp Then
                                    MaxTemp = temp
                                End If
                                If temp < MinTemp Then
                                    MinTemp = temp
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' Rethrows the exception unchanged with its stack trace, so any failure
                        ' ends up in the button handler's error report.
                        Throw
                    End Try
                Next
            Next
        Next

        If type = FluidSolid.All OrElse type = FluidSolid.Solid Then
            For Each elm As Results.ElementResult In SolidElts
                ' Two volumes are built: vol in model length units, used only for power, and volSI
                ' from edges converted one by one before multiplying. For example, a 10 × 10 × 10
                ' mm cell gives vol 1000 and volSI 1e-6 m³ if the model unit is millimetres.
                Dim dx As Double = elm.X2 - elm.X1
                Dim dy As Double = elm.y2 - elm.y1
                Dim dz As Double = elm.z2 - elm.z1
                Dim vol As Double = dx
                vol *= dy
                vol *= dz

                GlbDefinition.User.Convert_Value_To_SI(dx, GlbUnitE.EnumUnitE.Length)
                GlbDefinition.User.Convert_Value_To_SI(dy, GlbUnitE.EnumUnitE.Length)
                GlbDefinition.User.Convert_Value_To_SI(dz, GlbUnitE.EnumUnitE.Length)
                Dim volSI As Double = dx
                volSI *= dy
                volSI *= dz

                Numavg += elm.Temp * volSI
                TotalVolume += volSI
                ' Density and specific heat come from the material of the cell's block, with
                ' specific heat evaluated at the cell's own temperature.
                Dim blk As GlbBlk.Block = elm.GetBlock
                Dim _ElementMass As Double = blk.Solid.mat.Rho * volSI
                Dim _ElementSpecificHeat As Double = _ElementMass * blk.Solid.mat.SpecificHeatAtTemperature(elm.Temp)
                TotalSpecHeat += _ElementSpecificHeat
                AvgTemp += _ElementSpecificHeat * elm.Temp
                If eresult.blnPowVol Then
                    Power += elm.Power * vol
                End If
                TotalMass += _ElementMass
                If elm.Temp > MaxTemp Then
                    MaxTemp = elm.Temp
                End If
                If elm.Temp < MinTemp Then
                    MinTemp = elm.Temp
                End If
            Next
        End If

        If type = FluidSolid.All OrElse type = FluidSolid.Fluid Then
            For Each elm As Results.ElementResult In FluidElts
                Dim dx As Double = elm.X2 - elm.X1
                Dim dy As Double = elm.y2 - elm.y1
                Dim dz As Double = elm.z2 - elm.z1
                Dim vol As Double = dx
                vol *= dy
                vol *= dz

                GlbDefinition.User.Convert_Value_To_SI(dx, GlbUnitE.EnumUnitE.Length)
                GlbDefinition.User.Convert_Value_To_SI(dy, GlbUnitE.EnumUnitE.Length)
                GlbDefinition.User.Convert_Value_To_SI(dz, GlbUnitE.EnumUnitE.Length)
                Dim volSI As Double = dx
                volSI *= dy
                volSI *= dz

                Numavg += elm.Temp * volSI
                TotalVolume += volSI
                ' FluidVolume grows only here, so under the Solid filter it stays zero and the
                ' derived solid volume equals all of the volume summed.
                FluidVolume += volSI
                ' Despite its name, rho holds the cell's mass: the current fluid's density at the
                ' cell temperature times the SI volume.
                Dim rho As Double = GlbModelE.EMod.Fluid_Current.DensityAtTemperature(elm.Temp) * volSI
                Dim _ElementSpecificHeat As Double = rho * GlbModelE.EMod.Fluid_Current.SpecificHeatAtTemperature(elm.Temp)
                TotalSpecHeat += _ElementSpecificHeat
                AvgTemp += _ElementSpecificHeat * elm.Temp
                If eresult.blnPowVol Then
                    Power += elm.Power * vol
                End If
                TotalMass += rho
                ' Pressure is tracked only when the result set has pressure, and it is weighted by
                ' SI volume so that AvgPres is a volume mean over fluid cells.
                If eresult.blnPress Then
                    AveFluidPres += elm.Pressure * volSI
                    If elm.Pressure > MaxPres Then
                        MaxPres = elm.Pressure
                    End If
                    If elm.Pressure < MinPres Then
                        MinPres = elm.Pressure
                    End If
                End If
                If elm.Temp > MaxTemp Then
                    MaxTemp = elm.Temp
                End If
                If elm.Temp < MinTemp Then
                    MinTemp = elm.Temp
                End If
            Next
        End If

        Dim avgVolTemp As Double = 0.0 ' Numavg / TotalVolume
        ' Guards the division so that an empty region shows 0 rather than NaN; the same applies to
        ' the mass-weighted mean below.
        If TotalVolume > 0 Then
            avgVolTemp = Numavg / TotalVolume
        End If
        Dim AvgMassTemp As Double = 0.0
        If TotalSpecHeat > 0.0 Then
            AvgMassTemp = AvgTemp / TotalSpecHeat
        End If

        ' Average pressure is computed only for filters that include fluid and only when some
        ' fluid volume was summed.
        If type <> FluidSolid.Solid Then
            If FluidVolume > 0.0 Then
                AvgPres = AveFluidPres / FluidVolume
            End If
        End If

        ' Cleared only after every sum has succeeded, so a failure earlier in the method leaves
        ' the old rows in place.
        dgvRegionResults.Rows.Clear()

        ' The "#.00" format drops a leading zero, so 0.5 is shown as ".50" and 0 as ".00".
        dgvRegionResults.Rows.Add(New String() {"Mass Avg. Temperature", AvgMassTemp.ToString("#.00"), GlbModelE.EMod.TemperatureUnit.Name})
        dgvRegionResults.Rows.Add(New String() {"Volumetric Avg. Temperature", avgVolTemp.ToString("#.00"), GlbModelE.EMod.TemperatureUnit.Name})
        dgvRegionResults.Rows.Add(New String() {"Min. Temperature", MinTemp.ToString("#.00"), GlbModelE.EMod.TemperatureUnit.Name})
        dgvRegionResults.Rows.Add(New String() {"Max. Temperature", MaxTemp.ToString("#.00"), GlbModelE.EMod.TemperatureUnit.Name})

        If eresult.blnPowVol Then
            dgvRegionResults.Rows.Add(New String() {"Power", GlbUtilityE.Utility.CleanDisplay(CStr(Power)), GlbModelE.EMod.PowerUnit.Name})
        End If
        ' Mass, pressure and volume carry fixed SI labels because their sums use SI volumes;
        ' temperature and power take the model's unit names.
        dgvRegionResults.Rows.Add(New String() {"Mass", GlbUtilityE.Utility.CleanDisplay(CStr(TotalMass)), "kg"})

        ' The pressure rows need a non-solid filter, some fluid volume and pressure results, so
        ' the starting values of MinPres and MaxPres are never shown.
        If type <> FluidSolid.Solid AndAlso FluidVolume > 0.0 Then
            If eresult.blnPress Then
                dgvRegionResults.Rows.Add(New String() {"Avg. Pressure", GlbUtilityE.Utility.CleanDisplay(CStr(AvgPres)), "Pa"})
                dgvRegionResults.Rows.Add(New String() {"Min. Pressure", GlbUtilityE.Utility.CleanDisplay(CStr(MinPres)), "Pa"})
                dgvRegionResults.Rows.Add(New String() {"Max. Pressure", GlbUtilityE.Utility.CleanDisplay(CStr(MaxPres)), "Pa"})
            End If
        End If
        ' Solid volume is found by subtraction, so it also includes the volumes of the planar 2D
        ' elements.
        Dim SolidVolume As Double = TotalVolume - FluidVolume
        dgvRegionResults.Rows.Add(New String() {"Total Volume", GlbUtilityE.Utility.CleanDisplay(CStr(TotalVolume)), "m^3"})
        dgvRegionResults.Rows.Add(New String() {"Fluid Volume", GlbUtilityE.Utility.CleanDisplay(CStr(FluidVolume)), "m^3"})
        dgvRegionResults.Rows.Add(New String() {"Solid Volume", GlbUtilityE.Utility.CleanDisplay(CStr(SolidVolume)), "m^3"})

        ' Only drops the local reference; the shared mesh object held by the model is not changed.
        mesh = Nothing
    End Sub
End Class
