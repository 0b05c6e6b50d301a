' Writes the boundary-condition sections of the model input file to file channel 2:
' temperature/voltage planes, heat flux/current planes, radiation ambient, solid-solid interfaces,
' thermal/electrical resistances and point sources. Each section prints a banner, a count line, a
' column header and one row per entry. Entries whose values come from functions or tables are
' followed by a call to Input_BC_FunsTabs, which writes that data. For most sections the 2D
' entries in inpInfo are first appended to the main list, so the count and the rows cover both,
' and calling a method a second time would append and write the 2D entries again.
Imports ElectroFlo.BCResistSolid
Imports ElectroFlo.FinElement

Partial Module GlbModelE
Partial Public Class EModel

#Region "Inputing new 2D"

#Region "Public variables (4.5)"

#End Region

    ''' <summary>
    ''' Writes the temperature/voltage section, one tab-separated row per plane, with each row's
    ''' name appended after the last header column.
    ''' </summary>
    Private Sub Input_Temps_Volts_4_4()


        PrintLine(2, "==========================================================")
        PrintLine(2, "<< Temperature/Voltage >>")
        PrintLine(2)

        'Temperature Voltages
        PrintLine(2, "[No of Planes]")
        ' Appends the 2D planes into the main list before counting, so K and the rows below
        ' include them.
        For Each Temp_Volt As clsInputE.inpTempVolt In inpInfo.lstTempVolts2D
            inpInfo.lstTempVolts.Add(Temp_Volt)
        Next

        ' The count goes out before any rows so the file reader knows how many rows follow; with
        ' zero, no header or rows are written.
        Dim K As Integer = inpInfo.lstTempVolts.Count
        PrintLine(2, K)

        If (K > 0) Then
            PrintLine(2, "    Temp" + vbTab + "Type" + vbTab + "NFT" + vbTab + "SWE" _
                      + vbTab + "CurVolt" + vbTab + "    XMin" + vbTab + "    XMax" _
                      + vbTab + "    YMin" + vbTab + "    YMax" _
                      + vbTab + "    ZMin" + vbTab + "    ZMax" + vbTab + "Dir" + vbTab + _
                      "Fixed" + vbTab + "EltGrpID")
            PrintLine(2, "-----------------------------------------------------------------------------------------------------------------------------------------------------------")
            For Each Temp_Volt As clsInputE.inpTempVolt In inpInfo.lstTempVolts
                PrintLine(2, Temp_Volt.TempVolt_SI + vbTab + Temp_Volt.Type + vbTab + Temp_Volt.NFT + vbTab + Temp_Volt.SWElect _
                      + vbTab + Temp_Volt.CurrVolt _
                      + vbTab + Temp_Volt.XMin + vbTab + Temp_Volt.XMax _
                      + vbTab + Temp_Volt.YMin + vbTab + Temp_Volt.YMax _
                      + vbTab + Temp_Volt.ZMin + vbTab + Temp_Volt.ZMax + vbTab + Temp_Volt.Dir + vbTab + _
                      Temp_Volt.Fixed + vbTab & Temp_Volt.eltGrpID & vbTab + Temp_Volt.Name)

                ' Type "2" marks a plane whose value comes from functions or tables. These are
                ' written right after the row, converted with the plane's own multiplier and
                ' constant.
                If (Temp_Volt.Type = "2") Then Input_BC_FunsTabs(Temp_Volt.Functs, Temp_Volt.Tables, Temp_Volt.cnvMult, Temp_Volt.cnvConst)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Writes the heat flux/current section. Each row also carries the total surface area of its
    ''' element group, which is 0 when the plane has no group.
    ''' </summary>
    Private Sub Input_HeatFluxes_Currents_4_4()

        PrintLine(2, "==========================================================")
        PrintLine(2, "<< Heat Flux/Current   >>")
        PrintLine(2)

        'Heat Flux/Current
        PrintLine(2, "[No of Planes]")
        Dim K As Integer
        For Each Hflx_Curr As clsInputE.inpHeatFlux_Current In inpInfo.lstHeatFlux_Currents2D
            inpInfo.lstHeatFlux_Currents.Add(Hflx_Curr)
        Next
        ' K is taken after the 2D entries are appended, so it matches the number of rows written
        ' below.
        K = inpInfo.lstHeatFlux_Currents.Count
        PrintLine(2, K)

        If (K > 0) Then
            PrintLine(2, "     Heat" + vbTab + "Type" + vbTab + "NFT" + vbTab + "SWE" _
                      + vbTab + "     XMin" + vbTab + "     XMax" _
                      + vbTab + "     YMin" + vbTab + "     YMax" _
                      + vbTab + "     ZMin" + vbTab + "     ZMax" + vbTab + "Dir" + vbTab + "EltGrpID")
            PrintLine(2, "----------------------------------------------------------------------------------------------------------------------------------")

            For Each Hflx_Curr As clsInputE.inpHeatFlux_Current In inpInfo.lstHeatFlux_Currents
                Dim Area As Double = 0.0
                ' For an integer ID, comparing with Nothing tests against 0, so 0 means no element
                ' group. Group IDs are 1-based, hence the -1 when indexing eltGroups.
                If (Hflx_Curr.eltGrpID <> Nothing) Then
                    Dim eltGrp As clsInputE.EltGroup = inpInfo.eltGroups(Hflx_Curr.eltGrpID - 1)
                    Dim Dir As String = Hflx_Curr.Dir
                    ' Z1 is the default, so any Dir other than "1", "2" or "3" measures the Z
                    ' faces.
                    Dim Surf As GlbGeom.SurfDirEnum = GlbGeom.SurfDirEnum.Z1
                    Select Case Dir
                        Case "1"
                            Surf = GlbGeom.SurfDirEnum.X1
                        Case "2"
                            Surf = GlbGeom.SurfDirEnum.Y1
                        Case "3"
                            Surf = GlbGeom.SurfDirEnum.Z1
                    End Select
                    For Each elt As GlbSolid2D.Solid2dElt In eltGrp.elts
                        ' Thickness is divided by UnitChange before the area call. The summed area
                        ' is then multiplied by UnitChange twice because area scales with length
                        ' squared; for example, a sum of 2.5 with UnitChange 1000 is written as
                        ' 2.5e6.
                        Dim Thickness As Double = elt.Thick_SI / UnitChange
                        Area = Area + elt.getSurfaceArea(Thickness, Surf)
                    Next
                    Area = Area * UnitChange
                    Area = Area * UnitChange
                End If
                PrintLine(2, Hflx_Curr.Heat_SI + vbTab + Hflx_Curr.Type + vbTab + Hflx_Curr.NFT + vbTab + Hflx_Curr.SwElect _
                          + vbTab + Hflx_Curr.XMin + vbTab + Hflx_Curr.XMax _
                          + vbTab + Hflx_Curr.YMin + vbTab + Hflx_Curr.YMax _
                          + vbTab + Hflx_Curr.ZMin + vbTab + Hflx_Curr.ZMax + vbTab + Hflx_Curr.Dir + vbTab & Hflx_Curr.eltGrpID & vbTab & Area & vbTab + Hflx_Curr.Name)

                ' As with temperatures, Type "2" rows are followed by their functions and tables.
                If (Hflx_Curr.Type = "2") Then Input_BC_FunsTabs(Hflx_Curr.Functs, Hflx_Curr.Tables, Hflx_Curr.cnvMult, Hflx_Curr.cnvConst)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes the radiation ambient section with fixed-width scientific columns separated by
    ''' SPC(2), plus two switches for variable ambient temperature and variable view factor.
    ''' </summary>
    Private Sub Input_Radiation_Ambient()

        'Radiation ambient
        PrintLine(2, "==========================================================")
        PrintLine(2, "<< Rad Ambient   >>")
        PrintLine(2)

        PrintLine(2, "[No of Planes]")
        For Each rad As clsInputE.inpRadiation In inpInfo.lstRadiations2D
            inpInfo.lstRadiations.Add(rad)
        Next
        Dim K As Integer = inpInfo.lstRadiations.Count
        PrintLine(2, K)

        If (K > 0) Then
            'in the old versions an EM type had not separate table for the ViewFactorSW
            '   hence there was no Viewfactor column in the IFE file.

            ' The Viewfactor becomes a variable but in some cases we can use
            ' the old method to distinguish if the values are variable or table
            'So we need to have three cols for each of the three entries
            PrintLine(2, "     Temp     ", SPC(2), "     Emis     ", SPC(2), "    VF   ", SPC(2), _
                         "     XMin     ", SPC(2), "     XMax     ", SPC(2), "     YMin     ", SPC(2), _
                         "     YMax     ", SPC(2), "     ZMin     ", SPC(2), "     ZMax     ", SPC(2), _
                         "Dir ", SPC(2), "TambVar", SPC(2), "VFVar", SPC(2), "EltGrp ID")
            ' Dash widths match the header column widths so the columns line up.
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "---------", SPC(2), _
                         "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                         "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                         "----", SPC(2), "-------", SPC(2), "-----", SPC(2), "-----")
            For Each rad As clsInputE.inpRadiation In inpInfo.lstRadiations
                ' Every numeric column uses the same invariant scientific format, except the view
                ' factor, which is written as a plain eight-decimal number.
                Dim Temp_SI_string As String = Utility.CSciStrInvariant(rad.tambSI, "#.00000000e+00")
                ' SPC(5) after Dir and SPC(6) after the ambient switch place the switch values
                ' under their header columns.
                PrintLine(2, Temp_SI_string, SPC(2), Utility.CSciStrInvariant(rad.rad.Emissivity, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(rad.rad.ViewFactor, "#.00000000"), SPC(2), _
                             Utility.CSciStrInvariant(rad.x1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(rad.x2, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(rad.y1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(rad.y2, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(rad.z1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(rad.z2, "#.00000000e+00"), SPC(2), _
                             rad.dir, SPC(5), rad.rad.DataSW, SPC(6), rad.rad.DataVFSW, SPC(2), rad.eltGrpID)
                ' When the ambient temperature is variable, the combined count of functions and
                ' tables goes first, then their data converted with the model's temperature unit.
                If (rad.rad.DataSW = 1) Then

                    PrintLine(2, rad.rad.Functs.Count + rad.rad.Tables.Count)


                    Input_BC_FunsTabs(rad.rad.Functs, rad.rad.Tables, EMod.TemperatureUnit.ConversionMult, EMod.TemperatureUnit.ConversionConst)
                End If
                If (rad.rad.DataVFSW = 1) Then


                    PrintLine(2, rad.rad.VFuncts.Count + rad.rad.VTables.Count)


                    ' The view factor has no unit, so its functions and tables are written with a
                    ' multiplier of 1 and a constant of 0.
                    Input_BC_FunsTabs(rad.rad.VFuncts, rad.rad.VTables, 1, 0)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Writes the solid-solid interface section from EMod.BCSolidResistances, keeping only entries
    ''' marked Include. It prints one summary row each, then a second block with one line per kept
    ''' entry in the same order.
    ''' </summary>
    Private Sub Input_Solid_Resistances()

        PrintLine(2, "==========================================================")
        PrintLine(2, "<< Solid-Solid Interface >>")
        PrintLine(2)

        PrintLine(2, "[No of BC's]")
        Dim K As Integer = 0

        Dim lstRes As New List(Of SolidResistance)
        ' K counts the included entries and so always equals lstRes.Count.
        For Each Res As SolidResistance In EMod.BCSolidResistances.Values
            If (Res.Include) Then
                K = K + 1
                lstRes.Add(Res)
            End If
        Next
        PrintLine(2, K)

        If (K > 0) Then

            PrintLine(2, "No    Soild   MID    Thickness    No Solids Linked")
            PrintLine(2, "---   -----   ----  -----------   ----------------")
            ' ResB is the 1-based row number written in the first column.
            Dim ResB As Integer = 1

            For Res As Integer = 0 To lstRes.Count - 1
                Dim Resist As SolidResistance = lstRes(Res)
                Dim MNo As Integer = 1
                Dim MID As Integer = 1
                Dim Thickness As Double = 1.0
                Dim NumSlds As Integer = 0
                ' Solids are written as 1-based indices, negated for 2D solids; a 2D solid at
                ' index 3 is written as -4.
                If (Resist.solidMain.is2D) Then
                    MNo = -(EMod.Solid_IndexOf(Resist.solidMain) + 1)
                Else
                    MNo = EMod.Solid_IndexOf(Resist.solidMain) + 1
                End If
                MID = inpInfo.lstInpMaterials.IndexOf(Resist.mat) + 1
                ' NumSlds stays 0 when the resistance applies to all solids, which tells the
                ' reader that the second block holds direction flags rather than solid numbers.
                If Not Resist.resistanceToAllSolids Then NumSlds = Resist.solids.Count
                ' Thickness is converted by multiplying by UnitChange, unlike the element
                ' thickness in the heat flux section, which is divided.
                Thickness = Resist.thickness * UnitChange
                PrintLine(2, ResB, SPC(2), MNo, SPC(2), MID, SPC(2), Utility.CStrInvariant(Thickness), SPC(2), NumSlds)
                ResB = ResB + 1
            Next

            'Added on Feb 11 2008 to record the Directional Flags and the Solid Numbers
            PrintLine(2, "Solid IDs / Dir Flags:")
            ' ResB is reused here as a 0-based index into lstRes. This block must keep the same
            ' order as the summary rows, because lines are matched to them by position.
            For ResB = 0 To lstRes.Count - 1
                Dim Resist As SolidResistance = lstRes(ResB)
                If Resist.resistanceToAllSolids Then
                    ' An all-solids resistance writes six 0/1 flags in the order +X, -X, +Y, -Y,
                    ' +Z, -Z.
                    PrintLine(2, GlbDefinition.User.bool01(Resist.resistXPos, False), SPC(2), GlbDefinition.User.bool01(Resist.resistXNeg, False), SPC(2), GlbDefinition.User.bool01(Resist.resistYPos, False), SPC(2), GlbDefinition.User.bool01(Resist.resistYNeg, False), SPC(2), GlbDefinition.User.bool01(Resist.resistZPos, False), SPC(2), GlbDefinition.User.bool01(Resist.resistZNeg, False))
                Else
                    For Each Solid As GlbGeom.Solid In Resist.solids
                        Dim SolidNumber As Integer = 0
                        If (Solid.is2D) Then
                            ' Signed numbers here follow the same rule as the main solid above but
                            ' take their index from Solids_Ordered_.
                            SolidNumber = -(EMod.Solids_Ordered_.IndexOf(Solid) + 1)
                        Else
                            SolidNumber = (EMod.Solids_Ordered_.IndexOf(Solid) + 1)
                        End If
                        ' Print keeps all linked solids on one line; the PrintLine after the loop
                        ' ends it, and it writes an empty line if the list is empty.
                        Print(2, SolidNumber, SPC(2))
                    Next
                    PrintLine(2)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Writes the thermal/electrical resistance planes, again appending the 2D entries before
    ''' counting.
    ''' </summary>
    Private Sub Input_Resistances()


        'Resistances
        PrintLine(2, "==========================================================")
        PrintLine(2, "<< Thermal/Electrical Resistance >>")
        PrintLine(2)

        'Resistances
        PrintLine(2, "[No of Resistors]")

        For Each Resi As clsInputE.inpResistancePlane In inpInfo.lstResistances2D
            inpInfo.lstResistances.Add(Resi)
        Next
        Dim K As Integer = inpInfo.lstResistances.Count
        PrintLine(2, K)

        If (K > 0) Then
            PrintLine(2, "     Value    ", SPC(2), "Type", SPC(2), "NFT ", SPC(2), "Therm/Elec", SPC(2), _
                         "     XMin     ", SPC(2), "     XMax     ", SPC(2), "     YMin     ", SPC(2), _
                         "     YMax     ", SPC(2), "     ZMin     ", SPC(2), "     ZMax     ", SPC(2), _
                         "Dir ", SPC(2), "EltGrp ID")

            PrintLine(2, "--------------", SPC(2), "----", SPC(2), "----", SPC(2), "----------", SPC(2), _
                         "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                         "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                         "----", SPC(2), "----")
            For Each Resi As clsInputE.inpResistancePlane In inpInfo.lstResistances
                ' The Type column is DataSW + 1 in four digits, so DataSW 0 is written as "0001"
                ' and DataSW 1 as "0002".
                PrintLine(2, Utility.CSciStrInvariant(Resi.resist, "#.00000000e+00"), SPC(2), Format$(Resi.res.DataSW + 1, "0000"), SPC(2), Format$(Resi.NFTab, "0000"), _
                          SPC(5), Resi.res.ThermElecSW, SPC(6), _
                          Utility.CSciStrInvariant(Resi.x1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(Resi.x2, "#.00000000e+00"), SPC(2), _
                          Utility.CSciStrInvariant(Resi.y1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(Resi.y2, "#.00000000e+00"), SPC(2), _
                          Utility.CSciStrInvariant(Resi.z1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(Resi.z2, "#.00000000e+00"), SPC(2), _
                          Resi.dir, SPC(2), Resi.eltGrpID)
                ' DataSW 1 marks a variable resistance, whose functions and tables are converted
                ' with the model's resistance unit.
                If (Resi.res.DataSW = 1) Then Input_BC_FunsTabs(Resi.res.Functs, Resi.res.Tables, EMod.ResistanceUnit.ConversionMult, EMod.ResistanceUnit.ConversionConst)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the point source section after Input_PointSources has filled lstPointSources.
    ''' </summary>
    Private Sub Input_PointSources_4_4()

        PrintLine(2, "==========================================================")
        PrintLine(2, "<< Point Source >>")
        PrintLine(2)

        'Point Sources
        PrintLine(2, "[No of Sources]")

        ' The model's point sources join the point conditions in lstPointSources, which is counted.
        Input_PointSources()
        Dim K As Integer = inpInfo.lstPointSources.Count
        PrintLine(2, K)

        If (K > 0) Then
            PrintLine(2, "    Value     " + vbTab + "IPnt" + vbTab + "JPnt" + vbTab + "KPnt" + vbTab + "Type" + vbTab _
                       + "SwEl" + vbTab + "VrTp" + vbTab + "NFT " + vbTab + "   CurrVolt   ")
            PrintLine(2, "---------------------------------------------------------------------------------------------------------------------------------------------")
            For Each BCPnt As clsInputE.inpPointSource In inpInfo.lstPointSources
                ' The CurrVolt column is always written as zero in scientific format, and the
                ' source name follows after it.
                PrintLine(2, BCPnt.Value + vbTab + BCPnt.IPnt + vbTab + BCPnt.JPnt + vbTab + BCPnt.KPnt + vbTab + BCPnt.Type _
                           + vbTab + BCPnt.SwEl + vbTab + BCPnt.VrTp + vbTab + BCPnt.NFT + vbTab + Utility.CSciStrInvariant(0.0F, "#.00000000e+00") + vbTab + _
                           BCPnt.Name)

                ' VrTp "1" marks a variable source, whose functions and tables use its own
                ' conversion multiplier and constant.
                If (BCPnt.VrTp = "1") Then Input_BC_FunsTabs(BCPnt.Functs, BCPnt.Tables, BCPnt.cnv, BCPnt.cnst)
            Next
        End If
    End Sub

#End Region

End Class
End Module
