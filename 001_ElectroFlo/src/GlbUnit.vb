Option Strict Off
Option Explicit On 
''' <summary>
''' Keeps the program's named measurement units, each with a multiplier, a constant and a comment,
''' and lets commands add units, edit them and choose the default unit for each quantity. Unit
''' instances live in per-quantity lists and default fields on CMod. create_unit places an instance
''' into one list, modify_unit finds one by name and type and edits it in place, and
''' set_default_units and set_length_unit_default repoint the default fields. The default length
''' unit is tied to CMod.UnitChange, which is refreshed on each path here that sets that default or
''' edits its multiplier. Commands that make changes are echoed through User.PrintCmd, followed by a
''' User.PrintComment status line.
''' </summary>
Module GlbUnit
	
	''' <summary>
	''' Member names, lowercased, match the type strings accepted by create_unit and modify_unit.
	''' Values follow declaration order from 0, so inserting or reordering members changes them.
	''' </summary>
	Enum EnumUnit
		''' <summary>
		''' Convection is 0 and Mass is 20. Power is 8 here, although create_unit tests it third, so
		''' the order of the enum and the order of the Select Case branches do not depend on each
		''' other. Adding a member also needs a CMod list and default field, a branch in create_unit
		''' and modify_unit, and a parameter in set_default_units.
		''' </summary>
		Convection
		Current
		Heat_Flux
		Length
		Resistance
		Temperature
		Velocity
		Voltage
		Power
		Density
		Conductivity
		Electrical_Resistivity
		Specific_Heat
		Electrical_Resistance
		Viscosity
		Thermal_Expansion_Coef
		Area_Therm_Resist
		Mass_Flow_Rate
		Area_Elec_Resist
		Conductance
		Mass
	End Enum
	
	''' <summary>
	''' Binary serialization stores the public fields by name, so renaming or retyping them breaks
	''' reading previously saved data. An instance starts empty; create_unit registers it and fills
	''' it.
	''' </summary>
	<Serializable()> Public Class Unit
		''' <summary>
		''' Compared against requested names in set_default_units and set_length_unit_default, and
		''' returned by ToString. It stays Nothing until create_unit reaches its field assignments.
		''' </summary>
		Public Name As String
		''' <summary>
		''' Holds typeName_ exactly as passed, so "Length" keeps its capital even though the branch
		''' matched it lowercased. modify_unit never reads or changes this field and relies on its
		''' own typeName argument instead.
		''' </summary>
		Public Type As String
		''' <summary>
		''' For the default length unit, this value is also copied into CMod.UnitChange by
		''' create_unit, modify_unit, set_default_units and set_length_unit_default.
		''' </summary>
		Public ConversionMult As Double
		''' <summary>
		''' Parsed and stored by create_unit and modify_unit, but not read anywhere in this module.
		''' </summary>
		Public ConversionConst As Double
		''' <summary>
		''' Free text kept with the unit. Neither method that sets it writes it to the log.
		''' </summary>
		Public Comment As String
		
        ''' <summary>
        ''' Registers this instance under typeName_ and then fills its fields from the string
        ''' arguments. Throws if the name is already in that type's list.
        ''' </summary>
        Public Sub create_unit(ByVal name_ As String, ByVal typeName_ As String, ByVal conversionMult_ As String, ByVal conversionConst_ As String, ByVal comment_ As String, Optional ByVal used_ As String = "False")
            ' used_ is a string. VB conversion accepts "True" or "False" in any case, or a number
            ' where non-zero means True. Any other text throws InvalidCastException here, before
            ' any list is touched.
            Dim isUsed As Boolean = CType(used_, Boolean)
            ' Both conversion strings go through VB string-to-Double conversion here, so a
            ' non-numeric string throws InvalidCastException before any list is touched.
            Dim convMult As Double = CType(conversionMult_, Double)
            Dim convConst As Double = CType(conversionConst_, Double)
            ' The type string matches case-insensitively. Each branch rejects a name already in
            ' that type's list, appends this unit, and makes it that type's default when isUsed is
            ' true. The same name may exist under different types because each type has its own
            ' list.
            Select Case typeName_.ToLower
                ' Each Case label is an EnumUnit member name in lowercase, so "Heat_Flux" and
                ' "HEAT_FLUX" both land in the heat_flux branch.
                Case "convection"
                    If User.ObjectExistsInList(name_, CMod.ConvectionUnits) = True Then
                        ' The message embeds the name as passed, e.g. "Unit mm already exists". No
                        ' list has been touched yet, so this throw leaves all shared state as it
                        ' was.
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    ' The list holds this instance itself, so the field assignments at the end of
                    ' the method are seen through the list and through the default reference.
                    CMod.ConvectionUnits.Add(Me)
                    ' A unit created as the default replaces the previous default reference. The
                    ' earlier default stays in the list and only loses that role.
                    If isUsed = True Then
                        CMod.ConvectionUnit = Me
                    End If
                Case "current"
                    If User.ObjectExistsInList(name_, CMod.CurrentUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.CurrentUnits.Add(Me)
                    If isUsed = True Then
                        CMod.CurrentUnit = Me
                    End If
                Case "power"
                    If User.ObjectExistsInList(name_, CMod.PowerUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.PowerUnits.Add(Me)
                    If isUsed = True Then
                        CMod.PowerUnit = Me
                    End If
                Case "heat_flux"
                    If User.ObjectExistsInList(name_, CMod.HeatFluxUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.HeatFluxUnits.Add(Me)
                    If isUsed = True Then
                        CMod.HeatFluxUnit = Me
                    End If
                Case "length"
                    If User.ObjectExistsInList(name_, CMod.LengthUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.LengthUnits.Add(Me)
                    If isUsed = True Then
                        CMod.LengthUnit = Me
                        ' Only the length branch takes this extra step, feeding the new default's
                        ' multiplier straight into CMod.UnitChange. Creating a non-default length
                        ' unit leaves UnitChange as it was.
                        CMod.UnitChange = convMult
                    End If
                Case "resistance"
                    If User.ObjectExistsInList(name_, CMod.ResistanceUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.ResistanceUnits.Add(Me)
                    If isUsed = True Then
                        CMod.ResistanceUnit = Me
                    End If
                Case "temperature"
                    If User.ObjectExistsInList(name_, CMod.TemperatureUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.TemperatureUnits.Add(Me)
                    If isUsed = True Then
                        CMod.TemperatureUnit = Me
                    End If
                Case "velocity"
                    If User.ObjectExistsInList(name_, CMod.VelocityUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.VelocityUnits.Add(Me)
                    If isUsed = True Then
                        CMod.VelocityUnit = Me
                    End If
                Case "voltage"
                    If User.ObjectExistsInList(name_, CMod.VoltageUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.VoltageUnits.Add(Me)
                    If isUsed = True Then
                        CMod.VoltageUnit = Me
                    End If
                Case "conductivity"
                    If User.ObjectExistsInList(name_, CMod.ConductivityUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.ConductivityUnits.Add(Me)
                    If isUsed = True Then
                        CMod.ConductivityUnit = Me
                    End If
                Case "electrical_resistivity"
                    ' Before the duplicate check, an "ohm-cm" name (in any case) with multiplier
                    ' "1" is stored as "ohm-m". The multiplier is compared only when the name
                    ' matches. The log line then shows the new name, e.g. "unit.create_unit(ohm-m,
                    ' electrical_resistivity, 1)".
                    If name_.ToLower = "ohm-cm" AndAlso CType(conversionMult_, Double) = 1 Then
                        ' The comparison is numeric, so "1.0" or "1e0" also trigger the rename,
                        ' while "0.01" does not. The duplicate check below then looks for "ohm-m",
                        ' so an existing "ohm-m" makes this call throw.
                        name_ = "ohm-m"
                    End If
                    If User.ObjectExistsInList(name_, CMod.ElectricalResistivityUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.ElectricalResistivityUnits.Add(Me)
                    If isUsed = True Then
                        CMod.ElectricalResistivityUnit = Me
                    End If
                Case "density"
                    If User.ObjectExistsInList(name_, CMod.DensityUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.DensityUnits.Add(Me)
                    If isUsed = True Then
                        CMod.DensityUnit = Me
                    End If
                Case "specific_heat"
                    If User.ObjectExistsInList(name_, CMod.SpecificHeatUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    ' Same rule for specific heat: "J/g-C" in any case with multiplier "1" is
                    ' stored and logged as "J/kg-C".
                    If name_.ToLower = "j/g-c" AndAlso CType(conversionMult_, Double) = 1 Then
                        ' In this branch the rename comes after the duplicate check, so the check
                        ' above looked for the name as passed, "J/g-C", not for "J/kg-C".
                        name_ = "J/kg-C"
                    End If
                    CMod.SpecificHeatUnits.Add(Me)
                    If isUsed = True Then
                        CMod.SpecificHeatUnit = Me
                    End If
                Case "electrical_resistance"
                    If User.ObjectExistsInList(name_, CMod.ElectricalResistanceUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.ElectricalResistanceUnits.Add(Me)
                    If isUsed = True Then
                        CMod.ElectricalResistanceUnit = Me
                    End If
                Case "viscosity"
                    If User.ObjectExistsInList(name_, CMod.ViscosityUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.ViscosityUnits.Add(Me)
                    If isUsed = True Then
                        CMod.ViscosityUnit = Me
                    End If
                Case "thermal_expansion_coef"
                    If User.ObjectExistsInList(name_, CMod.ThermalExpansionCoefUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.ThermalExpansionCoefUnits.Add(Me)
                    If isUsed = True Then
                        CMod.ThermalExpansionCoefUnit = Me
                    End If
                Case "mass_flow_rate"
                    If User.ObjectExistsInList(name_, CMod.MassFlowRateUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.MassFlowRateUnits.Add(Me)
                    If isUsed = True Then
                        CMod.MassFlowRateUnit = Me
                    End If
                Case "area_therm_resist"
                    If User.ObjectExistsInList(name_, CMod.AreaThermResistUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.AreaThermResistUnits.Add(Me)
                    If isUsed = True Then
                        CMod.AreaThermResistUnit = Me
                    End If
                Case "area_elec_resist"
                    If User.ObjectExistsInList(name_, CMod.AreaElecResistUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.AreaElecResistUnits.Add(Me)
                    If isUsed = True Then
                        CMod.AreaElecResistUnit = Me
                    End If
                Case "conductance"
                    If User.ObjectExistsInList(name_, CMod.ConductanceUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.ConductanceUnits.Add(Me)
                    If isUsed = True Then
                        CMod.ConductanceUnit = Me
                    End If
                Case "mass"
                    If User.ObjectExistsInList(name_, CMod.MassUnits) = True Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    CMod.MassUnits.Add(Me)
                    If isUsed = True Then
                        CMod.MassUnit = Me
                    End If
                Case Else
                    ' An unknown type string throws here after the three conversions have
                    ' succeeded but before anything is registered. The instance then stays out of
                    ' every list, with empty fields.
                    Throw New Exception("Invalid unit type " & typeName_)
            End Select
            ' Fields are assigned only after the type branch, so a duplicate name throws before
            ' this unit gets any values.
            Name = name_
            Type = typeName_
            ' Both conversion values were parsed at the start of the method.
            ConversionMult = convMult
            ConversionConst = convConst
            Comment = comment_
            ' The log records name, type and multiplier only; the constant and comment are not
            ' echoed.
            User.PrintCmd("unit.create_unit(" & name_ & ", " & typeName_ & ", " & conversionMult_ & ")", True)
            ' name_ here is the value after any ohm-cm or J/g-C rename, so the status line shows
            ' the name that was stored.
            User.PrintComment("Unit < " & name_ & " > created successfully", False)
        End Sub

		''' <summary>
		''' Finds an existing unit by its current name within the list for typeName and rejects a
		''' rename that would clash with another unit of that type. It then overwrites the name,
		''' multiplier, constant and comment on that same instance. The list and any default field
		''' hold this instance, so the edits show through both without reassigning anything. Unlike
		''' create_unit, the conversion strings are parsed only after the lookup and rename.
		''' </summary>
		Public Sub modify_unit(ByVal name As String, ByVal newName As String, ByVal typeName As String, ByVal conversionMult_ As String, ByVal conversionConst_ As String, ByVal comment_ As String)
			' Each recognised branch assigns this, and Case Else throws, so code after the Select
			' only runs with a branch's lookup result.
			Dim unitFound As GlbUnit.Unit
			Select Case typeName.ToLower
                Case "convection"
                    ' The unit is looked up by its current name in its type's list. The type
                    ' cannot be changed here, so the unit stays in the same list and keeps its
                    ' Type field.
                    unitFound = CType(User.getObjectFromList(name, CMod.ConvectionUnits), Unit)
                    ' A rename is checked for duplicates only when the new name is non-empty and
                    ' differs from the old one ignoring case. Changing only the letter case
                    ' therefore never collides with the unit itself.
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ConvectionUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "current"
                    unitFound = CType(User.getObjectFromList(name, CMod.CurrentUnits), Unit)
                    ' Example: renaming "A" to "a" skips the check, and renaming "A" to "mA"
                    ' throws if "mA" is already in CurrentUnits.
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.CurrentUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "power"
                    unitFound = CType(User.getObjectFromList(name, CMod.PowerUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.PowerUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "heat_flux"
                    unitFound = CType(User.getObjectFromList(name, CMod.HeatFluxUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.HeatFluxUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "length"
                    ' Editing a length unit does not change which unit is the default. The
                    ' UnitChange update after the Select applies only if this lookup returned the
                    ' current CMod.LengthUnit.
                    unitFound = CType(User.getObjectFromList(name, CMod.LengthUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.LengthUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "resistance"
                    unitFound = CType(User.getObjectFromList(name, CMod.ResistanceUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ResistanceUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "temperature"
                    unitFound = CType(User.getObjectFromList(name, CMod.TemperatureUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.TemperatureUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "velocity"
                    unitFound = CType(User.getObjectFromList(name, CMod.VelocityUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.VelocityUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "voltage"
                    unitFound = CType(User.getObjectFromList(name, CMod.VoltageUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.VoltageUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "conductivity"
                    unitFound = CType(User.getObjectFromList(name, CMod.ConductivityUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ConductivityUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "electrical_resistivity"
                    ' The ohm-cm to ohm-m rename in create_unit has no counterpart here, so a unit
                    ' stored as "ohm-m" must be addressed by that name. The same holds for
                    ' "J/kg-C" under specific_heat.
                    unitFound = CType(User.getObjectFromList(name, CMod.ElectricalResistivityUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ElectricalResistivityUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "density"
                    unitFound = CType(User.getObjectFromList(name, CMod.DensityUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.DensityUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "specific_heat"
                    unitFound = CType(User.getObjectFromList(name, CMod.SpecificHeatUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.SpecificHeatUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "electrical_resistance"
                    unitFound = CType(User.getObjectFromList(name, CMod.ElectricalResistanceUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ElectricalResistanceUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "viscosity"
                    unitFound = CType(User.getObjectFromList(name, CMod.ViscosityUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ViscosityUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "thermal_expansion_coef"
                    unitFound = CType(User.getObjectFromList(name, CMod.ThermalExpansionCoefUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ThermalExpansionCoefUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "mass_flow_rate"
                    unitFound = CType(User.getObjectFromList(name, CMod.MassFlowRateUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.MassFlowRateUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "area_therm_resist"
                    unitFound = CType(User.getObjectFromList(name, CMod.AreaThermResistUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.AreaThermResistUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "area_elec_resist"
                    unitFound = CType(User.getObjectFromList(name, CMod.AreaElecResistUnits), Unit)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.AreaElecResistUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "conductance"
                    unitFound = CType(User.getObjectFromList(name, CMod.ConductanceUnits), Unit)
                    ' AndAlso here and And in the other branches give the same result, because
                    ' both operands are plain string comparisons with no side effects.
                    If newName.ToLower <> name.ToLower AndAlso newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.ConductanceUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                Case "mass"
                    unitFound = CType(User.getObjectFromList(name, CMod.MassUnits), Unit)
                    If newName.ToLower <> name.ToLower AndAlso newName <> "" Then
                        If User.ObjectExistsInList(newName, CMod.MassUnits) = True Then
                            Throw New Exception("Unit named < " & newName & " > already exists")
                        End If
                    End If
                ' An unrecognised type throws before any field is changed.
                Case Else
                    Throw New Exception("Invalid unit type " & typeName)
            End Select
            ' Name is overwritten with any non-empty newName, so a case-only rename takes effect.
            If newName <> "" Then unitFound.Name = newName
            ' Unlike the name, the multiplier is always overwritten, so a caller must pass the
            ' current value to keep it. A non-numeric string throws InvalidCastException after the
            ' new name has already been written, and the constant and comment keep their old
            ' values.
            unitFound.ConversionMult = CType(conversionMult_, Double)
            ' Is compares references, so UnitChange follows only when the edited instance is the
            ' default length unit itself. For example, changing the default's multiplier from "1"
            ' to "2.5" sets UnitChange to 2.5, while editing any other length unit leaves it
            ' alone.
            If unitFound Is CMod.LengthUnit Then CMod.UnitChange = unitFound.ConversionMult
            ' A non-numeric constant string throws here, after the name and multiplier have
            ' already been updated.
            unitFound.ConversionConst = CType(conversionConst_, Double)
            ' The comment is replaced even when comment_ is empty, so the old comment survives
            ' only if it is passed again.
            unitFound.Comment = comment_
            ' The log shows old name, new name, type and multiplier, but not the constant or
            ' comment.
            User.PrintCmd("unit.modify_unit(" & name & ", " & newName & ", " & typeName & ", " & conversionMult_ & ")", True)
            User.PrintComment("Unit < " & newName & " > modified successfully", False)
        End Sub

		''' <summary>
		''' Each argument names the new default for one quantity, looked up in that quantity's own
		''' list. An empty string leaves the quantity unchanged. A quantity whose default already
		''' has the given name is also left alone and is left out of the message.
		''' </summary>
		Public Sub set_default_units(Optional ByVal convUnit_ As String = "", Optional ByVal currUnit_ As String = "", Optional ByVal heatfluxUnit_ As String = "", Optional ByVal lengthUnit_ As String = "", Optional ByVal resistUnit_ As String = "", Optional ByVal TempUnit_ As String = "", Optional ByVal VelocityUnit_ As String = "", Optional ByVal voltageUnit_ As String = "", Optional ByVal powerUnit_ As String = "", Optional ByVal DensityUnit_ As String = "", Optional ByVal ConductivityUnit_ As String = "", Optional ByVal ElecResistivityUnit_ As String = "", Optional ByVal SpecificHeatUnit_ As String = "", Optional ByVal ElectricalResistanceUnit_ As String = "", Optional ByVal ViscosityUnit_ As String = "", Optional ByVal ThermalExpansionCoefUnit_ As String = "", Optional ByVal MassFlowRateUnit_ As String = "", Optional ByVal AreaThermResist_ As String = "", Optional ByVal AreaElecResist_ As String = "", Optional ByVal ConductanceUnit_ As String = "", Optional ByVal MassUnit_ As String = "")
            ' Collects one entry for each quantity that actually switched. It stays empty when
            ' every argument is empty or already matches, giving the status line "Unit defaults
            ' modified successfully: ".
            Dim message As String = ""
            ' The empty check runs first, so the current default is read only when a name is
            ' given. In that case the quantity must already have a default.
            If convUnit_ <> "" AndAlso CMod.ConvectionUnit.Name <> convUnit_ Then
                ' Only the convection list is searched, so a unit of the same name under another
                ' type is not considered. The default switches at once, so if anything later in
                ' the method throws, this change stays and the command is not logged.
                CMod.ConvectionUnit = CType(User.getObjectFromList(convUnit_, CMod.ConvectionUnits), Unit)
                ' Entries accumulate in argument order as " Quantity = name,". Changing only
                ' length to "mm" and mass to "g" gives " Length = mm, Mass = g,".
                message = message & " Convection = " & convUnit_ & ","
            End If
			If currUnit_ <> "" AndAlso CMod.CurrentUnit.Name <> currUnit_ Then
				CMod.CurrentUnit = CType(User.getObjectFromList(currUnit_, CMod.CurrentUnits), Unit)
				message = message & " Current = " & currUnit_ & ","
			End If
            If heatfluxUnit_ <> "" AndAlso CMod.HeatFluxUnit.Name <> heatfluxUnit_ Then
                CMod.HeatFluxUnit = CType(User.getObjectFromList(heatfluxUnit_, CMod.HeatFluxUnits), Unit)
                message = message & " Heat Flux = " & heatfluxUnit_ & ","
            End If
			If lengthUnit_ <> "" AndAlso CMod.LengthUnit.Name <> lengthUnit_ Then
				CMod.LengthUnit = CType(User.getObjectFromList(lengthUnit_, CMod.LengthUnits), Unit)
                ' Changing the default length unit also copies its multiplier into
                ' CMod.UnitChange. set_length_unit_default does the same pair of steps, so the two
                ' must stay in step.
                CMod.UnitChange = CMod.LengthUnit.ConversionMult
				message = message & " Length = " & lengthUnit_ & ","
			End If
			If resistUnit_ <> "" AndAlso CMod.ResistanceUnit.Name <> resistUnit_ Then
				CMod.ResistanceUnit = CType(User.getObjectFromList(resistUnit_, CMod.ResistanceUnits), Unit)
				message = message & " Resistance = " & resistUnit_ & ","
			End If
			If TempUnit_ <> "" AndAlso CMod.TemperatureUnit.Name <> TempUnit_ Then
				CMod.TemperatureUnit = CType(User.getObjectFromList(TempUnit_, CMod.TemperatureUnits), Unit)
				message = message & " Temperature = " & TempUnit_ & ","
			End If
			If VelocityUnit_ <> "" AndAlso CMod.VelocityUnit.Name <> VelocityUnit_ Then
				CMod.VelocityUnit = CType(User.getObjectFromList(VelocityUnit_, CMod.VelocityUnits), Unit)
				message = message & " Velocity = " & VelocityUnit_ & ","
			End If
			If voltageUnit_ <> "" AndAlso CMod.VoltageUnit.Name <> voltageUnit_ Then
				CMod.VoltageUnit = CType(User.getObjectFromList(voltageUnit_, CMod.VoltageUnits), Unit)
				message = message & " Voltage = " & voltageUnit_ & ","
			End If
			If powerUnit_ <> "" AndAlso CMod.PowerUnit.Name <> powerUnit_ Then
				CMod.PowerUnit = CType(User.getObjectFromList(powerUnit_, CMod.PowerUnits), Unit)
				message = message & " Power = " & powerUnit_ & ","
			End If
            ' Density through Mass follow the same check, lookup and message pattern. Each
            ' quantity reads and writes only its own CMod list and default field.
            If DensityUnit_ <> "" AndAlso CMod.DensityUnit.Name <> DensityUnit_ Then
                CMod.DensityUnit = CType(User.getObjectFromList(DensityUnit_, CMod.DensityUnits), Unit)
                message = message & " Density = " & DensityUnit_ & ","
            End If
            If ConductivityUnit_ <> "" AndAlso CMod.ConductivityUnit.Name <> ConductivityUnit_ Then
                CMod.ConductivityUnit = CType(User.getObjectFromList(ConductivityUnit_, CMod.ConductivityUnits), Unit)
                message = message & " Conductivity = " & ConductivityUnit_ & ","
            End If
            If ElecResistivityUnit_ <> "" AndAlso CMod.ElectricalResistivityUnit.Name <> ElecResistivityUnit_ Then
                CMod.ElectricalResistivityUnit = CType(User.getObjectFromList(ElecResistivityUnit_, CMod.ElectricalResistivityUnits), Unit)
                message = message & " Electrical Resistivity = " & ElecResistivityUnit_ & ","
            End If
            If SpecificHeatUnit_ <> "" AndAlso CMod.SpecificHeatUnit.Name <> SpecificHeatUnit_ Then
                CMod.SpecificHeatUnit = CType(User.getObjectFromList(SpecificHeatUnit_, CMod.SpecificHeatUnits), Unit)
                message = message & " Specific Heat = " & SpecificHeatUnit_ & ","
            End If
            If ElectricalResistanceUnit_ <> "" AndAlso CMod.ElectricalResistanceUnit.Name <> ElectricalResistanceUnit_ Then
                CMod.ElectricalResistanceUnit = CType(User.getObjectFromList(ElectricalResistanceUnit_, CMod.ElectricalResistanceUnits), Unit)
                message = message & " Electrical Resistance = " & ElectricalResistanceUnit_ & ","
            End If
            If ViscosityUnit_ <> "" AndAlso CMod.ViscosityUnit.Name <> ViscosityUnit_ Then
                CMod.ViscosityUnit = CType(User.getObjectFromList(ViscosityUnit_, CMod.ViscosityUnits), Unit)
                message = message & " Viscosity = " & ViscosityUnit_ & ","
            End If
            If ThermalExpansionCoefUnit_ <> "" AndAlso CMod.ThermalExpansionCoefUnit.Name <> ThermalExpansionCoefUnit_ Then
                CMod.ThermalExpansionCoefUnit = CType(User.getObjectFromList(ThermalExpansionCoefUnit_, CMod.ThermalExpansionCoefUnits), Unit)
                message = message & " Thermal Expansion Coefficient = " & ThermalExpansionCoefUnit_ & ","
            End If
            If MassFlowRateUnit_ <> "" AndAlso CMod.MassFlowRateUnit.Name <> MassFlowRateUnit_ Then
                CMod.MassFlowRateUnit = CType(User.getObjectFromList(MassFlowRateUnit_, CMod.MassFlowRateUnits), Unit)
                message = message & " Mass Flow Rate = " & MassFlowRateUnit_ & ","
            End If
            If AreaThermResist_ <> "" AndAlso CMod.AreaThermResistUnit.Name <> AreaThermResist_ Then
                CMod.AreaThermResistUnit = CType(User.getObjectFromList(AreaThermResist_, CMod.AreaThermResistUnits), Unit)
                message = message & " Area Thermal Resistance = " & AreaThermResist_ & ","
            End If
            If AreaElecResist_ <> "" AndAlso CMod.AreaElecResistUnit.Name <> AreaElecResist_ Then
                CMod.AreaElecResistUnit = CType(User.getObjectFromList(AreaElecResist_, CMod.AreaElecResistUnits), Unit)
                message = message & " Area Electrical Resistance = " & AreaElecResist_ & ","
            End If
            If ConductanceUnit_ <> "" AndAlso CMod.ConductanceUnit.Name <> ConductanceUnit_ Then
                CMod.ConductanceUnit = CType(User.getObjectFromList(ConductanceUnit_, CMod.ConductanceUnits), Unit)
                message = message & " Conductance = " & ConductanceUnit_ & ","
            End If
            ' Mass is the last parameter and also comes last in the log line. A call that sets
            ' only the mass default must therefore pass twenty empty strings before it, or use a
            ' named argument such as MassUnit_:="g".
            If MassUnit_ <> "" AndAlso CMod.MassUnit.Name <> MassUnit_ Then
                CMod.MassUnit = CType(User.getObjectFromList(MassUnit_, CMod.MassUnits), Unit)
                message = message & " Mass = " & MassUnit_ & ","
            End If
			
            ' The command is logged with all 21 arguments in order, empty ones included, even when
            ' nothing changed.
            User.PrintCmd("unit.set_default_units(" & convUnit_ & ", " & currUnit_ & ", " & heatfluxUnit_ & ", " & lengthUnit_ & ", " & resistUnit_ & ", " & TempUnit_ & ", " & VelocityUnit_ & ", " & voltageUnit_ & ", " & powerUnit_ & ", " & DensityUnit_ & ", " & ConductivityUnit_ & ", " & ElecResistivityUnit_ & ", " & SpecificHeatUnit_ & ", " & ElectricalResistanceUnit_ & ", " & ViscosityUnit_ & ", " & ThermalExpansionCoefUnit_ & ", " & MassFlowRateUnit_ & ", " & AreaThermResist_ & ", " & AreaElecResist_ & ", " & ConductanceUnit_ & ", " & MassUnit_ & ")", True)
            ' message starts with a space and keeps its trailing comma, e.g. "Unit defaults
            ' modified successfully:  Length = mm," when only length changed to "mm".
            User.PrintComment("Unit defaults modified successfully: " & message, False)
		End Sub
		
		''' <summary>
		''' Does nothing and writes no log when the name is empty or already the default length
		''' unit's name. Otherwise it switches the default, updates UnitChange and logs.
		''' </summary>
		Public Sub set_length_unit_default(ByVal lengthUnitName_ As String)
			' AndAlso keeps CMod.LengthUnit from being read when the name is empty, so an empty
			' call works even before any default length unit exists. A non-empty name needs a
			' default already in place.
			If lengthUnitName_ <> "" AndAlso CMod.LengthUnit.Name <> lengthUnitName_ Then
				' Same lookup and UnitChange update as the length step in set_default_units, but
				' logged as its own command with one argument.
				CMod.LengthUnit = CType(User.getObjectFromList(lengthUnitName_, CMod.LengthUnits), Unit)
				' Keeps CMod.UnitChange equal to the multiplier of the current default length
				' unit.
				CMod.UnitChange = CMod.LengthUnit.ConversionMult
				' Unlike set_default_units, the command is logged only when the default has really
				' changed.
				User.PrintCmd("unit.set_length_unit_default(" & lengthUnitName_ & ")", True)
				User.PrintComment("Default length unit changed to : " & lengthUnitName_, False)
			End If
		End Sub
		
		''' <summary>
		''' Anything that calls ToString, such as Windows Forms list controls, shows the unit name.
		''' </summary>
		Public Overrides Function ToString() As String
			' Returns Nothing for an instance whose create_unit never reached its field
			' assignments, such as one rejected as a duplicate or for an unknown type.
			Return Name
		End Function
	End Class
End Module
