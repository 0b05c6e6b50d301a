' Rebuilds boundary-condition objects (external wires, heated volumes, heat fluxes, radiations,
' resistances, velocities and voltages) from a deserialized DBModel. It also defines DBGlobals, a
' serializable snapshot of the global materials, fluids and correlations. Each Load method walks
' one DBModel list, turns the stored geometry references into a bracketed, space-separated string,
' and passes every value as text to the matching create_ method. When blnImport is True, the
' methods also rename items whose names clash with the current model, record each rename in the
' shared dicNames map, remap solid names through entries already in that map, and convert stored
' values into GUI units using the module's offset and multiplier pairs. Solid renames are picked
' up only if their dicNames entries were added before these methods run.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.Configuration.install

Partial Public Module GlbXML

#Region "Fields"

    ' Private variables for unit conversions

    'Dictionary of names for items being imported into the model

#End Region 'Fields

#Region "Methods"

    ''' <summary>
    ''' Creates one ExternalWire per dbMod.externalWires entry. Its reference list may mix surfaces,
    ''' blocks and solids, and on import only the current and the six coordinates are converted;
    ''' ambient, cont_res and the other fields pass through as stored.
    ''' </summary>
    Public Sub LoadExternalWiresFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        'Add external wires
        Dim imExternalWire As GlbXML.DBModel.DBExternalWire
        For Each imExternalWire In dbMod.externalWires
            ' Reset for each wire, so a wire whose planeSW is not No never inherits the previous
            ' wire's list and reaches create_ExternalWire with an empty string.
            Dim loadString As String = ""

            'Check if  it is on a plane
            If imExternalWire.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                ' The bracket opens a list that the three loops below fill in the order surfaces,
                ' then blocks, then solids.
                loadString = "["
                'Load surface names
                For Each nam As String In imExternalWire.surfNames
                    ' A surface reference is a solid name followed by two more dot-separated
                    ' fields. Only the first three tokens are kept, and a name with fewer than
                    ' three makes toks(1) or toks(2) throw IndexOutOfRangeException.
                    Dim toks() As String = nam.Split(".")
                    Dim tmpName As String = toks(0)
                    If blnImport Then
                        ' The lookup key is the Solid type name, a space and the stored solid
                        ' name, the same format the loaders use when recording renames. On a miss,
                        ' the stored name is kept unchanged.
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    ' Example: stored "Box.1.2", with dicNames mapping "Solid Box" to "Box2",
                    ' appends "Box2.1.2 " on import, or "Box.1.2 " when blnImport is False.
                    loadString &= tmpName & "." & toks(1) & "." & toks(2) & " "
                Next
                'Load block names
                For Each nam As String In imExternalWire.blkNames
                    Dim toks() As String = nam.Split(".")
                    Dim tmpName As String = toks(0)
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    ' Block references carry exactly two fields, "solid.field". A third field
                    ' would be dropped, and a missing second one throws.
                    loadString &= tmpName & "." & toks(1) & " "
                Next
                'Load solid names
                For Each imName As String In imExternalWire.solNames
                    Dim tmpName As String = imName
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    ' Solid references are whole names, so they are remapped without splitting.
                    loadString &= tmpName & " "
                Next

                ' Removes the separator left after the last reference. For example, surface
                ' "A.1.2", block "B.4" and solid "C" give "[A.1.2 B.4 C]", and with all three
                ' lists empty the result is "[]".
                loadString = loadString.TrimEnd(" ")
                loadString = loadString & "]"
            End If

            Dim ExternalWire As New BCExternalWire.ExternalWire

            'Load values
            Dim name As String = imExternalWire.name
            Dim x1 As Double = imExternalWire.x1
            Dim y1 As Double = imExternalWire.y1
            Dim z1 As Double = imExternalWire.z1
            Dim x2 As Double = imExternalWire.x2
            Dim y2 As Double = imExternalWire.y2
            Dim z2 As Double = imExternalWire.z2
            Dim current As Single = imExternalWire.current
            Dim makeCurrentBC As Boolean = imExternalWire.MakeCurrentBC
            Dim ptSide As BCwPtSurfBlk.PtSrfBlkTypeEnum = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            ' The Region_2D initializer is always replaced by the stored geomType. Option Strict
            ' Off lets this assignment convert implicitly.
            ptSide = imExternalWire.geomType
            'Convert values to GUI units if necessary
            If blnImport Then
                ' A rename happens only when the name already exists in the live model's
                ' collection. The suffix returned by getNextNameIndexDict is appended to the
                ' stored name.
                If GlbModelE.EMod.BCExternalWires.ContainsKey(name) Then
                    name = name & GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCExternalWires)
                    ' The key uses the original stored name, so later lookups made with the file's
                    ' name find the new one. Items that keep their name get no entry at all.
                    dicNames.Add(GetType(BCExternalWire.ExternalWire).Name & " " & imExternalWire.name, name)
                End If
                ' Coordinates are handed to ConvertImportedLength only on import. On a plain load,
                ' the stored values go on as they are.
                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                ' Conversion adds the offset first and then scales. For instance, with an offset
                ' of 2 and a multiplier of 3, a stored 10 becomes (10 + 2) * 3 = 36.
                current = (current + currCnvConst) * currCnvMult
            End If


            ' Every argument is passed as text. CStr formats the Double and Single values using
            ' the current culture.
            ExternalWire.create_ExternalWire(
                            name, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2),
                            CStr(imExternalWire.planeSW), loadString, CStr(imExternalWire.include),
                            CStr(current), CStr(imExternalWire.ambient),
                            imExternalWire.Data_file, CStr(imExternalWire.cont_res), CStr(imExternalWire.term_type),
                            CStr(imExternalWire.term_area_inp), CStr(imExternalWire.direction), CStr(ptSide), CStr(makeCurrentBC))
        Next
    End Sub

    ''' <summary>
    ''' Creates one HeatedVolume per dbMod.heatedVolumes entry. Its reference list holds either
    ''' block names or solid names, never surfaces, and on import heat is converted with the power
    ''' pair.
    ''' </summary>
    Public Sub LoadHeatedVolumesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        'Add heated volumes
        Dim imHeatedVolume As GlbXML.DBModel.DBHeatedVolume
        For Each imHeatedVolume In dbMod.heatedVolumes
            Dim loadString As String = ""
            Dim functString As String = ""
            Dim blnBlocks As Boolean = True
            Dim blnDistribute As Boolean = False

            If imHeatedVolume.dataSW = 1 Then       'The heated volume has constant data
                ' getBCFunTabStr flattens the function and table lists into one string and is
                ' given blnImport as well. For any dataSW other than 1, functString stays empty,
                ' but the switch is still passed on.
                functString = getBCFunTabStr(blnImport, imHeatedVolume.functs, imHeatedVolume.tables)
            End If

            ' The stored flags replace the defaults set above and are passed to
            ' create_HeatedVolume as strings, whether or not blnImport is set.
            blnBlocks = imHeatedVolume.blnBlocks
            blnDistribute = imHeatedVolume.blnDistribute

            If imHeatedVolume.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                loadString = "["
                'Load block names
                If (blnBlocks) Then
                    ' When blnBlocks is True, only blkNames is listed; when it is False, only
                    ' solNames is. The unselected list is ignored even if it holds names.
                    For Each bNam As String In imHeatedVolume.blkNames
                        Dim toks() As String = bNam.Split(".")
                        Dim tmpName As String = toks(0)
                        If blnImport Then
                            Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                            If dicNames.ContainsKey(tmpGlbName) Then
                                tmpName = dicNames.Item(tmpGlbName)
                            End If
                        End If
                        loadString &= tmpName & "." & toks(1) & " "
                    Next
                Else
                    ' Solid names are whole and are remapped through the same Solid-keyed entries
                    ' as the owners of block references.
                    For Each imName As String In imHeatedVolume.solNames
                        Dim tmpName As String = imName
                        If blnImport Then
                            Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                            If dicNames.ContainsKey(tmpGlbName) Then
                                tmpName = dicNames.Item(tmpGlbName)
                            End If
                        End If
                        loadString &= tmpName & " "
                    Next
                End If

                ' With the chosen list empty the string becomes "[]". For example, blocks "A.1"
                ' and "B.2" give "[A.1 B.2]".
                loadString = loadString.TrimEnd(" ")
                loadString = loadString & "]"
            End If

            Dim HeatedVolume As New BCHeatedVolume.HeatedVolume

            'Load values
            Dim name As String = imHeatedVolume.name
            Dim x1 As Double = imHeatedVolume.x1
            Dim y1 As Double = imHeatedVolume.y1
            Dim z1 As Double = imHeatedVolume.z1
            Dim x2 As Double = imHeatedVolume.x2
            Dim y2 As Double = imHeatedVolume.y2
            Dim z2 As Double = imHeatedVolume.z2
            Dim heat As Single = imHeatedVolume.heat
            'Convert values to GUI units if necessary
            If blnImport Then
                If GlbModelE.EMod.BCHeatedVolumes.ContainsKey(name) Then
                    name = name & GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCHeatedVolumes)
                    ' Recorded under the HeatedVolume type name, so a renamed heated volume and a
                    ' renamed solid with the same stored name get separate keys.
                    dicNames.Add(GetType(BCHeatedVolume.HeatedVolume).Name & " " & imHeatedVolume.name, name)
                End If
                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                heat = (heat + powCnvConst) * powCnvMult
            End If

            HeatedVolume.create_HeatedVolume(
                            name, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2),
                            CStr(imHeatedVolume.planeSW), loadString, CStr(imHeatedVolume.dataSW), functString, CStr(imHeatedVolume.include),
                            CStr(heat), CStr(imHeatedVolume.totVolSW), CStr(blnBlocks), CStr(blnDistribute))
        Next
    End Sub

    ''' <summary>
    ''' Creates one HeatFlux per dbMod.heatFluxes entry. Its reference list contains surfaces only,
    ''' and hFlux is converted with the heat-flux pair, offset first and then multiplier.
    ''' </summary>
    Public Sub LoadHeatFluxesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        'Add heat fluxes
        Dim imHeatFlux As GlbXML.DBModel.DBHeatFlux
        For Each imHeatFlux In dbMod.heatFluxes
            Dim loadString As String = ""
            Dim functString As String = ""

            If imHeatFlux.dataSW = 1 Then       'The heat flux has constant data
                functString = getBCFunTabStr(blnImport, imHeatFlux.functs, imHeatFlux.tables)
            End If

            If imHeatFlux.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                loadString = "["
                'Load surface names
                For Each imName As String In imHeatFlux.surfNames
                    Dim toks() As String = imName.Split(".")
                    Dim tmpName As String = toks(0)
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    ' Same three-field surface format as the other loaders. For example, two
                    ' surfaces give "[S.1.2 T.3.4]".
                    loadString &= tmpName & "." & toks(1) & "." & toks(2) & " "
                Next

                loadString = loadString.TrimEnd(" ")
                loadString = loadString & "]"
            End If

            Dim HeatFlux As New BCHeatFlux.HeatFlux

            'Load values
            Dim name As String = imHeatFlux.name
            Dim x1 As Double = imHeatFlux.x1
            Dim y1 As Double = imHeatFlux.y1
            Dim z1 As Double = imHeatFlux.z1
            Dim x2 As Double = imHeatFlux.x2
            Dim y2 As Double = imHeatFlux.y2
            Dim z2 As Double = imHeatFlux.z2
            Dim hFlux As Single = imHeatFlux.hFlux
            'Convert values to GUI units if necessary
            If blnImport Then
                If GlbModelE.EMod.BCHeatFluxes.ContainsKey(name) Then
                    name = name & GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCHeatFluxes)
                    dicNames.Add(GetType(BCHeatFlux.HeatFlux).Name & " " & imHeatFlux.name, name)
                End If
                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                hFlux = (hFlux + hfluxCnvConst) * hfluxCnvMult
            End If

            HeatFlux.create_heatflux(
                            name, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2),
                            CStr(imHeatFlux.planeSW), loadString, CStr(imHeatFlux.dataSW), functString, CStr(imHeatFlux.include),
                            CStr(hFlux), CStr(imHeatFlux.direction))
        Next
    End Sub

    ''' <summary>
    ''' Creates one Radiation per dbMod.radiations entry. It carries two independent function
    ''' strings, one for the main data and one for view factors, and each is built only when its own
    ''' switch equals 1.
    ''' </summary>
    Public Sub LoadRadiationsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        'Add radiations
        Dim imRadiation As GlbXML.DBModel.DBRadiation
        For Each imRadiation In dbMod.radiations
            Dim loadString As String = ""
            Dim funStringVF As String = ""
            Dim funString As String = ""

            If imRadiation.dataSW = 1 Then       'The radiation has constant data
                funString = getBCFunTabStr(blnImport, imRadiation.functs, imRadiation.tables)
            End If

            If imRadiation.dataVFSW = 1 Then       'The radiation has variable view factors
                ' funStringVF comes from the separate vFuncts and vTables lists, so the two
                ' strings are built and passed independently.
                funStringVF = getBCFunTabStr(blnImport, imRadiation.vFuncts, imRadiation.vTables)
            End If

            If imRadiation.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                loadString = "["
                'Load surface names
                For Each imName As String In imRadiation.surfNames
                    Dim toks() As String = imName.Split(".")
                    Dim tmpName As String = toks(0)
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    loadString &= tmpName & "." & toks(1) & "." & toks(2) & " "
                Next

                loadString = loadString.TrimEnd(" ")
                loadString = loadString & "]"
            End If

            Dim Radiation As New BCRadiation.Radiation

            'Load values
            Dim name As String = imRadiation.name
            Dim x1 As Double = imRadiation.x1
            Dim y1 As Double = imRadiation.y1
            Dim z1 As Double = imRadiation.z1
            Dim x2 As Double = imRadiation.x2
            Dim y2 As Double = imRadiation.y2
            Dim z2 As Double = imRadiation.z2
            Dim tAmbient As Single = imRadiation.tAmbient
            'Convert values to GUI units if necessary
            If blnImport Then
                If GlbModelE.EMod.BCRadiations.ContainsKey(name) Then
                    name = name & GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCRadiations)
                    dicNames.Add(GetType(BCRadiation.Radiation).Name & " " & imRadiation.name, name)
                End If
                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                ' Only the ambient temperature is converted, using the temperature pair.
                ' Emissivity, direction and viewFactor pass through as stored.
                tAmbient = (tAmbient + tmpCnvConst) * tmpCnvMult
            End If

            Radiation.create_radiation(
                            name, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2),
                            CStr(imRadiation.planeSW), loadString, CStr(imRadiation.dataSW), funString, CStr(imRadiation.include),
                            CStr(imRadiation.emissivity), CStr(imRadiation.direction),
                            CStr(tAmbient), CStr(imRadiation.viewFactor), CStr(imRadiation.dataVFSW), funStringVF)
        Next
    End Sub

    ''' <summary>
    ''' Creates one Resistance per dbMod.resistances entry, with a surface-only reference list. On
    ''' import, the conversion pair for the resistance value is chosen by thermElecSW.
    ''' </summary>
    Public Sub LoadResistancesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        'Add resistances
        Dim imResistance As GlbXML.DBModel.DBResistance
        For Each imResistance In dbMod.resistances
            Dim loadString As String = ""
            Dim functString As String = ""

            If imResistance.dataSW = 1 Then       'The resistance has constant data
                ' Any dataSW other than 1 leaves functString empty, and the switch value itself is
                ' still handed to create_resistance.
                functString = getBCFunTabStr(blnImport, imResistance.functs, imResistance.tables)
            End If

            If imResistance.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                loadString = "["
                'Load surface names
                For Each imName As String In imResistance.surfNames
                    Dim toks() As String = imName.Split(".")
                    Dim tmpName As String = toks(0)
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    loadString &= tmpName & "." & toks(1) & "." & toks(2) & " "
                Next

                loadString = loadString.TrimEnd(" ")
                loadString = loadString & "]"
            End If

            Dim Resistance As New BCResist.Resistance

            'Load values
            Dim name As String = imResistance.name
            Dim x1 As Double = imResistance.x1
            Dim y1 As Double = imResistance.y1
            Dim z1 As Double = imResistance.z1
            Dim x2 As Double = imResistance.x2
            Dim y2 As Double = imResistance.y2
            Dim z2 As Double = imResistance.z2
            Dim resist As Single = imResistance.resist
            'Convert values to GUI units if necessary
            If blnImport Then
                If GlbModelE.EMod.BCResistances.ContainsKey(name) Then
                    name = name & GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCResistances)
                    dicNames.Add(GetType(BCResist.Resistance).Name & " " & imResistance.name, name)
                End If
                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                'Convert depending on whether it is for thermal or electric model
                If imResistance.thermElecSW = 0 Then 'Thermal model
                    ' Only a thermElecSW of 0 takes the thermal pair. Every other value falls into
                    ' the electric branch below.
                    resist = (resist + resCnvConst) * resCnvMult
                Else   'Electric model
                    ' Electric resistances use the ersce pair, so the same stored number can
                    ' convert to different values depending on the switch.
                    resist = (resist + ersceCnvConst) * ersceCnvMult
                End If
            End If

            Resistance.create_resistance(
                            name, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2),
                            CStr(imResistance.planeSW), loadString, CStr(imResistance.dataSW), functString, CStr(imResistance.include),
                            CStr(resist), CStr(imResistance.direction), CStr(imResistance.thermElecSW))
        Next
    End Sub

    ''' <summary>
    ''' Creates one Velocity per dbMod.velocities entry. Velocities have no plane switch or
    ''' reference list, so create_Velocity receives only coordinates, data switch, speed, direction
    ''' and the vector components.
    ''' </summary>
    Public Sub LoadVelocitiesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        'Add velocities
        Dim imVelocity As GlbXML.DBModel.DBVelocity
        For Each imVelocity In dbMod.velocities
            Dim functString As String = ""

            If imVelocity.dataSW = 1 Then       'The velocity has constant data
                functString = getBCFunTabStr(blnImport, imVelocity.functs, imVelocity.tables)
            End If

            Dim Velocity As New BCVelocity.Velocity

            'Load values
            Dim name As String = imVelocity.name
            Dim x1 As Double = imVelocity.x1
            Dim y1 As Double = imVelocity.y1
            Dim z1 As Double = imVelocity.z1
            Dim x2 As Double = imVelocity.x2
            Dim y2 As Double = imVelocity.y2
            Dim z2 As Double = imVelocity.z2
            Dim vel As Single = imVelocity.velocity
            'Convert values to GUI units if necessary
            If blnImport Then
                If GlbModelE.EMod.BCVelocities.ContainsKey(name) Then
                    name = name & GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCVelocities)
                    dicNames.Add(GetType(BCVelocity.Velocity).Name & " " & imVelocity.name, name)
                End If
                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                ' Only the speed and the coordinates are converted. Direction and the xVec, yVec
                ' and zVec components are passed as stored.
                vel = (vel + velCnvConst) * velCnvMult
            End If

            Velocity.create_Velocity(
                            name, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2),
                            CStr(imVelocity.dataSW), functString, CStr(imVelocity.include),
                            CStr(vel), CStr(imVelocity.direction), CStr(imVelocity.xVec), CStr(imVelocity.yVec), CStr(imVelocity.zVec))
        Next
    End Sub

    ''' <summary>
    ''' Creates one Voltage per dbMod.voltages entry. Besides the voltage data, it carries a
    ''' resistance block with its own switch, function string and value.
    ''' </summary>
    Public Sub LoadVoltagesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        'Add voltages
        Dim imVoltage As GlbXML.DBModel.DBVoltage
        For Each imVoltage In dbMod.voltages
            Dim loadString As String = ""
            Dim functString As String = ""
            ' The default "0" is overwritten below by the stored resDataSW for every voltage.
            Dim resistDataSW As String = "0"
            Dim resistFunctString As String = ""
            Dim ptSide As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Dim resist As Single = imVoltage.resistance
            ptSide = imVoltage.geomType
            ' Option Strict Off converts the stored switch to a string here. resistFunctString is
            ' built only when that switch is 1; otherwise it stays empty.
            resistDataSW = imVoltage.resDataSW
            If imVoltage.resDataSW = 1 Then       'The voltage has constant data
                resistFunctString = getBCFunTabStr(blnImport, imVoltage.resFuncts, imVoltage.resTables)
            End If

            If imVoltage.dataSW = 1 Then       'The voltage has constant data
                functString = getBCFunTabStr(blnImport, imVoltage.functs, imVoltage.tables)
            End If

            ' The list can mix surfaces, blocks and solids in that order, with the same field
            ' rules as for external wires.
            If imVoltage.planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                loadString = "["
                'Load surface names
                For Each imName As String In imVoltage.surfNames
                    Dim toks() As String = imName.Split(".")
                    Dim tmpName As String = toks(0)
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    loadString &= tmpName & "." & toks(1) & "." & toks(2) & " "
                Next
                'Load the block names
                For Each bNam As String In imVoltage.blkNames
                    Dim toks() As String = bNam.Split(".")
                    Dim tmpName As String = toks(0)
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    loadString &= tmpName & "." & toks(1) & " "
                Next
                'Load solid names
                For Each imName As String In imVoltage.solNames
                    Dim tmpName As String = imName
                    If blnImport Then
                        Dim tmpGlbName As String = GetType(GlbGeom.Solid).Name & " " & tmpName
                        If dicNames.ContainsKey(tmpGlbName) Then
                            tmpName = dicNames.Item(tmpGlbName)
                        End If
                    End If
                    loadString &= tmpName & " "
                Next

                loadString = loadString.TrimEnd(" ")
                loadString = loadString & "]"
            End If

            Dim Voltage As New BCVoltage.Voltage

            'Load values
            Dim name As String = imVoltage.name
            Dim x1 As Double = imVoltage.x1
            Dim y1 As Double = imVoltage.y1
            Dim z1 As Double = imVoltage.z1
            Dim x2 As Double = imVoltage.x2
            Dim y2 As Double = imVoltage.y2
            Dim z2 As Double = imVoltage.z2
            Dim volt As Single = imVoltage.voltage
            'Convert values to GUI units if necessary
            If blnImport Then
                If GlbModelE.EMod.BCVoltages.ContainsKey(name) Then
                    name = name & GlbDefinition.User.getNextNameIndexDict(name, GlbModelE.EMod.BCVoltages)
                    dicNames.Add(GetType(BCVoltage.Voltage).Name & " " & imVoltage.name, name)
                End If
                Call ConvertImportedLength(x1)
                Call ConvertImportedLength(y1)
                Call ConvertImportedLength(z1)
                Call ConvertImportedLength(x2)
                Call ConvertImportedLength(y2)
                Call ConvertImportedLength(z2)
                ' Only the voltage value and the coordinates are converted. resist, read earlier,
                ' goes to create_Voltage as stored, even on import.
                volt = (volt + voltCnvConst) * voltCnvMult
            End If

            ' resistDataSW is already a string and is passed without CStr. ptSide and resist are
            ' formatted with CStr like the other values.
            Voltage.create_Voltage(
                            name, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2),
                            CStr(imVoltage.planeSW), loadString, CStr(imVoltage.dataSW), functString, CStr(imVoltage.include),
                            CStr(volt), CStr(imVoltage.direction), CStr(ptSide), CStr(resist), resistDataSW, resistFunctString)
        Next
    End Sub

#End Region 'Methods

#Region "Classes"

    ''' <summary>
    ''' Serializable container for the global material, fluid and correlation lists. The Boolean
    ''' constructor fills it from the live globals, and the parameterless one serves
    ''' deserialization.
    ''' </summary>
    <Serializable()> _
    Public Class DBGlobals

#Region "Fields"

        ''' <summary>
        ''' Each list holds one DB wrapper per live object, built by that wrapper's constructor from
        ''' the source item.
        ''' </summary>
        Public materials As List(Of DBModel.DBMaterial)
        Public fluids As List(Of DBModel.DBFluid)
        Public correlations As List(Of DBModel.DBCorrelation)

#End Region 'Fields

#Region "Constructors"

        ''' <summary>
        ''' Copies GlbMat.Materials, GlbMat.Fluids and GlbModelE.GlbCorrels into fresh lists by
        ''' wrapping each item. The live collections themselves are only enumerated, never modified
        ''' here.
        ''' </summary>
        Public Sub New(ByVal blnSet As Boolean)
            'Add Materials
            materials = New List(Of DBModel.DBMaterial)
            Dim mat As GlbMat.MaterialE
            ' The list follows the enumeration order of GlbMat.Materials, which is also the order
            ' XmlSerializer writes the entries in.
            For Each mat In GlbMat.Materials
                Dim dbMat As New DBModel.DBMaterial(mat)
                materials.Add(dbMat)
            Next
            'Add Fluids
            fluids = New List(Of DBModel.DBFluid)
            Dim flu As GlbMat.FluidE
            For Each flu In GlbMat.Fluids
                Dim dbFlu As New DBModel.DBFluid(flu)
                fluids.Add(dbFlu)
            Next
            'Add Correlations
            correlations = New List(Of DBModel.DBCorrelation)
            Dim correl As GlbBC.Correlation
            For Each correl In GlbModelE.GlbCorrels
                Dim dbCor As New DBModel.DBCorrelation(correl)
                correlations.Add(dbCor)
            Next
        End Sub

        ''' <summary>
        ''' XmlSerializer requires a public parameterless constructor. This one leaves all three
        ''' lists Nothing until the deserializer assigns them.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region 'Constructors

    End Class

#End Region 'Classes

End Module
