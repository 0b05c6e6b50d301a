' Loads model settings and objects from the database open on MDI3D.OleDbConnection2 into the
' global model, using the typed dsEFlo table adapters. It covers unit conversion factors, vias
' with their points and exceptions, display colours, board layer stacks and Paraview object lists.
' On an import, LoadUnitsFromDBImport sets the conversion multipliers and constants that the other
' loaders apply when called with blnImport True, so it has to run first. The dicNames map, keyed
' "TypeName name", redirects references to materials, parts, assemblies, solids and vias that were
' renamed during the import. Boards, solids, materials, groups and assemblies are looked up by
' name in GlbModel.CMod when each row is read, so they should be loaded already.
Option Strict Off
Option Explicit On

#Region "Imports"

Imports System.Data.OleDb
Imports System.Data.Odbc

#End Region

Partial Module GlbDataBase
#Region "Database Class"
    Partial Public Class DataBase

#Region "Vars"

#Region "Conversion"

#End Region

#Region "Conversion"

        'conversion booleans.

        'conversion factors.


        'bool to be set true if var units are changed in an import file. used to check for update of boardleyr mat.

#End Region

#End Region

        ''' <summary>
        ''' Compares each unit row in the database with the matching unit of the current model and
        ''' stores the differences in the shared conversion fields. A multiplier becomes the ratio
        ''' of the stored value to the model's value. A constant becomes the difference between the
        ''' two. The import loaders later apply each pair as (value + const) * mult.
        ''' </summary>
        Private Sub LoadUnitsFromDBImport()
            Dim adpter As New dsEFloTableAdapters.UnitTableAdapter
            adpter.Connection = MDI3D.OleDbConnection2
            Dim dt As New dsEFlo.UnitDataTable
            adpter.Fill(dt)
            ' Rows with UsedInModel False are skipped, and so are type names not listed below.
            ' When both numbers of a unit equal the model's, its fields and flags are left with
            ' the values they already had.
            For Each dr As dsEFlo.UnitRow In dt
                With dr
                    If .UsedInModel Then
                        'for each built in unit, if there is a conversion change put the change values into
                        'the variables.
                        Select Case .TypeName.ToLower
                            ' Only seven cases also set blnVarUnitChange: current, power,
                            ' heat_flux, resistance, temperature, velocity and voltage. Convection
                            ' and the material-property units from conductivity onward set only
                            ' their factors.
                            Case "convection"
                                If .ConversionMult <> GlbModel.CMod.ConvectionUnit.ConversionMult Then
                                    ' Worked example: with a stored ConversionMult of 0.5 and a
                                    ' model ConversionMult of 0.25, convCnvMult is 2, so an
                                    ' imported value of 3 with a zero constant becomes 6.
                                    convCnvMult = .ConversionMult / GlbModel.CMod.ConvectionUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.ConvectionUnit.ConversionConst Then
                                    ' The constant is a difference. A stored constant of 273.15
                                    ' against a model constant of 0 gives +273.15, which is added
                                    ' before the multiplier is applied.
                                    convCnvConst = .ConversionConst - GlbModel.CMod.ConvectionUnit.ConversionConst
                                End If
                            Case "current"
                                If .ConversionMult <> GlbModel.CMod.CurrentUnit.ConversionMult Then
                                    currCnvMult = .ConversionMult / GlbModel.CMod.CurrentUnit.ConversionMult
                                    blnVarUnitChange = True
                                    blnCurrCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.CurrentUnit.ConversionConst Then
                                    currCnvConst = .ConversionConst - GlbModel.CMod.CurrentUnit.ConversionConst
                                    blnVarUnitChange = True
                                    blnCurrCnv = True
                                End If
                            Case "power"
                                If .ConversionMult <> GlbModel.CMod.PowerUnit.ConversionMult Then
                                    powCnvMult = .ConversionMult / GlbModel.CMod.PowerUnit.ConversionMult
                                    blnVarUnitChange = True
                                    blnPowCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.PowerUnit.ConversionConst Then
                                    powCnvConst = .ConversionConst - GlbModel.CMod.PowerUnit.ConversionConst
                                    blnVarUnitChange = True
                                    blnPowCnv = True
                                End If
                            Case "heat_flux"
                                If .ConversionMult <> GlbModel.CMod.HeatFluxUnit.ConversionMult Then
                                    hfluxCnvMult = .ConversionMult / GlbModel.CMod.HeatFluxUnit.ConversionMult
                                    blnVarUnitChange = True
                                    blnHfluxCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.HeatFluxUnit.ConversionConst Then
                                    hfluxCnvConst = .ConversionConst - GlbModel.CMod.HeatFluxUnit.ConversionConst
                                    blnVarUnitChange = True
                                    blnHfluxCnv = True
                                End If
                            ' Length sets blnLngthCnv but not blnVarUnitChange. The length factors
                            ' are the ones that ConvertImportedLength uses for coordinates,
                            ' depths, areas and thicknesses in the loaders below.
                            Case "length"
                                If .ConversionMult <> GlbModel.CMod.LengthUnit.ConversionMult Then
                                    lngCnvMult = .ConversionMult / GlbModel.CMod.LengthUnit.ConversionMult
                                    blnLngthCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.LengthUnit.ConversionConst Then
                                    lngCnvConst = .ConversionConst - GlbModel.CMod.LengthUnit.ConversionConst
                                    blnLngthCnv = True
                                End If
                            Case "resistance"
                                If .ConversionMult <> GlbModel.CMod.ResistanceUnit.ConversionMult Then
                                    resCnvMult = .ConversionMult / GlbModel.CMod.ResistanceUnit.ConversionMult
                                    blnVarUnitChange = True
                                    blnResCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.ResistanceUnit.ConversionConst Then
                                    resCnvConst = .ConversionConst - GlbModel.CMod.ResistanceUnit.ConversionConst
                                    blnVarUnitChange = True
                                    blnResCnv = True
                                End If
                            Case "temperature"
                                If .ConversionMult <> GlbModel.CMod.TemperatureUnit.ConversionMult Then
                                    tmpCnvMult = .ConversionMult / GlbModel.CMod.TemperatureUnit.ConversionMult
                                    blnVarUnitChange = True
                                    blnTempCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.TemperatureUnit.ConversionConst Then
                                    tmpCnvConst = .ConversionConst - GlbModel.CMod.TemperatureUnit.ConversionConst
                                    blnVarUnitChange = True
                                    blnTempCnv = True
                                End If
                            Case "velocity"
                                If .ConversionMult <> GlbModel.CMod.VelocityUnit.ConversionMult Then
                                    velCnvMult = .ConversionMult / GlbModel.CMod.VelocityUnit.ConversionMult
                                    blnVarUnitChange = True
                                    blnVelCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.VelocityUnit.ConversionConst Then
                                    velCnvConst = .ConversionConst - GlbModel.CMod.VelocityUnit.ConversionConst
                                    blnVarUnitChange = True
                                    blnVelCnv = True
                                End If
                            Case "voltage"
                                If .ConversionMult <> GlbModel.CMod.VoltageUnit.ConversionMult Then
                                    voltCnvMult = .ConversionMult / GlbModel.CMod.VoltageUnit.ConversionMult
                                    blnVarUnitChange = True
                                    blnVoltCnv = True
                                End If

                                If .ConversionConst <> GlbModel.CMod.VoltageUnit.ConversionConst Then
                                    voltCnvConst = .ConversionConst - GlbModel.CMod.VoltageUnit.ConversionConst
                                    blnVarUnitChange = True
                                    blnVoltCnv = True
                                End If
                            Case "conductivity"
                                If .ConversionMult <> GlbModel.CMod.ConductivityUnit.ConversionMult Then
                                    condtyCnvMult = .ConversionMult / GlbModel.CMod.ConductivityUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.ConductivityUnit.ConversionConst Then
                                    condtyCnvConst = .ConversionConst - GlbModel.CMod.ConductivityUnit.ConversionConst
                                End If
                            Case "electrical_resistivity"
                                If .ConversionMult <> GlbModel.CMod.ElectricalResistivityUnit.ConversionMult Then
                                    erstyCnvMult = .ConversionMult / GlbModel.CMod.ElectricalResistivityUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.ElectricalResistivityUnit.ConversionConst Then
                                    erstyCnvConst = .ConversionConst - GlbModel.CMod.ElectricalResistivityUnit.ConversionConst
                                End If
                            Case "density"
                                If .ConversionMult <> GlbModel.CMod.DensityUnit.ConversionMult Then
                                    rhoCnvMult = .ConversionMult / GlbModel.CMod.DensityUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.DensityUnit.ConversionConst Then
                                    rhoCnvConst = .ConversionConst - GlbModel.CMod.DensityUnit.ConversionConst
                                End If
                            Case "specific_heat"
                                If .ConversionMult <> GlbModel.CMod.SpecificHeatUnit.ConversionMult Then
                                    cpCnvMult = .ConversionMult / GlbModel.CMod.SpecificHeatUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.SpecificHeatUnit.ConversionConst Then
                                    cpCnvConst = .ConversionConst - GlbModel.CMod.SpecificHeatUnit.ConversionConst
                                End If
                            Case "electrical_resistance"
                                If .ConversionMult <> GlbModel.CMod.ElectricalResistanceUnit.ConversionMult Then
                                    ersceCnvMult = .ConversionMult / GlbModel.CMod.ElectricalResistanceUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.ElectricalResistanceUnit.ConversionConst Then
                                    ersceCnvConst = .ConversionConst - GlbModel.CMod.ElectricalResistanceUnit.ConversionConst
                                End If
                            Case "viscosity"
                                If .ConversionMult <> GlbModel.CMod.ViscosityUnit.ConversionMult Then
                                    viscCnvMult = .ConversionMult / GlbModel.CMod.ViscosityUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.ViscosityUnit.ConversionConst Then
                                    viscCnvConst = .ConversionConst - GlbModel.CMod.ViscosityUnit.ConversionConst
                                End If
                            Case "thermal_expansion_coef"
                                If .ConversionMult <> GlbModel.CMod.ThermalExpansionCoefUnit.ConversionMult Then
                                    tecCnvMult = .ConversionMult / GlbModel.CMod.ThermalExpansionCoefUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.ThermalExpansionCoefUnit.ConversionConst Then
                                    tecCnvConst = .ConversionConst - GlbModel.CMod.ThermalExpansionCoefUnit.ConversionConst
                                End If
                            Case "mass_flow_rate"
                                If .ConversionMult <> GlbModel.CMod.MassFlowRateUnit.ConversionMult Then
                                    mfrCnvMult = .ConversionMult / GlbModel.CMod.MassFlowRateUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.MassFlowRateUnit.ConversionConst Then
                                    mfrCnvConst = .ConversionConst - GlbModel.CMod.MassFlowRateUnit.ConversionConst
                                End If
                            Case "area_therm_resist"
                                If .ConversionMult <> GlbModel.CMod.AreaThermResistUnit.ConversionMult Then
                                    atrCnvMult = .ConversionMult / GlbModel.CMod.AreaThermResistUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.AreaThermResistUnit.ConversionConst Then
                                    atrCnvConst = .ConversionConst - GlbModel.CMod.AreaThermResistUnit.ConversionConst
                                End If
                            Case "conductance"
                                If .ConversionMult <> GlbModel.CMod.ConductanceUnit.ConversionMult Then
                                    condanceCnvMult = .ConversionMult / GlbModel.CMod.ConductanceUnit.ConversionMult
                                End If

                                If .ConversionConst <> GlbModel.CMod.ConductanceUnit.ConversionConst Then
                                    condanceCnvConst = .ConversionConst - GlbModel.CMod.ConductanceUnit.ConversionConst
                                End If
                        End Select
                    End If
                End With
            Next
        End Sub
        ''' <summary>
        ''' Rebuilds each via row as a GlbVia.Via. Its points are packed into a "[x y z]..." string
        ''' and, for isolated vias, its exceptions into a "[Cmin Cmax ThermRes ElecRes]..." string,
        ''' which are then passed to create_via. With blnImport True it also converts values to the
        ''' document's units and remaps names through dicNames. It renames the via if the model
        ''' already has one with that name.
        ''' </summary>
        Private Sub LoadViasFromDB(Optional ByVal blnImport As Boolean = False)
            'create the adapter and connect to the DB
            Dim via_adapter As New dsEFloTableAdapters.ViaTableAdapter
            via_adapter.Connection = MDI3D.OleDbConnection2

            'create the datatable to be returned and fill it
            Dim via_dt As New dsEFlo.ViaDataTable
            via_adapter.Fill(via_dt)

            'create the adapter and connect to the DB
            Dim pt_adapter As New dsEFloTableAdapters.PointTableAdapter
            pt_adapter.Connection = MDI3D.OleDbConnection2

            'create the datatable to be returned and fill it
            Dim pt_dt As New dsEFlo.PointDataTable

            'create the adapter and connect to the DB
            Dim excep_adapter As New dsEFloTableAdapters.ViaExceptionTableAdapter
            excep_adapter.Connection = MDI3D.OleDbConnection2

            'create the datatable to be returned and fill it
            Dim excep_dt As New dsEFlo.ViaExceptionDataTable

            'go through the records of the viaDataTable
            For Each btw_dr As dsEFlo.ViaRow In via_dt
                ' The row's columns are copied into locals first because the import branch below
                ' replaces several of them (names, depth, area, resistances) before they reach
                ' create_via.
                Dim dr_loop As dsEFlo.ViaRow = btw_dr

                'get the data values to create the via
                Dim aName As String = dr_loop.Name
                Dim AppReg1 As String = CType(dr_loop.AppReg1, String)
                Dim AppReg2 As String = CType(dr_loop.AppReg2, String)
                Dim Direction As String = CType(dr_loop.Direction, String)
                Dim Surf1Name As String = dr_loop.Surf1Name
                Dim Surf2Name As String = dr_loop.Surf2Name
                ' The point2 column is the value passed to create_via as the depth.
                Dim Depth_dr As Double = dr_loop.point2
                Dim Include As String = CType(dr_loop.Include, String)
                Dim Hidden As String = CType(dr_loop.Hidden, String)
                Dim matName As String = dr_loop.matName
                Dim aArea As Double = dr_loop.AreaCS
                Dim Isolated As String = CType(dr_loop.Isolated, String)

                Dim PartName As String = dr_loop.PartName
                Dim asmName As String = dr_loop.AsmName
                ' Both resistances are Single values. The converted results below are narrowed
                ' back to Single.
                Dim ThermRes As Single = dr_loop.ThermRes
                Dim ElecRes As Single = dr_loop.ElecRes


                'create the via
                Dim a_via As New GlbVia.Via

                'get the point elations table string from the db
                Dim PointRelStr As String = ""

                'get the points related to the via
                pt_adapter.FillByObj(pt_dt, GetType(GlbVia.Via).Name, aName)

                'loop through each point in the via
                For Each pt_dr As dsEFlo.PointRow In pt_dt

                    'get the points related to the via
                    Dim coordX As Double = pt_dr.X
                    ' Each coordinate is converted separately, so the length multiplier and
                    ' constant apply to X, Y and Z alike.
                    Dim coordY As Double = pt_dr.Y
                    Dim coordZ As Double = pt_dr.Z

                    'convert from imported units if necessary
                    If blnImport Then
                        ConvertImportedLength(coordX)
                        ConvertImportedLength(coordY)
                        ConvertImportedLength(coordZ)
                    End If

                    ' Concatenating a Double with & formats it using the current culture, so the
                    ' text written into the point string follows the machine's number format.
                    PointRelStr = PointRelStr & "[" & coordX & " " & coordY & " " & coordZ & "]"
                Next

                'get the via exceptions
                excep_adapter.FillByName(excep_dt, aName)

                'if the Via is isolated the get the exceptions
                Dim ViaExceptionStr As String = ""
                ' The exception table is filled for every via, but it is read into ViaExceptionStr
                ' only when the row is isolated. For other vias an empty string is passed.
                If dr_loop.Isolated Then
                    For Each excep_dr As dsEFlo.ViaExceptionRow In excep_dt
                        ' Each exception becomes "[Cmin Cmax ThermRes ElecRes]", with the values
                        ' converted to the document's units on import.
                        Dim excCmin As Double = excep_dr.Cmin
                        Dim excCmax As Double = excep_dr.Cmax
                        Dim excThermRes As Single = excep_dr.ThermRes
                        Dim excElecRes As Single = excep_dr.ElecRes
                        If blnImport Then
                            ConvertImportedLength(excCmin)
                            ConvertImportedLength(excCmax)
                            ' Resistance exceptions use the resistance factors, while electrical
                            ' resistance exceptions use the electrical_resistance factors set by
                            ' LoadUnitsFromDBImport.
                            excThermRes = (excThermRes + resCnvConst) * resCnvMult
                            excElecRes = (excElecRes + ersceCnvConst) * ersceCnvMult
                        End If
                        ViaExceptionStr &= "[" & excCmin & " " & excCmax & _
                                           " " & excThermRes & " " & excElecRes & "]"
                    Next
                End If

                ' during import, rename clashes and reload conversions. otherwise the name clash error is prompted for
                If blnImport Then
                    'During import, if the local solid and material that got imported is there 
                    'in the database then check the local ones otherwise import the DB values
                    Dim materialKey As String = GetType(GlbMat.Material).Name & " " & matName
                    ' A key is found in dicNames only when an earlier import step renamed that
                    ' material. In that case the via takes the new name, and otherwise it keeps
                    ' the stored one.
                    If (dicNames.ContainsKey(materialKey)) Then
                        matName = dicNames(materialKey)
                    End If

                    Dim partKey As String = GetType(GlbAssembly.PaRt).Name & " " & PartName
                    If (dicNames.ContainsKey(partKey)) Then
                        PartName = dicNames(partKey)
                    End If

                    Dim assemblyKey As String = GetType(GlbAssembly.Assembly).Name & " " & asmName
                    If (dicNames.ContainsKey(assemblyKey)) Then
                        asmName = dicNames(assemblyKey)
                    End If
                    'Check if Surf1 has a name in it and get all the details
                    If Surf1Name <> "" Then
                        'Solid and faces are passed from the DB as "name.face.number", so we need to split them up
                        'create parseStr from the name.face.number
                        Dim parseStr1() As String = Surf1Name.Split(".")

                        'parse the name through (this will come from the int file and be a number).
                        Dim origSolid1Name As String = parseStr1(0)
                        ' Surf1Name must hold at least three dot-separated pieces,
                        ' "solid.face.number". Fewer pieces throw IndexOutOfRangeException, and
                        ' any pieces after the third are dropped when the name is rebuilt.
                        Dim face1Name As String = parseStr1(1)
                        Dim face1Num As String = parseStr1(2)

                        ' Only the solid part is remapped. The face name and number are put back
                        ' unchanged, so a renamed solid keeps the same face reference.
                        Dim solidKey1 As String = GetType(GlbGeom.Solid).Name & " " & origSolid1Name
                        If (dicNames.ContainsKey(solidKey1)) Then
                            origSolid1Name = dicNames(solidKey1)
                        End If
                        ' Example: "Box1.face.3", with dicNames mapping "Solid Box1" to "Box1_2",
                        ' becomes "Box1_2.face.3".
                        Surf1Name = origSolid1Name & "." & face1Name & "." & face1Num
                    End If

                    'Check if Surf2 has a name in it and get all the details
                    If Surf2Name <> "" Then
                        'Solid and faces are passed from the DB as "name.face.number", so we need to split them up
                        'create parseStr from the name.face.number
                        Dim parseStr2() As String = Surf2Name.Split(".")

                        'parse the name through (this will come from the int file and be a number).
                        Dim origSolid2Name As String = parseStr2(0)
                        Dim face2Name As String = parseStr2(1)
                        Dim face2Num As String = parseStr2(2)

                        Dim solidKey2 As String = GetType(GlbGeom.Solid).Name & " " & origSolid2Name
                        If (dicNames.ContainsKey(solidKey2)) Then
                            origSolid2Name = dicNames(solidKey2)
                        End If
                        Surf2Name = origSolid2Name & "." & face2Name & "." & face2Num
                    End If
                    'get values with and convert to the current document settings
                    ConvertImportedLength(Depth_dr)
                    ' Area goes through ConvertImportedLength here, which is the same length
                    ' conversion used for coordinates and depth.
                    ConvertImportedLength(aArea)
                    ConvertImportedLength(aArea)

                    ' Example: with resCnvConst 0 and resCnvMult 2, a stored thermal resistance of
                    ' 1.5 becomes 3.
                    ThermRes = (ThermRes + resCnvConst) * resCnvMult
                    ElecRes = (ElecRes + ersceCnvConst) * ersceCnvMult
                End If

                'during an import, if the name of a via already exists in the model
                'rename the newly imported via.
                If blnImport Then
                    ' A via is renamed only when its name clashes with an existing one. Its
                    ' original name is then mapped to the new name under "Via originalName", so
                    ' later lookups through dicNames follow the rename.
                    If GlbModel.CMod.Vias.ContainsKey(aName) Then
                        ' The new name is the old name with the value returned by
                        ' getNextNameIndexDict appended to it.
                        aName = aName & GlbDefinition.User.getNextNameIndexDict(aName, GlbModel.CMod.Vias)
                        ' The key is built from dr_loop.Name, which keeps the name as stored,
                        ' because aName has already been replaced on the line above.
                        dicNames.Add(GetType(GlbVia.Via).Name & " " & dr_loop.Name, aName)
                    End If
                End If
                'create the via
                a_via.create_via(aName, AppReg1, AppReg2, Direction, Surf1Name, PointRelStr, Surf2Name, Depth_dr, Include, Hidden, _
                                 matName, aArea, Isolated, ThermRes, ElecRes, ViaExceptionStr, PartName, asmName)
            Next
        End Sub

        ''' <summary>
        ''' Reads the colour table and assigns each column to the matching colour property of the
        ''' model. Every row overwrites the previous one, so the last row wins, and an empty table
        ''' leaves the current colours unchanged.
        ''' </summary>
        Public Sub LoadColorsFromDB()
            'create the adapter and connect to the DB
            Dim a_adapter As New dsEFloTableAdapters.ColorTableAdapter
            a_adapter.Connection = MDI3D.OleDbConnection2

            'grab the data from the DB
            Dim a_dt As New dsEFlo.ColorDataTable
            a_adapter.Fill(a_dt)

            'get the data values
            For Each a_dr As dsEFlo.ColorRow In a_dt
                ' Each column holds either a colour name or an ARGB value. getColorFromNameOrARGB
                ' turns it into a colour.
                With a_dr
                    'convert the colors from their text form to AliceBlue... etc
                    GlbModel.CMod.TemperatureColor = GlbDefinition.User.getColorFromNameOrARGB(.Temperature)
                    GlbModel.CMod.HeatFluxColor = GlbDefinition.User.getColorFromNameOrARGB(.HeatFlux)
                    GlbModel.CMod.HeatedVolumeColor = GlbDefinition.User.getColorFromNameOrARGB(.HeatedVolume)
                    GlbModel.CMod.ConvectionColor = GlbDefinition.User.getColorFromNameOrARGB(.Convection)
                    GlbModel.CMod.RadiationColor = GlbDefinition.User.getColorFromNameOrARGB(.Radiation)
                    GlbModel.CMod.PointSourceColor = GlbDefinition.User.getColorFromNameOrARGB(.PointSource)
                    GlbModel.CMod.VelocityColor = GlbDefinition.User.getColorFromNameOrARGB(.Velocity)
                    GlbModel.CMod.ResistanceColor = GlbDefinition.User.getColorFromNameOrARGB(.Resistance)
                    GlbModel.CMod.VoltageColor = GlbDefinition.User.getColorFromNameOrARGB(.Voltage)
                    GlbModel.CMod.CurrentColor = GlbDefinition.User.getColorFromNameOrARGB(.Current)
                    GlbModel.CMod.LinkThermalColor = GlbDefinition.User.getColorFromNameOrARGB(.LinkThermal)
                    GlbModel.CMod.LinkElectricalColor = GlbDefinition.User.getColorFromNameOrARGB(.LinkElectrical)
                    GlbModel.CMod.LinkThermElectricColor = GlbDefinition.User.getColorFromNameOrARGB(.LinkThermElectric)
                    GlbModel.CMod.ViaColor = GlbDefinition.User.getColorFromNameOrARGB(.Via)
                    GlbModel.CMod.NodeColor = GlbDefinition.User.getColorFromNameOrARGB(.Node)
                    GlbModel.CMod.HighlightColor = GlbDefinition.User.getColorFromNameOrARGB(.Highlight)
                    GlbModel.CMod.MouseOverColor = GlbDefinition.User.getColorFromNameOrARGB(.Mouseover)
                    GlbModel.CMod.BackgroundColor = GlbDefinition.User.getColorFromNameOrARGB(.Background)
                    GlbModel.CMod.CoordFrameColor = GlbDefinition.User.getColorFromNameOrARGB(.CoordFrame)
                    GlbModel.CMod.MeshColor = GlbDefinition.User.getColorFromNameOrARGB(.Mesh)
                    GlbModel.CMod.KeyPlaneColor = GlbDefinition.User.getColorFromNameOrARGB(.Keyplane)
                    GlbModel.CMod.PorosityColor = GlbDefinition.User.getColorFromNameOrARGB(.Porosity)
                End With
            Next
        End Sub

        ''' <summary>
        ''' Builds a GlbLayer.BoardLayers object for each board row, fills it with layers read by
        ''' board name, and registers it in lstBoardsLayers. When an import is running, board and
        ''' layer solid names go through dicNames, and thickness and Amin go through the length
        ''' conversion.
        ''' </summary>
        Public Sub LoadBoardLayersFromDB(Optional ByVal blnImport As Boolean = False)

            'make the adapter
            Dim BoardDB_adapter As New dsEFloTableAdapters.BoardTableAdapter
            Dim BoardLayerDB_adapter As New dsEFloTableAdapters.BoardLayerTableAdapter

            BoardDB_adapter.Connection = MDI3D.OleDbConnection2
            BoardLayerDB_adapter.Connection = MDI3D.OleDbConnection2

            'make the data table to be filled
            Dim DBBoard_dt As New dsEFlo.BoardDataTable
            Dim DBBoardLayer_dt As New dsEFlo.BoardLayerDataTable

            'fill table with all the boards first
            BoardDB_adapter.Fill(DBBoard_dt)

            'for each board load up all of the layers
            For Each DBBoard_dr As dsEFlo.BoardRow In DBBoard_dt
                Dim solidName As String = ""
                ' The query uses the board name as stored, because the layer rows in the database
                ' carry the name from before any import rename. Only the in-model lookups below
                ' use the remapped name.
                BoardLayerDB_adapter.FillByBoardName(DBBoardLayer_dt, DBBoard_dr.BoardName)
                'create the BoardLayers
                Dim lstBrdLayers As New GlbLayer.BoardLayers
                Dim BoardName As String = DBBoard_dr.BoardName

                'During import, if the solid that got imported is there in the database then check the local one otherwise
                If blnImport Then
                    ' A board is a solid, so its rename is looked up under the Solid type key.
                    Dim solidKey As String = GetType(GlbGeom.Solid).Name & " " & BoardName
                    If (dicNames.ContainsKey(solidKey)) Then
                        BoardName = dicNames(solidKey)
                    End If
                End If

                With lstBrdLayers
                    ' The board solid is found by its possibly remapped name. Solid_GetByName
                    ' decides what happens when no such solid exists.
                    .Board = GlbModel.CMod.Solid_GetByName(BoardName)
                    .IncludeAllLayers = DBBoard_dr.IncludeAllLayers
                    .SpecifyDimension = DBBoard_dr.SpecifyDimension
                    .TopOfBoardIsLayer = DBBoard_dr.TopOfBoardIsLayer
                    .RecreateMatAtRun = DBBoard_dr.RecreateMatAtRun

                    'loop through the layers and create them one by one
                    For Each DBBoardLayer_dr As dsEFlo.BoardLayerRow In DBBoardLayer_dt
                        'create the first layer.
                        Dim DBboardLayer As New GlbLayer.Layer
                        Dim thick As Double = DBBoardLayer_dr.Thickness
                        Dim Amin As Double = DBBoardLayer_dr.Amin

                        'convert from imported units if necessary
                        If blnImport Then
                            ConvertImportedLength(thick)
                            ConvertImportedLength(Amin)
                        End If

                        ' The layer's material is looked up by its stored name in Materials_Model.
                        ' Unlike the vias, no dicNames remapping is applied to layer materials
                        ' here.
                        DBboardLayer.Create(thick, DBBoardLayer_dr.OzCopper, DBBoardLayer_dr.InOzCu, Amin, GlbDefinition.User.getObjectFromList(DBBoardLayer_dr.matName, GlbModel.CMod.Materials_Model))

                        ' A layer is tied to a real solid only when the board includes all layers
                        ' and the row names one. Otherwise realSolid is left unset.
                        If .IncludeAllLayers = True AndAlso DBBoardLayer_dr.realSolidName <> "" Then
                            Dim realSolidName As String = DBBoardLayer_dr.realSolidName
                            If blnImport Then
                                Dim solidKey As String = GetType(GlbGeom.Solid).Name & " " & realSolidName
                                If (dicNames.ContainsKey(solidKey)) Then
                                    realSolidName = dicNames(solidKey)
                                End If
                            End If
                            DBboardLayer.realSolid = GlbModel.CMod.Solid_GetByName(realSolidName)
                        End If
                        ' Layers are appended in the order the adapter returns them, and that
                        ' order is the stack order that getLayerStr serialises.
                        .lstLayers.Add(DBboardLayer)
                    Next
                End With

                'Add iune list to each boardlayer
                GlbModel.CMod.lstBoardsLayers.Add(BoardName, lstBrdLayers)

                'if includeAllLayers = true it doesn't recreate the thick
                'so only run this if includeAllLayers = false so we don't duplicate actions
                If DBBoard_dr.IncludeAllLayers = False Then
                    ' Only boards that do not include all layers and that ask for the material to
                    ' be recreated at run time are sent through modify_board_layers. It receives
                    ' the stored flags and the layer string built from the list just loaded.
                    If DBBoard_dr.RecreateMatAtRun Then
                        lstBrdLayers.modify_board_layers(BoardName, DBBoard_dr.SpecifyDimension, DBBoard_dr.IncludeAllLayers, DBBoard_dr.TopOfBoardIsLayer, lstBrdLayers.getLayerStr, DBBoard_dr.RecreateMatAtRun)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Fills the three Paraview selection lists in the model from rows of type and name.
        ''' Matching on the type is case-insensitive, and rows with any other type are ignored.
        ''' </summary>
        Public Sub LoadParaviewObjectsFromDB()
            'make the adapter
            Dim pvp_adapter As New dsEFloTableAdapters.ParaviewObjectsTableAdapter

            'connect to the DB
            pvp_adapter.Connection = MDI3D.OleDbConnection2

            'make the data table to be filled
            Dim pvp_dt As New dsEFlo.ParaviewObjectsDataTable

            'fill in the table
            pvp_adapter.Fill(pvp_dt)

            'for each object in the table, get the type and place it in its appropriate list
            For Each pvp_dr As dsEFlo.ParaviewObjectsRow In pvp_dt
                ' The name is looked up in the model as soon as its row is read, so the groups,
                ' assemblies and parts it refers to must already be loaded.
                Dim objType As String = pvp_dr.objType
                Dim objName As String = pvp_dr.objName

                'place item into its appropriate list
                Select Case objType.ToLower
                    ' Groups and assemblies are looked up by name in their model lists. Whatever
                    ' getObjectFromList returns for a missing name is added as is.
                    Case "group"
                        GlbModel.CMod.ParaviewVars.GroupList.Add(GlbDefinition.User.getObjectFromList(objName, GlbModel.CMod.Groups))
                    Case "assembly"
                        GlbModel.CMod.ParaviewVars.AssemblyList.Add(GlbDefinition.User.getObjectFromList(objName, GlbModel.CMod.Assemblies))
                    Case "part"
                        ' Parts are resolved by getPartFromString rather than a list lookup. The
                        ' stored name is passed to it unchanged.
                        GlbModel.CMod.ParaviewVars.PartList.Add(GlbDefinition.User.getPartFromString(objName))
                End Select
            Next
        End Sub

    End Class

#End Region

End Module
