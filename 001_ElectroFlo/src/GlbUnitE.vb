' Keeps the program's catalog of measurement units. Each UnitE holds a name, a type string, a
' conversion multiplier and constant, and a comment, and it registers itself in one of the
' per-quantity unit lists kept on Emod. create_unit parses the numbers, rejects an unknown type or
' a duplicate name, appends the unit to the list picked by its lowercased type, and can make it
' that quantity's default; modify_unit finds an existing unit by name in the same lists and
' rewrites it in place. set_default_units and set_length_unit_default switch Emod's default unit
' for a quantity by name, and every path that changes the default length unit or its multiplier
' also copies that multiplier into Emod.UnitChange. The commands echo their call text through
' User.PrintCmd and report a result line through User.PrintComment, while EnumUnitE names the same
' 22 quantities.
Imports System.Math

''' <summary>
''' Members of a Module are shared, and the nested class is reached from outside as GlbUnitE.UnitE,
''' as the declaration in modify_unit does.
''' </summary>
Module GlbUnitE

    ''' <summary>
    ''' Serializable lets .NET serialization write a unit out; the five fields it carries are all
    ''' strings and doubles.
    ''' </summary>
    <Serializable()> _
    Public Class UnitE
        ''' <summary>
        ''' Set by create_unit only after the unit is in its list, and replaced by modify_unit when
        ''' a non-empty new name is given. ToString returns it, and set_default_units compares the
        ''' current defaults against it.
        ''' </summary>
        Public Name As String
        ''' <summary>
        ''' Holds the type text exactly as passed, case included, for example "Length". create_unit
        ''' lowercases it only for matching, and modify_unit never changes it.
        ''' </summary>
        Public Type As String
        ''' <summary>
        ''' Parsed with CDbl in both create_unit and modify_unit. For the default length unit, this
        ''' same value is copied into Emod.UnitChange.
        ''' </summary>
        Public ConversionMult As Double
        ''' <summary>
        ''' Parsed and stored the same way as ConversionMult; nothing in this file reads it back.
        ''' </summary>
        Public ConversionConst As Double
        ''' <summary>
        ''' Free text that modify_unit overwrites on every call, so an empty comment_ clears it.
        ''' </summary>
        Public Comment As String

        ''' <summary>
        ''' Registers this very instance, not a copy, in the list for its type. The numeric and flag
        ''' arguments arrive as text and are echoed back as given. Example: create_unit("mm",
        ''' "Length", "0.001", "0", "", "True") on a new unit appends it to Emod.LengthUnits, makes
        ''' it Emod.LengthUnit, sets Emod.UnitChange to 0.001 and leaves Type as "Length".
        ''' </summary>
        Public Sub create_unit(ByVal name_ As String, ByVal typeName_ As String, _
            ByVal conversionMult_ As String, ByVal conversionConst_ As String, _
            ByVal comment_ As String, Optional ByVal used_ As String = "False")

            ' CBool accepts Boolean text such as "True" or "False", and CDbl parses the numbers with
            ' the current culture's number format. Other text throws before any list is changed, so
            ' a bad flag or number leaves no partial unit behind.
            Dim used As Boolean = CBool(used_)
            ' Both numbers are stored on Me before the type and duplicate checks run. A unit
            ' rejected below therefore still carries the parsed numbers, even though it sits in no
            ' list.
            Me.ConversionMult = CDbl(conversionMult_)
            Me.ConversionConst = CDbl(conversionConst_)

            ' Lowercasing makes the type match case-insensitive, so "HEAT_FLUX" and "heat_flux"
            ' pick the same list. Each branch follows the same order: check the name, add the
            ' unit, then make it the default if used is True.
            Select Case typeName_.ToLower
                Case "convection"
                    ' The duplicate check runs before Add, so the list is unchanged when it
                    ' throws. Me is not yet in the list and its Name is not yet set, so it cannot
                    ' match itself.
                    If User.ObjectExistsInList(name_, Emod.ConvectionUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ConvectionUnits.Add(Me)
                    If used Then
                        ' Making the unit the default here goes through create_unit's own echo,
                        ' which carries used_, so a replayed session restores the default without
                        ' a separate set_default_units line.
                        Emod.ConvectionUnit = Me
                    End If
                Case "current"
                    If User.ObjectExistsInList(name_, Emod.CurrentUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.CurrentUnits.Add(Me)
                    If used Then
                        Emod.CurrentUnit = Me
                    End If
                Case "power"
                    If User.ObjectExistsInList(name_, Emod.PowerUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.PowerUnits.Add(Me)
                    If used Then
                        Emod.PowerUnit = Me
                    End If
                Case "heat_flux"
                    If User.ObjectExistsInList(name_, Emod.HeatFluxUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.HeatFluxUnits.Add(Me)
                    If used Then
                        Emod.HeatFluxUnit = Me
                    End If
                Case "length"
                    If User.ObjectExistsInList(name_, Emod.LengthUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.LengthUnits.Add(Me)
                    If used Then
                        Emod.LengthUnit = Me
                        ' The length branch is the only one that updates a second field. Whatever
                        ' multiplier this unit was given becomes the global UnitChange, so 0.001
                        ' here gives UnitChange 0.001.
                        Emod.UnitChange = Emod.LengthUnit.ConversionMult
                    End If
                Case "resistance"
                    If User.ObjectExistsInList(name_, Emod.ResistanceUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ResistanceUnits.Add(Me)
                    If used Then
                        Emod.ResistanceUnit = Me
                    End If
                Case "temperature"
                    If User.ObjectExistsInList(name_, Emod.TemperatureUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.TemperatureUnits.Add(Me)
                    If used Then
                        Emod.TemperatureUnit = Me
                    End If
                Case "velocity"
                    If User.ObjectExistsInList(name_, Emod.VelocityUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.VelocityUnits.Add(Me)
                    If used Then
                        Emod.VelocityUnit = Me
                    End If
                Case "voltage"
                    If User.ObjectExistsInList(name_, Emod.VoltageUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.VoltageUnits.Add(Me)
                    If used Then
                        Emod.VoltageUnit = Me
                    End If
                Case "conductivity"
                    If User.ObjectExistsInList(name_, Emod.ConductivityUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ConductivityUnits.Add(Me)
                    If used Then
                        Emod.ConductivityUnit = Me
                    End If
                Case "electrical_resistivity"
                    ' A unit passed as "ohm-cm" is stored as "ohm-m", and the duplicate check
                    ' below uses the stored name. The rename
                    ' happens only when the multiplier parses to exactly 1.0, and the match
                    ' ignores case, so "OHM-CM" with "1" is renamed too.
                    If name_.ToLower = "ohm-cm" AndAlso CDbl(conversionMult_) = 1.0 Then
                        name_ = "ohm-m"
                    End If
                    If User.ObjectExistsInList(name_, Emod.ElectricalResistivityUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ElectricalResistivityUnits.Add(Me)
                    If used Then
                        Emod.ElectricalResistivityUnit = Me
                    End If
                Case "density"
                    If User.ObjectExistsInList(name_, Emod.DensityUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.DensityUnits.Add(Me)
                    If used Then
                        Emod.DensityUnit = Me
                    End If
                Case "specific_heat"
                    If User.ObjectExistsInList(name_, Emod.SpecificHeatUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    ' In this branch the duplicate check above has already run on the name as
                    ' passed, and the rename to "J/kg-C" comes after it. The stored name and the
                    ' echoed command both carry the renamed value.
                    If name_.ToLower = "j/g-c" AndAlso CDbl(conversionMult_) = 1.0 Then
                        name_ = "J/kg-C"
                    End If
                    Emod.SpecificHeatUnits.Add(Me)
                    If used Then
                        Emod.SpecificHeatUnit = Me
                    End If
                Case "electrical_resistance"
                    If User.ObjectExistsInList(name_, Emod.ElectricalResistanceUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ElectricalResistanceUnits.Add(Me)
                    If used Then
                        Emod.ElectricalResistanceUnit = Me
                    End If
                Case "viscosity"
                    If User.ObjectExistsInList(name_, Emod.ViscosityUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ViscosityUnits.Add(Me)
                    If used Then
                        Emod.ViscosityUnit = Me
                    End If
                Case "thermal_expansion_coef"
                    If User.ObjectExistsInList(name_, Emod.ThermalExpansionCoefUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ThermalExpansionCoefUnits.Add(Me)
                    If used Then
                        Emod.ThermalExpansionCoefUnit = Me
                    End If
                Case "mass_flow_rate"
                    If User.ObjectExistsInList(name_, Emod.MassFlowRateUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.MassFlowRateUnits.Add(Me)
                    If used Then
                        Emod.MassFlowRateUnit = Me
                    End If
                Case "area_therm_resist"
                    If User.ObjectExistsInList(name_, Emod.AreaThermResistUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.AreaThermResistUnits.Add(Me)
                    If used Then
                        Emod.AreaThermResistUnit = Me
                    End If
                Case "area_elec_resist"
                    If User.ObjectExistsInList(name_, Emod.AreaElecResistUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.AreaElecResistUnits.Add(Me)
                    If used Then
                        Emod.AreaElecResistUnit = Me
                    End If
                Case "conductance"
                    If User.ObjectExistsInList(name_, Emod.ConductanceUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.ConductanceUnits.Add(Me)
                    If used Then
                        Emod.ConductanceUnit = Me
                    End If
                Case "mass"
                    If User.ObjectExistsInList(name_, Emod.MassUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.MassUnits.Add(Me)
                    If used Then
                        Emod.MassUnit = Me
                    End If
                Case "volumetric_flow_rate"
                    If User.ObjectExistsInList(name_, Emod.VolumetricFlowRateUnits) Then
                        Throw New Exception("Unit " & name_ & " already exists")
                    End If
                    Emod.VolumetricFlowRateUnits.Add(Me)
                    If used Then
                        Emod.VolumetricFlowRateUnit = Me
                    End If
                ' An unknown type name is rejected, as in modify_unit.
                Case Else
                    ' CBool and CDbl ran at the top of the method, so bad number or flag text is
                    ' reported ahead of a bad type name.
                    Throw New Exception("Invalid unit type " & typeName_)
            End Select

            ' The name, type and comment are filled only after the unit has been added to its list
            ' and possibly made the default. Anything that reads them inside the Select Case sees
            ' the values they had before this call.
            Me.Name = name_
            Me.Type = typeName_
            Me.Comment = comment_

            ' The echoed command carries every argument, so a session file replays it.
            User.PrintCmd("unit.create_unit(" & name_ & ", " & typeName_ & ", " & conversionMult_ & ", " & conversionConst_ & ", " & comment_ & ", " & used_ & ")", True)
            ' The message shows name_ after any rename made in the resistivity or specific-heat
            ' branch.
            User.PrintComment("Unit < " & name_ & " > created successfully", False)

        End Sub

        ''' <summary>
        ''' typeName only chooses which list to search; the unit keeps its Type. Both number
        ''' arguments must parse on every call, because CDbl throws on text such as "". Example:
        ''' modify_unit("mm", "", "length", "0.001", "0", "") keeps the name mm and sets its
        ''' multiplier to 0.001, and if mm is the default length unit, UnitChange also becomes
        ''' 0.001.
        ''' </summary>
        Public Sub modify_unit(ByVal name As String, ByVal newName As String, ByVal typeName As String, ByVal conversionMult_ As String, ByVal conversionConst_ As String, ByVal comment_ As String)

            ' Every Case either assigns unit or throws, so unit is set by the time the assignments
            ' after the Select run.
            Dim unit As GlbUnitE.UnitE
            Select Case typeName.ToLower
                Case "convection"
                    ' The unit is looked up by its old name in the list for typeName, before the
                    ' new name is checked.
                    unit = User.getObjectFromList(name, Emod.ConvectionUnits)
                    ' The new name is checked only when it is non-empty and differs from the old
                    ' one by more than letter case. Renaming "mm" to "MM", or passing "", skips
                    ' the duplicate check.
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ConvectionUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "current"
                    unit = User.getObjectFromList(name, Emod.CurrentUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.CurrentUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "power"
                    unit = User.getObjectFromList(name, Emod.PowerUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.PowerUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "heat_flux"
                    unit = User.getObjectFromList(name, Emod.HeatFluxUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.HeatFluxUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "length"
                    unit = User.getObjectFromList(name, Emod.LengthUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.LengthUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "resistance"
                    unit = User.getObjectFromList(name, Emod.ResistanceUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ResistanceUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "temperature"
                    unit = User.getObjectFromList(name, Emod.TemperatureUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.TemperatureUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "velocity"
                    unit = User.getObjectFromList(name, Emod.VelocityUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.VelocityUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "voltage"
                    unit = User.getObjectFromList(name, Emod.VoltageUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.VoltageUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "conductivity"
                    unit = User.getObjectFromList(name, Emod.ConductivityUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ConductivityUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "electrical_resistivity"
                    unit = User.getObjectFromList(name, Emod.ElectricalResistivityUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ElectricalResistivityUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "density"
                    unit = User.getObjectFromList(name, Emod.DensityUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.DensityUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "specific_heat"
                    unit = User.getObjectFromList(name, Emod.SpecificHeatUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.SpecificHeatUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "electrical_resistance"
                    unit = User.getObjectFromList(name, Emod.ElectricalResistanceUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ElectricalResistanceUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "viscosity"
                    unit = User.getObjectFromList(name, Emod.ViscosityUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ViscosityUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "thermal_expansion_coef"
                    unit = User.getObjectFromList(name, Emod.ThermalExpansionCoefUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ThermalExpansionCoefUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "mass_flow_rate"
                    unit = User.getObjectFromList(name, Emod.MassFlowRateUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.MassFlowRateUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "area_therm_resist"
                    unit = User.getObjectFromList(name, Emod.AreaThermResistUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.AreaThermResistUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "area_elec_resist"
                    unit = User.getObjectFromList(name, Emod.AreaElecResistUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.AreaElecResistUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "conductance"
                    unit = User.getObjectFromList(name, Emod.ConductanceUnits)
                    ' Both operands are plain comparisons with no side effects, so AndAlso here
                    ' gives the same result as the And used in the other branches.
                    If newName.ToLower <> name.ToLower AndAlso newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.ConductanceUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "mass"
                    unit = User.getObjectFromList(name, Emod.MassUnits)
                    If newName.ToLower <> name.ToLower AndAlso newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.MassUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case "volumetric_flow_rate"
                    unit = User.getObjectFromList(name, Emod.VolumetricFlowRateUnits)
                    If newName.ToLower <> name.ToLower And newName <> "" Then
                        If User.ObjectExistsInList(newName, Emod.VolumetricFlowRateUnits) Then Throw New Exception("Unit named < " & newName & " > already exists")
                    End If
                Case Else
                    ' As in create_unit, an unknown type throws before any unit is touched.
                    Throw New Exception("Invalid unit type " & typeName)
            End Select

            ' An empty new name keeps the current name. UnitChange follows the default length unit.
            If newName <> "" Then unit.Name = newName
            ' The rename above is already applied when CDbl runs. Text that is not a number throws
            ' with the new name in place but with the numbers and the comment unchanged.
            unit.ConversionMult = CDbl(conversionMult_)
            ' Is compares object identity, so this is true only for the exact object stored as the
            ' default length unit, whatever typeName was. UnitChange takes the new multiplier
            ' before the constant is parsed.
            If unit Is Emod.LengthUnit Then Emod.UnitChange = unit.ConversionMult
            unit.ConversionConst = CDbl(conversionConst_)
            unit.Comment = comment_

            ' The echo carries every argument, so a session file replays it.
            User.PrintCmd("unit.modify_unit(" & name & ", " & newName & ", " & typeName & ", " & conversionMult_ & ", " & conversionConst_ & ", " & comment_ & ")", True)
            User.PrintComment("Unit < " & newName & " > modified successfully", False)

        End Sub

        ''' <summary>
        ''' Each argument names, by unit name, the new default for one quantity; an empty argument
        ''' leaves that quantity alone, so a caller can pass only what changes, e.g.
        ''' set_default_units(lengthUnit_:="mm"). Quantities are handled in parameter order and each
        ''' switch takes effect at once, so a later failure does not undo the earlier ones.
        ''' </summary>
        Public Sub set_default_units(Optional ByVal convUnit_ As String = "", Optional ByVal currUnit_ As String = "", Optional ByVal heatfluxUnit_ As String = "", Optional ByVal lengthUnit_ As String = "", _
            Optional ByVal resistUnit_ As String = "", Optional ByVal TempUnit_ As String = "", Optional ByVal VelocityUnit_ As String = "", _
            Optional ByVal voltageUnit_ As String = "", Optional ByVal powerUnit_ As String = "", Optional ByVal DensityUnit_ As String = "", _
            Optional ByVal ConductivityUnit_ As String = "", Optional ByVal ElecResistivityUnit_ As String = "", Optional ByVal SpecificHeatUnit_ As String = "", _
            Optional ByVal ElectricalResistanceUnit_ As String = "", Optional ByVal ViscosityUnit_ As String = "", Optional ByVal ThermalExpansionCoefUnit_ As String = "", _
            Optional ByVal MassFlowRateUnit_ As String = "", Optional ByVal AreaThermResist_ As String = "", Optional ByVal AreaElecResist_ As String = "", _
            Optional ByVal ConductanceUnit_ As String = "", Optional ByVal MassUnit_ As String = "", Optional ByVal VolumetricFlowRateUnit_ As String = "")

            ' Collects " Label = name," for each quantity actually switched, for example " Length
            ' = mm, Temperature = C,". It stays empty when nothing changed.
            Dim printString As String = ""

            If convUnit_ <> "" Then
                ' Reading .Name requires that a default already exists for this quantity; if none
                ' has been set, the access throws NullReferenceException. Naming the current
                ' default again skips the lookup and adds nothing to the message.
                If Emod.ConvectionUnit.Name <> convUnit_ Then
                    Emod.ConvectionUnit = User.getObjectFromList(convUnit_, Emod.ConvectionUnits)
                    printString &= " Convection = " & convUnit_ & ","
                End If
            End If

            If currUnit_ <> "" Then
                If Emod.CurrentUnit.Name <> currUnit_ Then
                    Emod.CurrentUnit = User.getObjectFromList(currUnit_, Emod.CurrentUnits)
                    printString &= " Current = " & currUnit_ & ","
                End If
            End If

            If heatfluxUnit_ <> "" Then
                If Emod.HeatFluxUnit.Name <> heatfluxUnit_ Then
                    Emod.HeatFluxUnit = User.getObjectFromList(heatfluxUnit_, Emod.HeatFluxUnits)
                    printString &= " Heat Flux = " & heatfluxUnit_ & ","
                End If
            End If

            If lengthUnit_ <> "" Then
                If Emod.LengthUnit.Name <> lengthUnit_ Then
                    Emod.LengthUnit = User.getObjectFromList(lengthUnit_, Emod.LengthUnits)
                    ' Example: switching from a unit with multiplier 1 to "mm" with 0.001 sets
                    ' UnitChange to 0.001, the same step taken by create_unit and
                    ' set_length_unit_default.
                    Emod.UnitChange = Emod.LengthUnit.ConversionMult
                    printString &= " Length = " & lengthUnit_ & ","
                End If
            End If

            If resistUnit_ <> "" Then
                If Emod.ResistanceUnit.Name <> resistUnit_ Then
                    Emod.ResistanceUnit = User.getObjectFromList(resistUnit_, Emod.ResistanceUnits)
                    printString &= " Resistance = " & resistUnit_ & ","
                End If
            End If

            If TempUnit_ <> "" Then
                If Emod.TemperatureUnit.Name <> TempUnit_ Then
                    Emod.TemperatureUnit = User.getObjectFromList(TempUnit_, Emod.TemperatureUnits)
                    printString &= " Temperature = " & TempUnit_ & ","
                End If
            End If

            If VelocityUnit_ <> "" Then
                If Emod.VelocityUnit.Name <> VelocityUnit_ Then
                    Emod.VelocityUnit = User.getObjectFromList(VelocityUnit_, Emod.VelocityUnits)
                    printString &= " Velocity = " & VelocityUnit_ & ","
                End If
            End If

            If voltageUnit_ <> "" Then
                If Emod.VoltageUnit.Name <> voltageUnit_ Then
                    Emod.VoltageUnit = User.getObjectFromList(voltageUnit_, Emod.VoltageUnits)
                    printString &= " Voltage = " & voltageUnit_ & ","
                End If
            End If

            If powerUnit_ <> "" Then
                If Emod.PowerUnit.Name <> powerUnit_ Then
                    Emod.PowerUnit = User.getObjectFromList(powerUnit_, Emod.PowerUnits)
                    printString &= " Power = " & powerUnit_ & ","
                End If
            End If

            If DensityUnit_ <> "" Then
                If Emod.DensityUnit.Name <> DensityUnit_ Then
                    Emod.DensityUnit = User.getObjectFromList(DensityUnit_, Emod.DensityUnits)
                    printString &= " Density = " & DensityUnit_ & ","
                End If
            End If

            If ConductivityUnit_ <> "" Then
                If Emod.ConductivityUnit.Name <> ConductivityUnit_ Then
                    Emod.ConductivityUnit = User.getObjectFromList(ConductivityUnit_, Emod.ConductivityUnits)
                    printString &= " Conductivity = " & ConductivityUnit_ & ","
                End If
            End If

            If ElecResistivityUnit_ <> "" Then
                If Emod.ElectricalResistivityUnit.Name <> ElecResistivityUnit_ Then
                    ' The comparison and the lookup use stored names, so after create_unit has
                    ' stored an "ohm-cm" unit as "ohm-m", it must be requested here as "ohm-m".
                    Emod.ElectricalResistivityUnit = User.getObjectFromList(ElecResistivityUnit_, Emod.ElectricalResistivityUnits)
                    printString &= " Electrical Resistivity = " & ElecResistivityUnit_ & ","
                End If
            End If

            If SpecificHeatUnit_ <> "" Then
                If Emod.SpecificHeatUnit.Name <> SpecificHeatUnit_ Then
                    Emod.SpecificHeatUnit = User.getObjectFromList(SpecificHeatUnit_, Emod.SpecificHeatUnits)
                    printString &= " Specific Heat = " & SpecificHeatUnit_ & ","
                End If
            End If

            If ElectricalResistanceUnit_ <> "" Then
                If Emod.ElectricalResistanceUnit.Name <> ElectricalResistanceUnit_ Then
                    Emod.ElectricalResistanceUnit = User.getObjectFromList(ElectricalResistanceUnit_, Emod.ElectricalResistanceUnits)
                    printString &= " Electrical Resistance = " & ElectricalResistanceUnit_ & ","
                End If
            End If

            If ViscosityUnit_ <> "" Then
                If Emod.ViscosityUnit.Name <> ViscosityUnit_ Then
                    Emod.ViscosityUnit = User.getObjectFromList(ViscosityUnit_, Emod.ViscosityUnits)
                    printString &= " Viscosity = " & ViscosityUnit_ & ","
                End If
            End If

            If ThermalExpansionCoefUnit_ <> "" Then
                If Emod.ThermalExpansionCoefUnit.Name <> ThermalExpansionCoefUnit_ Then
                    Emod.ThermalExpansionCoefUnit = User.getObjectFromList(ThermalExpansionCoefUnit_, Emod.ThermalExpansionCoefUnits)
                    printString &= " Thermal Expansion Coefficient = " & ThermalExpansionCoefUnit_ & ","
                End If
            End If

            If MassFlowRateUnit_ <> "" Then
                If Emod.MassFlowRateUnit.Name <> MassFlowRateUnit_ Then
                    Emod.MassFlowRateUnit = User.getObjectFromList(MassFlowRateUnit_, Emod.MassFlowRateUnits)
                    printString &= " Mass Flow Rate = " & MassFlowRateUnit_ & ","
                End If
            End If

            If AreaThermResist_ <> "" Then
                If Emod.AreaThermResistUnit.Name <> AreaThermResist_ Then
                    Emod.AreaThermResistUnit = User.getObjectFromList(AreaThermResist_, Emod.AreaThermResistUnits)
                    printString &= " Area Thermal Resistance = " & AreaThermResist_ & ","
                End If
            End If

            If AreaElecResist_ <> "" Then
                If Emod.AreaElecResistUnit.Name <> AreaElecResist_ Then
                    Emod.AreaElecResistUnit = User.getObjectFromList(AreaElecResist_, Emod.AreaElecResistUnits)
                    printString &= " Area Electrical Resistance = " & AreaElecResist_ & ","
                End If
            End If

            If ConductanceUnit_ <> "" Then
                If Emod.ConductanceUnit.Name <> ConductanceUnit_ Then
                    Emod.ConductanceUnit = User.getObjectFromList(ConductanceUnit_, Emod.ConductanceUnits)
                    printString &= " Conductance = " & ConductanceUnit_ & ","
                End If
            End If

            If MassUnit_ <> "" Then
                If Emod.MassUnit.Name <> MassUnit_ Then
                    Emod.MassUnit = User.getObjectFromList(MassUnit_, Emod.MassUnits)
                    printString &= " Mass = " & MassUnit_ & ","
                End If
            End If

            If VolumetricFlowRateUnit_ <> "" Then
                If Emod.VolumetricFlowRateUnit.Name <> VolumetricFlowRateUnit_ Then
                    Emod.VolumetricFlowRateUnit = User.getObjectFromList(VolumetricFlowRateUnit_, Emod.VolumetricFlowRateUnits)
                    printString &= " Volumetric Flow Rate = " & VolumetricFlowRateUnit_ & ","
                End If
            End If

            ' The echo is written whether or not any default changed, with each argument in its
            ' position and empty ones left blank between the commas.
            User.PrintCmd("unit.set_default_units(" & _
                convUnit_ & ", " & _
                currUnit_ & ", " & _
                heatfluxUnit_ & ", " & _
                lengthUnit_ & ", " & _
                resistUnit_ & ", " & _
                TempUnit_ & ", " & _
                VelocityUnit_ & ", " & _
                voltageUnit_ & ", " & _
                powerUnit_ & ", " & _
                DensityUnit_ & ", " & _
                ConductivityUnit_ & ", " & _
                ElecResistivityUnit_ & ", " & _
                SpecificHeatUnit_ & ", " & _
                ElectricalResistanceUnit_ & ", " & _
                ViscosityUnit_ & ", " & _
                ThermalExpansionCoefUnit_ & ", " & _
                MassFlowRateUnit_ & ", " & _
                AreaThermResist_ & ", " & _
                AreaElecResist_ & ", " & _
                ConductanceUnit_ & ", " & _
                MassUnit_ & ")", True)
            ' printString keeps the trailing comma of its last entry, and the message ends right
            ' after the colon when nothing was switched.
            User.PrintComment("Unit defaults modified successfully: " & printString, False)
        End Sub

        ''' <summary>
        ''' Changes only the length default and makes the same UnitChange update as
        ''' set_default_units. Unlike that method, it echoes and reports only when the default
        ''' actually changes, so an empty name or the current default's name does nothing and prints
        ''' nothing.
        ''' </summary>
        Public Sub set_length_unit_default(lengthUnitName_ As String)
            If lengthUnitName_ <> "" Then
                If Emod.LengthUnit.Name <> lengthUnitName_ Then
                    Emod.LengthUnit = User.getObjectFromList(lengthUnitName_, Emod.LengthUnits)
                    Emod.UnitChange = Emod.LengthUnit.ConversionMult
                    User.PrintCmd("unit.set_length_unit_default(" & lengthUnitName_ & ")", True)
                    User.PrintComment("Default length unit changed to : " & lengthUnitName_, False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Anything that formats a unit as text shows its name. A unit that has not gone through
        ''' create_unit still has Name unset and returns Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

    ''' <summary>
    ''' Declares 22 quantities with implicit values 0 to 21 in declaration order. Lowercased, each
    ''' member name is one of the type strings that create_unit and modify_unit accept, for example
    ''' Heat_Flux and "heat_flux".
    ''' </summary>
    Public Enum EnumUnitE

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

        ''' <summary>
        ''' Here the order departs from set_default_units' parameters, which put mass flow rate
        ''' before area thermal resistance, so the enum's values do not line up with those parameter
        ''' positions from this member on.
        ''' </summary>
        Area_Therm_Resist

        Mass_Flow_Rate

        Area_Elec_Resist

        Conductance

        Mass

        Volumetric_Flow_Rate
    End Enum

End Module
