Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Public Module GlbXML


    ''' <summary>
    ''' Creates a UnitE for every unit in the saved model. A unit that cannot be read is warned
    ''' about and skipped, and the rest still load.
    ''' </summary>
    Public Sub LoadUnitsFromDB(ByVal dbMod As DBModel)
        ' The outer Try only sees failures outside the per-unit Try inside the loop, such as while
        ' walking dbMod.units itself, because the inner Catch takes every exception raised for a
        ' single unit.
        Try
            ' Units are passed on in the order the file lists them, and nothing here checks for
            ' repeated names, so a name that appears twice is passed to create_unit twice.
            For Each dbUnt As DBModel.DBUnit In dbMod.units
                ' A new UnitE is made for each element even when reading later fails; it is only
                ' handed on through create_unit, so a skipped unit leaves this object unused.
                Dim newUnit As New UnitE
                Dim name As String = ""
                Dim typeName As String = ""
                ' multiply keeps "1" only until conversionMult is read; if that read fails
                ' create_unit is skipped, so this default never reaches it, whereas constant's "0"
                ' does when the optional reads fail.
                Dim multiply As String = "1"
                Dim constant As String = "0"
                Dim comment As String = ""
                ' Held as the string "False" so that every argument passed to create_unit is a
                ' string, and a successful read of usedInModel replaces it.
                Dim blnUsedInModel As String = False.ToString
                ' Anything thrown from here to the end of create_unit, including inside
                ' create_unit itself, lands in the Catch below, so one bad unit costs only that
                ' unit.
                Try
                    ' If name, typeName or conversionMult cannot be read, create_unit is skipped
                    ' and the unit is only reported. The Finally block then supplies the default
                    ' for that unit.
                    name = dbUnt.name
                    typeName = dbUnt.typeName
                    ' conversionMult is the last required read; if it fails, name and typeName are
                    ' already set, create_unit is skipped and the warning still shows the unit's
                    ' name.
                    multiply = dbUnt.conversionMult
                    ' The file may lack these fields. usedInModel is read first, so if it fails,
                    ' constant and comment also keep their defaults. If constant fails, the
                    ' usedInModel value already read is kept.
                    Try
                        blnUsedInModel = dbUnt.usedInModel
                        ' If conversionConst fails, the comment read below is skipped too, so
                        ' comment keeps its empty default even when the file has one.
                        constant = dbUnt.conversionConst
                        comment = dbUnt.comment
                    Catch exc As Exception
                        ' Just use the defaults for constant and comment
                    End Try
                    ' Reached only when name, typeName and the multiplier were all read; constant,
                    ' comment and the used flag are the file's values or the defaults above,
                    ' depending on how far the inner Try got.
                    newUnit.create_unit(name, typeName, multiply, constant, comment, blnUsedInModel)

                Catch exc As Exception
                    ' name holds whatever was read before the failure, so if name itself failed
                    ' the message reads "Unit  not loaded" with an empty name; the loop then moves
                    ' on to the next unit.
                    User.PrintWarn("Unit " + name + " not loaded")

                End Try
            Next
        Catch exc As Exception
            ' This is reached when the unit list itself cannot be walked. Units created before the
            ' failure remain, and the Finally block still runs.
            User.PrintWarn("Error encountered loading units from the database. Defaults used.")

        Finally
            ' Make sure all units got created, even if they arent in DB
            User.CreateDefaultUnitsIfNeeded()

            ' Changing length units updates all other models units and coordinate spacing'
            ' But units should be setup before any shapes are loaded
            EMod.UnitChange = EMod.LengthUnit.ConversionMult
        End Try
    End Sub

    ''' <summary>
    ''' Computes conversion factors between the imported file's units and the current model's units,
    ''' only for units the file marks as used. It creates no units and leaves the model's own units
    ''' unchanged. Type names are matched ignoring case, and unknown types are ignored.
    ''' </summary>
    Public Sub LoadUnitsFromDBImport(ByVal dbMod As DBModel)
        ' Unlike LoadUnitsFromDB this loop has no Try, so any exception goes to the caller and the
        ' remaining units are not processed, while factors and flags set by earlier units stay
        ' set.
        For Each dbUnt As DBModel.DBUnit In dbMod.units

            ' Units the imported model does not use leave their factors and flags untouched.
            If dbUnt.usedInModel = True Then
                ' ToLower lets "Length" and "LENGTH" both reach the "length" case, and a name
                ' matching no Case falls through with nothing set. If a type appears twice among
                ' used units, the later one overwrites the factor, while a flag raised by the
                ' earlier one stays True.
                Select Case dbUnt.typeName.ToLower
                    Case "convection"
                        ' Convection, like the families after voltage, stores its factors without
                        ' raising any flag. No branch resets a factor when the values match, so an
                        ' equal multiplier leaves convCnvMult holding whatever it had before this
                        ' call.
                        If dbUnt.conversionMult <> EMod.ConvectionUnit.ConversionMult Then
                            ' Example: an imported multiplier of 2.0 over a current 0.5 gives
                            ' convCnvMult 4.0.
                            convCnvMult = dbUnt.conversionMult / EMod.ConvectionUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.ConvectionUnit.ConversionConst Then
                            ' This is an offset, not a ratio. An imported constant of 273.15
                            ' against a current 0 gives 273.15.
                            convCnvConst = dbUnt.conversionConst - EMod.ConvectionUnit.ConversionConst
                        End If
                    Case "current"
                        ' Example: an imported multiplier of 0.001 over a current 1 gives
                        ' currCnvMult 0.001 and sets both blnVarUnitChange and blnCurrCnv.
                        If dbUnt.conversionMult <> EMod.CurrentUnit.ConversionMult Then
                            ' A difference in either the multiplier or the constant is enough to
                            ' raise both flags.
                            currCnvMult = dbUnt.conversionMult / EMod.CurrentUnit.ConversionMult
                            blnVarUnitChange = True
                            blnCurrCnv = True
                        End If
                        ' Checked independently of the multiplier, so a unit differing only in its
                        ' constant still raises blnVarUnitChange and blnCurrCnv while currCnvMult
                        ' keeps its previous value.
                        If dbUnt.conversionConst <> EMod.CurrentUnit.ConversionConst Then
                            currCnvConst = dbUnt.conversionConst - EMod.CurrentUnit.ConversionConst
                            blnVarUnitChange = True
                            blnCurrCnv = True
                        End If
                    Case "power"
                        ' Example: an imported multiplier of 1000 over a current 1 gives
                        ' powCnvMult 1000.
                        If dbUnt.conversionMult <> EMod.PowerUnit.ConversionMult Then
                            powCnvMult = dbUnt.conversionMult / EMod.PowerUnit.ConversionMult
                            blnVarUnitChange = True
                            blnPowCnv = True
                        End If
                        If dbUnt.conversionConst <> EMod.PowerUnit.ConversionConst Then
                            powCnvConst = dbUnt.conversionConst - EMod.PowerUnit.ConversionConst
                            blnVarUnitChange = True
                            blnPowCnv = True
                        End If
                    Case "heat_flux"
                        ' Same pattern as current and power: the ratio of multipliers, the
                        ' difference of constants, and both flags raised by either difference.
                        If dbUnt.conversionMult <> EMod.HeatFluxUnit.ConversionMult Then
                            hfluxCnvMult = dbUnt.conversionMult / EMod.HeatFluxUnit.ConversionMult
                            blnVarUnitChange = True
                            blnHfluxCnv = True
                        End If
                        If dbUnt.conversionConst <> EMod.HeatFluxUnit.ConversionConst Then
                            hfluxCnvConst = dbUnt.conversionConst - EMod.HeatFluxUnit.ConversionConst
                            blnVarUnitChange = True
                            blnHfluxCnv = True
                        End If
                    Case "length"
                        ' A length change raises only blnLngthCnv, not blnVarUnitChange.
                        If dbUnt.conversionMult <> EMod.LengthUnit.ConversionMult Then
                            ' Example: an imported 0.0254 over a current 0.001 gives lngCnvMult
                            ' 25.4, with blnLngthCnv set and blnVarUnitChange left as it was.
                            lngCnvMult = dbUnt.conversionMult / EMod.LengthUnit.ConversionMult
                            blnLngthCnv = True
                        End If
                        If dbUnt.conversionConst <> EMod.LengthUnit.ConversionConst Then
                            lngCnvConst = dbUnt.conversionConst - EMod.LengthUnit.ConversionConst
                            blnLngthCnv = True
                        End If
                    Case "resistance"
                        ' Either a multiplier or a constant difference alone is enough to raise
                        ' blnResCnv together with blnVarUnitChange.
                        If dbUnt.conversionMult <> EMod.ResistanceUnit.ConversionMult Then
                            resCnvMult = dbUnt.conversionMult / EMod.ResistanceUnit.ConversionMult
                            blnVarUnitChange = True
                            blnResCnv = True
                        End If
                        If dbUnt.conversionConst <> EMod.ResistanceUnit.ConversionConst Then
                            resCnvConst = dbUnt.conversionConst - EMod.ResistanceUnit.ConversionConst
                            blnVarUnitChange = True
                            blnResCnv = True
                        End If
                    Case "temperature"
                        ' Here both parts can differ at once: an imported multiplier 1.8 and
                        ' constant 32 against a current 1 and 0 give tmpCnvMult 1.8 and
                        ' tmpCnvConst 32, and blnTempCnv is set by either.
                        If dbUnt.conversionMult <> EMod.TemperatureUnit.ConversionMult Then
                            tmpCnvMult = dbUnt.conversionMult / EMod.TemperatureUnit.ConversionMult
                            blnVarUnitChange = True
                            blnTempCnv = True
                        End If
                        If dbUnt.conversionConst <> EMod.TemperatureUnit.ConversionConst Then
                            tmpCnvConst = dbUnt.conversionConst - EMod.TemperatureUnit.ConversionConst
                            blnVarUnitChange = True
                            blnTempCnv = True
                        End If
                    Case "velocity"
                        ' Velocity, and voltage below, follow the same rule, each raising its own
                        ' flag together with blnVarUnitChange.
                        If dbUnt.conversionMult <> EMod.VelocityUnit.ConversionMult Then
                            velCnvMult = dbUnt.conversionMult / EMod.VelocityUnit.ConversionMult
                            blnVarUnitChange = True
                            blnVelCnv = True
                        End If
                        If dbUnt.conversionConst <> EMod.VelocityUnit.ConversionConst Then
                            velCnvConst = dbUnt.conversionConst - EMod.VelocityUnit.ConversionConst
                            blnVarUnitChange = True
                            blnVelCnv = True
                        End If
                    Case "voltage"
                        If dbUnt.conversionMult <> EMod.VoltageUnit.ConversionMult Then
                            voltCnvMult = dbUnt.conversionMult / EMod.VoltageUnit.ConversionMult
                            blnVarUnitChange = True
                            blnVoltCnv = True
                        End If
                        If dbUnt.conversionConst <> EMod.VoltageUnit.ConversionConst Then
                            voltCnvConst = dbUnt.conversionConst - EMod.VoltageUnit.ConversionConst
                            blnVarUnitChange = True
                            blnVoltCnv = True
                        End If
                    ' From here on only the factors are stored, and no flag records that these
                    ' families changed.
                    Case "conductivity"
                        ' Example: an imported multiplier of 2 over a current 4 gives
                        ' condtyCnvMult 0.5.
                        If dbUnt.conversionMult <> EMod.ConductivityUnit.ConversionMult Then
                            condtyCnvMult = dbUnt.conversionMult / EMod.ConductivityUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.ConductivityUnit.ConversionConst Then
                            condtyCnvConst = dbUnt.conversionConst - EMod.ConductivityUnit.ConversionConst
                        End If
                    Case "electrical_resistivity"
                        ' Electrical resistivity has its own factor pair, separate from resistance
                        ' above and electrical resistance below, although all three are compared
                        ' the same way.
                        If dbUnt.conversionMult <> EMod.ElectricalResistivityUnit.ConversionMult Then
                            erstyCnvMult = dbUnt.conversionMult / EMod.ElectricalResistivityUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.ElectricalResistivityUnit.ConversionConst Then
                            erstyCnvConst = dbUnt.conversionConst - EMod.ElectricalResistivityUnit.ConversionConst
                        End If
                    Case "density"
                        ' The multiplier ratio goes into rhoCnvMult and the offset into
                        ' rhoCnvConst; as with the other families, an unchanged value leaves the
                        ' variable as it was.
                        If dbUnt.conversionMult <> EMod.DensityUnit.ConversionMult Then
                            rhoCnvMult = dbUnt.conversionMult / EMod.DensityUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.DensityUnit.ConversionConst Then
                            rhoCnvConst = dbUnt.conversionConst - EMod.DensityUnit.ConversionConst
                        End If
                    Case "specific_heat"
                        ' Example: an imported multiplier of 4186 over a current 1 gives cpCnvMult
                        ' 4186.
                        If dbUnt.conversionMult <> EMod.SpecificHeatUnit.ConversionMult Then
                            cpCnvMult = dbUnt.conversionMult / EMod.SpecificHeatUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.SpecificHeatUnit.ConversionConst Then
                            cpCnvConst = dbUnt.conversionConst - EMod.SpecificHeatUnit.ConversionConst
                        End If
                    Case "electrical_resistance"
                        If dbUnt.conversionMult <> EMod.ElectricalResistanceUnit.ConversionMult Then
                            ersceCnvMult = dbUnt.conversionMult / EMod.ElectricalResistanceUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.ElectricalResistanceUnit.ConversionConst Then
                            ersceCnvConst = dbUnt.conversionConst - EMod.ElectricalResistanceUnit.ConversionConst
                        End If
                    Case "viscosity"
                        If dbUnt.conversionMult <> EMod.ViscosityUnit.ConversionMult Then
                            viscCnvMult = dbUnt.conversionMult / EMod.ViscosityUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.ViscosityUnit.ConversionConst Then
                            viscCnvConst = dbUnt.conversionConst - EMod.ViscosityUnit.ConversionConst
                        End If
                    Case "thermal_expansion_coef"
                        If dbUnt.conversionMult <> EMod.ThermalExpansionCoefUnit.ConversionMult Then
                            tecCnvMult = dbUnt.conversionMult / EMod.ThermalExpansionCoefUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.ThermalExpansionCoefUnit.ConversionConst Then
                            tecCnvConst = dbUnt.conversionConst - EMod.ThermalExpansionCoefUnit.ConversionConst
                        End If
                    Case "mass_flow_rate"
                        ' Example: an imported multiplier of 60 over a current 1 gives mfrCnvMult
                        ' 60.
                        If dbUnt.conversionMult <> EMod.MassFlowRateUnit.ConversionMult Then
                            mfrCnvMult = dbUnt.conversionMult / EMod.MassFlowRateUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.MassFlowRateUnit.ConversionConst Then
                            mfrCnvConst = dbUnt.conversionConst - EMod.MassFlowRateUnit.ConversionConst
                        End If
                    Case "area_therm_resist"
                        If dbUnt.conversionMult <> EMod.AreaThermResistUnit.ConversionMult Then
                            atrCnvMult = dbUnt.conversionMult / EMod.AreaThermResistUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.AreaThermResistUnit.ConversionConst Then
                            atrCnvConst = dbUnt.conversionConst - EMod.AreaThermResistUnit.ConversionConst
                        End If
                    Case "conductance"
                        ' Conductance is compared against ConductanceUnit, not ConductivityUnit,
                        ' and writes to its own pair of variables.
                        If dbUnt.conversionMult <> EMod.ConductanceUnit.ConversionMult Then
                            condanceCnvMult = dbUnt.conversionMult / EMod.ConductanceUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.ConductanceUnit.ConversionConst Then
                            condanceCnvConst = dbUnt.conversionConst - EMod.ConductanceUnit.ConversionConst
                        End If
                    Case "mass"
                        ' Example: an imported multiplier of 1 over a current 1000 gives
                        ' massCnvMult 0.001.
                        If dbUnt.conversionMult <> EMod.MassUnit.ConversionMult Then
                            massCnvMult = dbUnt.conversionMult / EMod.MassUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.MassUnit.ConversionConst Then
                            massCnvConst = dbUnt.conversionConst - EMod.MassUnit.ConversionConst
                        End If
                    Case "volumetric_flow_rate"
                        If dbUnt.conversionMult <> EMod.VolumetricFlowRateUnit.ConversionMult Then
                            vfrCnvMult = dbUnt.conversionMult / EMod.VolumetricFlowRateUnit.ConversionMult
                        End If
                        If dbUnt.conversionConst <> EMod.VolumetricFlowRateUnit.ConversionConst Then
                            ' This is the last case; unit types outside the list above, used or
                            ' not, are left untouched by the import.
                            vfrCnvConst = dbUnt.conversionConst - EMod.VolumetricFlowRateUnit.ConversionConst
                        End If
                End Select
            End If

        Next
    End Sub

End Module
