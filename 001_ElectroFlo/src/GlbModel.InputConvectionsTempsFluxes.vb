' Writes the convection, temperature/voltage, heat flux/current and radiation ambient boundary
' conditions to the text file open as file number 2, with one routine per section. Each routine
' first appends its 2D list onto the matching main list in inpInfo. It then prints a section
' title, the entry count, and, when there are entries, a header, a dashed ruler and one row per
' entry. Entries with function or table data are followed by those definitions, written through
' Input_BC_FunsTabs. Because the merge changes the shared lists, a second call would append the 2D
' entries again.
Partial Module GlbModel

#Region "<< VARIABLE TABLES >>"
    Partial Class Model

#Region "Enumeration Definitions"

#End Region

#Region "Subroutines"
        ''' <summary>
        ''' Writes the convection section. Each plane gets one fixed-width row, an optional
        ''' correlation row, and optional ambient temperature and convection multiplier data.
        ''' </summary>
        Private Sub Input_Convections()
            ' File number 2 must already be open for output; PrintLine fails on a file number that
            ' is not open.
            Dim FN As Integer = 2
            Dim cntSWTambVar, No_Cnvns As Integer
            Dim cnv As clsInput.inpConvection
            Dim Heat As clsInput.inpConvection
            Dim forC0, forC1, forC2, forC3, forC4, forC5, forC6 As Single
            Dim Cnv_Type As Byte
            Dim TambStr, hcStr, vStr As String
            Dim TambVar_ID As Integer
            Dim x1, x2, y1, y2, z1, z2 As Double

            PrintLine(FN, "<< Convection >>")
            PrintLine(FN)
            PrintLine(FN, "[No of Planes]")

            ' Merges the 2D convection planes into the main list, so the count and rows below
            ' cover both.
            For Each cnv In inpInfo.lstConvections2D
                inpInfo.lstConvections.Add(cnv)
            Next

            ' Counts the planes whose cnv.TambSW is nonzero. With three planes whose TambSW values
            ' are 0, 1 and 2, the count is 2.
            cntSWTambVar = 0
            No_Cnvns = inpInfo.lstConvections.Count
            For Each Heat In inpInfo.lstConvections
                If Heat.cnv.TambSW = 0 Then Continue For
                cntSWTambVar += 1
            Next
            ' The "[No of Planes]" value line holds two numbers: the total plane count and the
            ' count of planes with a variable ambient temperature.
            PrintLine(FN, No_Cnvns, cntSWTambVar)

            If No_Cnvns > 0 Then
                'Print out convection quantities
                PrintLine(FN, "SwT",  SPC(2),  "    Tamb      ",  SPC(2),  "TvID",  SPC(2),  "      h       ",  _
                              SPC(2),  "     XMin            XMax            YMin            YMax            ZMin            ZMax     ", _
                              SPC(2),  "Dir ",  SPC(2),  "Type",  SPC(2),  "      C0      ",  SPC(2),  "      C1      ",  _
                              SPC(2),  "      C2      ",  SPC(2),  "      C3      ",  SPC(2),  "      C4      ",  _
                              SPC(2),  "      C5      ",  SPC(2),  "      C6      ",  SPC(2),  "      Lc      ",  _
                              SPC(2),  "     Vel      ",  SPC(2),  "  SWCnvMult   ",  SPC(2),  "  SWTambVar   ",  SPC(2),  "  EltGroup ID ")
                PrintLine(FN, "---",  SPC(2),  "--------------",  SPC(2),  "----",  SPC(2),  "--------------",  _
                              SPC(2),  "--------------  --------------  --------------  --------------  --------------  --------------",  _
                              SPC(2),  "----",  SPC(2),  "----",  SPC(2),  "--------------",  SPC(2),  "--------------", _
                              SPC(2),  "--------------",  SPC(2),  "--------------",  SPC(2),  "--------------",  SPC(2),  "--------------", _
                              SPC(2),  "--------------",  SPC(2),  "--------------",  SPC(2),  "--------------",  SPC(2),  "--------------", _
                              SPC(2),  "--------------",  SPC(2),  "--------------")

                ' Copies the plane's fields into locals so the first row and the optional
                ' correlation row use the same values.
                For Each Heat In inpInfo.lstConvections
                    TambStr = Heat.tambStr
                    hcStr = Heat.hStr
                    vStr = Heat.velStr
                    TambVar_ID = Heat.TambVar_ID

                    x1 = Heat.x1
                    x2 = Heat.x2
                    y1 = Heat.y1
                    y2 = Heat.y2
                    z1 = Heat.z1
                    z2 = Heat.z2

                    Cnv_Type = Heat.CorrelType

                    forC0 = Heat.CorrC0
                    forC1 = Heat.CorrC1
                    forC2 = Heat.CorrC2
                    forC3 = Heat.CorrC3
                    forC4 = Heat.CorrC4
                    forC5 = Heat.CorrC5
                    forC6 = Heat.CorrC6

                    ' Every numeric column except Dir and Type uses "#.00000000e+00", which gives
                    ' eight decimals and a two-digit exponent; 300 prints as 3.00000000e+02. The
                    ' spacing before Heat.SWTambVar is SPC(5) rather than SPC(2).
                    PrintLine(FN, Heat.SWTambVar, SPC(2), TambStr, SPC(2), TambVar_ID, SPC(2), hcStr, SPC(2), Format(x1, "#.00000000e+00"), SPC(2), _
                                  Format(x2, "#.00000000e+00"), SPC(2), Format(y1, "#.00000000e+00"), SPC(2), Format(y2, "#.00000000e+00"), _
                                  SPC(2), Format(z1, "#.00000000e+00"), SPC(2), Format(z2, "#.00000000e+00"), _
                                  SPC(2), Heat.dir, SPC(2), Cnv_Type, SPC(2), Format(forC0, "#.00000000e+00"), SPC(2), Format(forC1, "#.00000000e+00"), _
                                  SPC(2), Format(forC2, "#.00000000e+00"), SPC(2), Format(forC3, "#.00000000e+00"), _
                                  SPC(2), Format(forC4, "#.00000000e+00"), SPC(2), Format(forC5, "#.00000000e+00"), _
                                  SPC(2), Format(forC6, "#.00000000e+00"), SPC(2), Format(Heat.charLength, "#.00000000e+00"), SPC(2), vStr, SPC(2), Heat.SWCnvMult, SPC(5), Heat.SWTambVar, SPC(2), Heat.eltGrpID)

                    ' The second row is written only when the correlation switch is set and the
                    ' correlation type is 4; otherwise the GoTo jumps straight to the ambient
                    ' data. Its coefficients come from cnv.Correl, not from the CorrC fields in
                    ' the first row.
                    If Heat.cnv.CorrSW = 0 OrElse Heat.cnv.Correl.Type <> 4 Then GoTo NeXT_Heat_Cnv
                    PrintLine(FN, TambStr, SPC(2) ,hcStr, SPC(2) ,Format(x1, "#.00000000e+00"), SPC(2) ,Format(x2, "#.00000000e+00"), SPC(2) , _
                                  Format(y1, "#.00000000e+00") ,SPC(2) ,Format(y2, "#.00000000e+00"), _
                                  SPC(2) , Format(z1, "#.00000000e+00") ,SPC(2) ,Format(z2, "#.00000000e+00"), _
                                  SPC(2) ,Cnv_Type ,SPC(2) ,Format(Heat.cnv.Correl.forC0, "#.00000000e+00"), _
                                  SPC(2) ,Format(Heat.cnv.Correl.forC1, "#.00000000e+00"), _
                                  SPC(2) ,Format(Heat.cnv.Correl.forC2, "#.00000000e+00"), _
                                  SPC(2) ,Format(Heat.cnv.Correl.forC3, "#.00000000e+00"), _
                                  SPC(2) ,Format(Heat.cnv.Correl.forC4, "#.00000000e+00"), _
                                  SPC(2) ,Format(Heat.cnv.Correl.forC5, "#.00000000e+00"), _
                                  SPC(2) ,Format(Heat.cnv.Correl.forC6, "#.00000000e+00"), _
                                  SPC(2) , Format(Heat.charLength, "#.00000000e+00"), SPC(2) ,vStr)
                    ' Correl.n goes on its own line after the type-4 correlation row.
                    PrintLine(FN, Heat.cnv.Correl.n)

                    '---------- Tamp Info ------------
NeXT_Heat_Cnv:      If Heat.cnv.Tamb.DataSW = 1 Then
                        ' Before the definitions, writes how many there are: the
                        ' ambient-temperature functions plus tables.
                        PrintLine(FN, Heat.cnv.Tamb.Functs.Count + Heat.cnv.Tamb.Tables.Count)
                        ' Passes the model's temperature unit factors, so the ambient temperature
                        ' curves are written using that unit conversion.
                        Input_BC_FunsTabs(Heat.cnv.Tamb.Functs, Heat.cnv.Tamb.Tables, CMod.TemperatureUnit.ConversionMult, CMod.TemperatureUnit.ConversionConst)
                    End If
                    '----------- Convection Multiplier info ------------------
                    If Heat.cnv.CnvMult.DataSW = 1 Then
                        ' The multiplier is unitless, so its data is written with factor 1.0 and
                        ' offset 0.0.
                        PrintLine(FN, Heat.cnv.CnvMult.Functs.Count + Heat.cnv.CnvMult.Tables.Count)
                        Input_BC_FunsTabs(Heat.cnv.CnvMult.Functs, Heat.cnv.CnvMult.Tables, 1.0, 0.0)
                    End If

                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the temperature/voltage section as tab-separated rows, one per plane, after
        ''' merging in the 2D planes.
        ''' </summary>
        Private Sub Input_Temps_Volts_4_4()
            Dim FN As Integer = 2
            Dim No_TV As Integer
            Dim TV As clsInput.inpTempVolt

            PrintLine(FN, "==========================================================")
            PrintLine(FN, "<< Temperature/Voltage >>")

            PrintLine(FN)
            PrintLine(FN, "[No of Planes]")

            For Each p As clsInput.inpTempVolt In inpInfo.lstTempVolts2D
                inpInfo.lstTempVolts.Add(p)
            Next
            ' The count is taken after the merge, so it includes the 2D planes.
            No_TV = inpInfo.lstTempVolts.Count

            PrintLine(FN, No_TV)
            If No_TV > 0 Then
                'Print out temperature quantities
                PrintLine(FN, "    Temp" & ControlChars.Tab & "Type" & ControlChars.Tab & "NFT" & ControlChars.Tab & "SWE" & ControlChars.Tab & "CurVolt" & ControlChars.Tab & _
                    "    XMin" & ControlChars.Tab & "    XMax" & ControlChars.Tab & "    YMin" & ControlChars.Tab & "    YMax" & ControlChars.Tab & _
                    "    ZMin" & ControlChars.Tab & "    ZMax" & ControlChars.Tab & "Dir" & ControlChars.Tab & "Fixed" & ControlChars.Tab & "EltGrpID")
                PrintLine(FN, "-----------------------------------------------------------------------------------------------------------------------------------------------------------")

                For Each TV In inpInfo.lstTempVolts
                    With TV
                        ' Each row ends with .Name after EltGrpID; the header has no column for
                        ' it.
                        PrintLine(FN, .TempVolt_SI & ControlChars.Tab & .Type & ControlChars.Tab & .NFT & ControlChars.Tab & .SWElect & ControlChars.Tab & _
                                   .CurrVolt & ControlChars.Tab & .XMin & ControlChars.Tab & .XMax & ControlChars.Tab & .YMin & ControlChars.Tab & _
                                   .YMax & ControlChars.Tab & .ZMin & ControlChars.Tab & .ZMax & ControlChars.Tab & .Dir & ControlChars.Tab & .Fixed & ControlChars.Tab & _
                                    .eltGrpID & ControlChars.Tab & .Name)

                        ' Only Type 2 entries carry function or table data. Each uses its own
                        ' cnvMult and cnvConst, and no count line is written before it, unlike the
                        ' convection and radiation sections.
                        If .Type = 2 Then Input_BC_FunsTabs(.Functs, .Tables, .cnvMult, .cnvConst)
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the heat flux/current section the same way as the temperature/voltage section:
        ''' merge the 2D planes, print the count and a tab-separated header, then one row per plane.
        ''' </summary>
        Private Sub Input_HeatFluxes_Currents_4_4()
            Dim FN As Integer = 2
            Dim No_Heats As Integer
            Dim Heat As clsInput.inpHeatFlux_Current

            PrintLine(FN, "==========================================================")
            PrintLine(FN, "<< Heat Flux/Current   >>")

            PrintLine(FN)
            PrintLine(FN, "[No of Planes]")

            ' Appends the 2D heat flux/current planes to the main list before counting.
            For Each p As clsInput.inpHeatFlux_Current In inpInfo.lstHeatFlux_Currents2D
                inpInfo.lstHeatFlux_Currents.Add(p)
            Next
            No_Heats = inpInfo.lstHeatFlux_Currents.Count

            PrintLine(FN, No_Heats)
            If No_Heats > 0 Then
                'Print out heat quantities
                PrintLine(FN, "     Heat" & ControlChars.Tab & "Type" & ControlChars.Tab & "NFT" & ControlChars.Tab & "SWE" & ControlChars.Tab & _
                    "     XMin" & ControlChars.Tab & "     XMax" & ControlChars.Tab & "     YMin" & ControlChars.Tab & "     YMax" & ControlChars.Tab & _
                    "     ZMin" & ControlChars.Tab & "     ZMax" & ControlChars.Tab & "Dir" & ControlChars.Tab & "EltGrpID")
                PrintLine(FN, "----------------------------------------------------------------------------------------------------------------------------------")

                For Each Heat In inpInfo.lstHeatFlux_Currents
                    With Heat
                        ' As with temperatures, .Name goes after EltGrpID without a header column,
                        ' and the columns are separated by tabs rather than fixed widths.
                        PrintLine(FN, .Heat_SI & ControlChars.Tab & .Type & ControlChars.Tab & .NFT & ControlChars.Tab & .SwElect & ControlChars.Tab & _
                                    .XMin & ControlChars.Tab & .XMax & ControlChars.Tab & .YMin & ControlChars.Tab & _
                                    .YMax & ControlChars.Tab & .ZMin & ControlChars.Tab & .ZMax & ControlChars.Tab & .Dir & ControlChars.Tab & .eltGrpID & ControlChars.Tab & .Name)

                        ' Type 2 entries are followed by their function and table data, converted
                        ' with the entry's own multiplier and constant.
                        If .Type = 2 Then Input_BC_FunsTabs(.Functs, .Tables, .cnvMult, .cnvConst)
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the radiation ambient section. Each plane gets one fixed-width row, then optional
        ''' ambient temperature data and optional view factor data.
        ''' </summary>
        Private Sub Input_Radiation_Ambient()
            Dim FN As Integer = 2
            Dim No_Radiations As Integer
            Dim r As clsInput.inpRadiation
            Dim Tamb As Single
            Dim TambStr As String

            PrintLine(FN, "==========================================================")
            PrintLine(FN, "<< Rad Ambient   >>")

            PrintLine(FN)
            PrintLine(FN, "[No of Planes]")

            ' Merges the 2D radiation planes into the main list, so the count and rows include
            ' them.
            For Each p As clsInput.inpRadiation In inpInfo.lstRadiations2D
                inpInfo.lstRadiations.Add(p)
            Next
            No_Radiations = inpInfo.lstRadiations.Count

            PrintLine(FN, No_Radiations)
            If No_Radiations > 0 Then
                'Print out radiation quantities
                PrintLine(FN, "     Temp     ", _
                                 SPC(2), "     Emis     ", _
                                 SPC(2), "    VF   ", _
                                 SPC(2), "     XMin     ", _
                                 SPC(2), "     XMax     ", _
                                 SPC(2), "     YMin     ", _
                                 SPC(2), "     YMax     ", _
                                 SPC(2), "     ZMin     ", _
                                 SPC(2), "     ZMax     ", _
                                 SPC(2), "Dir ", _
                                 SPC(2), "TambVar", _
                                 SPC(2), "VFVar", _
                                 SPC(2), "EltGrp ID")
                PrintLine(FN, "--------------", _
                                 SPC(2), "--------------", _
                                 SPC(2), "---------", _
                                 SPC(2), "--------------", _
                                 SPC(2), "--------------", _
                                 SPC(2), "--------------", _
                                 SPC(2), "--------------", _
                                 SPC(2), "--------------", _
                                 SPC(2), "--------------", _
                                 SPC(2), "----", _
                                 SPC(2), "-------", _
                                 SPC(2), "-----", _
                                 SPC(2), "-----")
                For Each r In inpInfo.lstRadiations
                    ' The ambient temperature comes from tambSI and is formatted in the same
                    ' exponent form as the other numbers.
                    Tamb = r.tambSI : TambStr = Format(Tamb, "#.00000000e+00")
                    ' The view factor uses "#.00000000" without an exponent; 0.5 prints as
                    ' .50000000. The two switch values that follow use SPC(5) and SPC(6) spacing.
                    PrintLine(FN, TambStr, _
                        SPC(2), Format(r.rad.Emissivity, "#.00000000e+00"), _
                        SPC(2), Format(r.rad.ViewFactor, "#.00000000"), _
                        SPC(2), Format(r.x1, "#.00000000e+00"), _
                        SPC(2), Format(r.x2, "#.00000000e+00"), _
                        SPC(2), Format(r.y1, "#.00000000e+00"), _
                        SPC(2), Format(r.y2, "#.00000000e+00"), _
                        SPC(2), Format(r.z1, "#.00000000e+00"), _
                        SPC(2), Format(r.z2, "#.00000000e+00"), _
                        SPC(2), r.dir, _
                        SPC(5), r.rad.DataSW, _
                        SPC(6), r.rad.DataVFSW, _
                        SPC(2), r.eltGrpID)
                    ' DataSW = 1 means the ambient temperature varies. Its count is written,
                    ' followed by its functions and tables with the model's temperature unit
                    ' factors.
                    If r.rad.DataSW = 1 Then
                        PrintLine(FN, r.rad.Functs.Count + r.rad.Tables.Count)
                        Input_BC_FunsTabs(r.rad.Functs, r.rad.Tables, CMod.TemperatureUnit.ConversionMult, CMod.TemperatureUnit.ConversionConst)
                    End If
                    ' DataVFSW = 1 means the view factor varies. Its count is written, followed by
                    ' VFuncts and VTables with factor 1 and offset 0, since a view factor has no
                    ' unit.
                    If r.rad.DataVFSW = 1 Then
                        PrintLine(FN, r.rad.VFuncts.Count + r.rad.VTables.Count)
                        Input_BC_FunsTabs(r.rad.VFuncts, r.rad.VTables, 1, 0)
                    End If
                Next

            End If
        End Sub

#End Region
    End Class
#End Region

End Module
