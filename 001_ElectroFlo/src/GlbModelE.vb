' Holds the shared list of loaded models, a current model reference and global correlations, and
' defines EModel, the serializable container for one model: settings, mesh, assemblies, solids,
' boundary conditions, units and display colours. Solids are held twice: a list ordered by
' priority, with every Overwrite solid ahead of every non-overwrite one, and a dictionary keyed by
' the lower-cased name. The Solid_ methods update both together, so the list order and the name
' lookup stay in step. Each boundary-condition kind lives in its own dictionary; the _List
' properties copy their values into fresh lists for callers that need indexing or a combined view.
' The mesh properties read the end entries of the mesh's key-point lists.
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbAssembly
Imports ElectroFlo.GlbLayer
Imports ElectroFlo.GlbView
Imports ElectroFlo.GlbBlk
Imports System.IO.Compression
Imports System.Xml.Serialization
Imports ElectroFlo.GlbBC
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbLink

Partial Module GlbModelE
    ''' <summary>
    ''' Shared by every caller of the module; EMod is a separate reference and nothing here ties it
    ''' to an entry of GlbModels.
    ''' </summary>
    Public GlbModels As New List(Of EModel)
    Public EMod As EModel
    Public GlbCorrels As New List(Of Correlation)
    Public Const TAB_R As String = ControlChars.Tab

    <Serializable()> _
    Partial Public Class EModel
        ''' <summary>
        ''' Settings groups for the model and solver; each is one object reference and is serialized
        ''' with the model.
        ''' </summary>
        Public ModelVars As ModelVar
        Public TurbVars As TurbulentVar
        Public SolverVars As SolverVar
        Public OutputVars As OutputVar

        Public lstTransPrmIvls As List(Of TransPrmIvl)

        Public MeshProperties As GlbMsh.Mesh
        Public Assemblies As List(Of Assembly)
        Public CurrentPart As PaRtE

        'Includes solids from sensors
        Private Solids_Ordered_ As List(Of Solid) 'so that the highest priority is the first in the list
        ''' <summary>
        ''' Keyed by the solid's lower-cased Name when it was added, and holds the same solids as
        ''' Solids_Ordered_. Both are private and only the Solid_ methods below change them, which
        ''' is what keeps the two collections matching.
        ''' </summary>
        Private Solids_Dict_ As EFloDictionary(Of Solid)
        

        ' Blocks are now owned by the Model 
        ' To get to blocks, ask the appropriate Solid for them.
        Public Blk_Ordered As List(Of Block)

        Public UserKeys As List(Of GlbKey.UserKey)
        Public Links As EFloDictionary(Of Link)
        Public Vias As EFloDictionary(Of Via)
        Public Nodes As List(Of Node)

        ''' <summary>
        ''' One dictionary per boundary-condition kind; BCs_List merges only some of them, so code
        ''' that needs a kind it leaves out must read that kind's own dictionary.
        ''' </summary>
        Public BCTemperatures As EFloDictionary(Of BCTemp.Temperature)
        Public BCHeatFluxes As EFloDictionary(Of BCHeatFlux.HeatFlux)
        Public BCResistances As EFloDictionary(Of BCResist.Resistance)
        Public BCSolidResistances As EFloDictionary(Of BCResistSolid.SolidResistance)
        Public BCHeatedVolumes As EFloDictionary(Of BCHeatedVolume.HeatedVolume)
        Public BCConvections As EFloDictionary(Of BCConvection.Convection)
        Public BCRadiations As EFloDictionary(Of BCRadiation.Radiation)
        Public BCVoltages As EFloDictionary(Of BCVoltage.Voltage)
        Public BCCurrents As EFloDictionary(Of BCCurrent.Current)
        Public BCPointSources As EFloDictionary(Of BCPointSource.PointSource)
        Public BCVelocities As EFloDictionary(Of BCVelocity.Velocity)
        Public BCInletOutlets As EFloDictionary(Of BCInletOutlet.InletOutlet)
        Public BCHeatExchangers As EFloDictionary(Of BCHeatExchanger.HeatExchanger)
        Public BCPorosities As EFloDictionary(Of BCPorosity.Porosity)
        Public BCFans As EFloDictionary(Of BCFan.Fan)
        Public BCVents As EFloDictionary(Of BCVent.Vent)
        Public BCExternalWires As EFloDictionary(Of BCExternalWire.ExternalWire)
        Public BCCorrels_Model As EFloDictionary(Of Correlation)

        Public BCConvectionRegions As EFloDictionary(Of BCConvectionRegion.ConvectionRegion)

        Public BCRadiationNetworkPlanes As List(Of PlaneMatEms)

        Public CoordFrames As List(Of CoordFrame)
        Public Tables As List(Of GlbBC.VarTable)
        Public Functions As List(Of GlbBC.VarFunct)
        Public Groups As List(Of GlbGroup.Group)

        Public Materials_Model As List(Of MaterialE)
        Public Fluid_Current As FluidE
        Public Fluid_CurrentMaterial As MaterialE

        Public lstBoardsLayers As EFloDictionary(Of BoardLayers)

        Public ShadowBlocks As List(Of ShadowBlock)

        Public ParaviewVars As GlbParaview.Paraview 'only variables that need to be read in and out
        Public lstFlowBars As List(Of BCFlowBarE.EFlowBarE)

        Public Sensors As List(Of SensorE)
        Public SensorSpatials As List(Of SensorE)
        Public SensorsBlkCenters As List(Of Block)
        Public SensorsNodes As List(Of Node)
        Public SensorsSurfs As List(Of Surface)
        Public SensorsBlocks As List(Of Block)
        Public SensorsSolids As List(Of Solid)
        Public SensorsParts As List(Of PaRtE)
        Public SensorsAsms As List(Of Assembly)
        Public SensorModel As Boolean ' If it is true, then the model contains just sensor
        Public SensorsSurfCenters As List(Of Surface)

        ''' <summary>
        ''' Each physical quantity has a list of unit choices paired with a single selected unit.
        ''' </summary>
        Public LengthUnits As List(Of GlbUnitE.UnitE)
        Public LengthUnit As GlbUnitE.UnitE
        Public ConvectionUnits As List(Of GlbUnitE.UnitE)
        Public ConvectionUnit As GlbUnitE.UnitE
        Public CurrentUnits As List(Of GlbUnitE.UnitE)
        Public CurrentUnit As GlbUnitE.UnitE
        Public PowerUnits As List(Of GlbUnitE.UnitE)
        Public PowerUnit As GlbUnitE.UnitE
        Public HeatFluxUnits As List(Of GlbUnitE.UnitE)
        Public HeatFluxUnit As GlbUnitE.UnitE
        Public ResistanceUnits As List(Of GlbUnitE.UnitE)
        Public ResistanceUnit As GlbUnitE.UnitE
        Public TemperatureUnits As List(Of GlbUnitE.UnitE)
        Public TemperatureUnit As GlbUnitE.UnitE
        Public VelocityUnits As List(Of GlbUnitE.UnitE)
        Public VelocityUnit As GlbUnitE.UnitE
        Public VoltageUnits As List(Of GlbUnitE.UnitE)
        Public VoltageUnit As GlbUnitE.UnitE
        Public DensityUnits As List(Of GlbUnitE.UnitE)
        Public DensityUnit As GlbUnitE.UnitE
        Public ConductivityUnits As List(Of GlbUnitE.UnitE)
        Public ConductivityUnit As GlbUnitE.UnitE
        Public ElectricalResistivityUnits As List(Of GlbUnitE.UnitE)
        Public ElectricalResistivityUnit As GlbUnitE.UnitE
        Public SpecificHeatUnits As List(Of GlbUnitE.UnitE)
        Public SpecificHeatUnit As GlbUnitE.UnitE
        Public ElectricalResistanceUnits As List(Of GlbUnitE.UnitE)
        Public ElectricalResistanceUnit As GlbUnitE.UnitE
        Public ViscosityUnits As List(Of GlbUnitE.UnitE)
        Public ViscosityUnit As GlbUnitE.UnitE
        Public ThermalExpansionCoefUnits As List(Of GlbUnitE.UnitE)
        Public ThermalExpansionCoefUnit As GlbUnitE.UnitE
        Public MassFlowRateUnits As List(Of GlbUnitE.UnitE)
        Public MassFlowRateUnit As GlbUnitE.UnitE
        Public AreaThermResistUnits As List(Of GlbUnitE.UnitE)
        Public AreaThermResistUnit As GlbUnitE.UnitE
        Public AreaElecResistUnits As List(Of GlbUnitE.UnitE)
        Public AreaElecResistUnit As GlbUnitE.UnitE
        Public ConductanceUnits As List(Of GlbUnitE.UnitE)
        Public ConductanceUnit As GlbUnitE.UnitE
        Public MassUnits As List(Of GlbUnitE.UnitE)
        Public MassUnit As GlbUnitE.UnitE
        Public VolumetricFlowRateUnits As List(Of GlbUnitE.UnitE)
        Public VolumetricFlowRateUnit As GlbUnitE.UnitE

        Public RestartFile As String
        Public Tolerance As String
        Public lastInputRunLocation As String

        Public RadMin As Single
        Public RadMax As Single
        Public AmbEmissivity As Single

        Public TmxVolt As Single
        Public IStpVolt As Short

        Public time_start As Double
        Public time_end As Double
        Public UnitChange As Double
        Public Changed As Boolean

        Public FileName As String
        Public ZipPart As String
        Public ZipFileName As String

        Public Version_ReadIn As String

        ''' <summary>
        ''' Left out of serialization of the Serializable class, so an EModel rebuilt that way comes
        ''' back with this field unset until it is assigned again.
        ''' </summary>
        <NonSerialized()>
        Public inpInfo As clsInputE

        Public TemperatureColor As System.Drawing.Color
        Public HeatFluxColor As System.Drawing.Color
        Public HeatedVolumeColor As System.Drawing.Color
        Public ConvectionColor As System.Drawing.Color
        Public RadiationColor As System.Drawing.Color
        Public PointSourceColor As System.Drawing.Color
        Public VelocityColor As System.Drawing.Color
        Public ResistanceColor As System.Drawing.Color
        Public VoltageColor As System.Drawing.Color
        Public CurrentColor As System.Drawing.Color
        Public HeatExColor As System.Drawing.Color
        Public HighlightColor As System.Drawing.Color
        Public BackgroundColor As System.Drawing.Color
        Public MeshColor As System.Drawing.Color
        Public KeyPlaneColor As System.Drawing.Color
        Public CoordFrameColor As System.Drawing.Color
        Public MouseOverColor As System.Drawing.Color
        Public LinkThermalColor As System.Drawing.Color
        Public LinkElectricalColor As System.Drawing.Color
        Public LinkThermElectricColor As System.Drawing.Color
        Public NodeColor As System.Drawing.Color
        Public ViaColor As System.Drawing.Color
        Public PorosityColor As System.Drawing.Color
        Public FanColor As System.Drawing.Color
        Public VentColor As System.Drawing.Color

#Region "Contents of EModel.Boundary Conditions vb"

#Region "Solid properties and methods"
        ''' <summary>
        ''' Returns the live ordered list, not a copy. Adding or removing through it skips
        ''' Solids_Dict_ and the overwrite ordering, so changes should go through Solid_Add,
        ''' Solid_Insert or Solid_Remove.
        ''' </summary>
        Public ReadOnly Property Solids As List(Of Solid)
            Get
                Return Solids_Ordered_
            End Get
        End Property
        ''' <summary>
        ''' Also returns the live dictionary; keys are lower-cased names, so lookups made directly
        ''' on it must lower-case the name first.
        ''' </summary>
        Public ReadOnly Property Solids_Dict As EFloDictionary(Of Solid)
            Get
                Return Solids_Dict_
            End Get
        End Property

        ''' <summary>
        ''' The dictionary entry is added before the list is touched. An overwrite solid goes after
        ''' the existing run of overwrite solids; any other solid is appended.
        ''' </summary>
        Public Sub Solid_Add(sol As Solid)
            ' add to dicitonary
            Solids_Dict_.Add(sol.Name.ToLower, sol)

            'add so that overwrites are at the beginning
            If sol.Overwrite = True Then
                ' Counts the leading overwrite solids. For [O1, O2, N1], the count stops at 2, so
                ' the new overwrite solid lands at index 2, giving [O1, O2, S, N1]. With no
                ' non-overwrite solids the loop runs to Count and the insert appends.
                Dim index As Integer = 0
                For Each solid As Solid In Solids_Ordered_
                    If Not solid.Overwrite Then
                        Exit For
                    End If
                    index += 1
                Next
                Solids_Ordered_.Insert(index, sol)
            Else
                Solids_Ordered_.Add(sol)
            End If

        End Sub
        ''' <summary>
        ''' Places sol near the requested priority index but never lets an overwrite solid sit after
        ''' a non-overwrite one, or a non-overwrite solid before an overwrite one. The requested
        ''' index is moved to the nearest position that keeps that partition.
        ''' </summary>
        Public Sub Solid_Insert(priority As Integer, sol As Solid)
            ' add to dicitonary
            Solids_Dict_.Add(sol.Name.ToLower, sol)

            If sol.Overwrite = True Then ' the insert should put it in front of other non overwrites
                ' The requested slot is used only if the solid just before it is an overwrite.
                ' Given the partition, everything before that slot is then overwrite too. For [O1,
                ' O2, N1], priority 1 gives [O1, S, O2, N1], and priority 2 gives [O1, O2, S, N1].
                If priority > 0 AndAlso priority < Solids_Ordered_.Count AndAlso Solid_GetByIndex(priority - 1).Overwrite Then
                    Solids_Ordered_.Insert(priority, sol)
                ElseIf priority <= 0 Then
                    Solids_Ordered_.Insert(0, sol)
                Else ' Go through the Solids collection until you find a non overwrite
                    Dim added As Boolean = False
                    For i As Integer = 0 To Solids_Ordered_.Count - 1
                        If Not Solids_Ordered_(i).Overwrite Then
                            Solids_Ordered_.Insert(i, sol)
                            added = True
                            Exit For
                        End If
                    Next
                    ' Every existing solid is an overwrite, or the list is empty, so appending
                    ' keeps the partition.
                    If Not added Then ' must be the last solid in the collection
                        Solids_Ordered_.Add(sol)
                    End If
                End If
            Else ' make sure its added after all the overwrites
                ' Count - 1 is -1 for an empty list, so any priority of zero or more appends
                ' there. A negative priority on an empty list falls through and is clamped to
                ' index 0.
                If priority > Solids_Ordered_.Count - 1 Then ' add it to the end
                    Solids_Ordered_.Add(sol)
                Else
                    'find the first non overwrite in the list
                    Dim min_index As Integer = 0
                    For Each solid As Solid In Solids_Ordered_
                        If Not solid.Overwrite Then
                            Exit For
                        End If
                        min_index += 1
                    Next
                    ' Lifts a too-small request to the first legal slot. For [O1, O2, N1, N2],
                    ' priority 0 becomes 2, giving [O1, O2, S, N1, N2]. Negative requests are
                    ' handled the same way.
                    If priority < min_index Then ' change the priority to min_index
                        priority = min_index
                    End If
                    Solids_Ordered_.Insert(priority, sol)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The dictionary key comes from sol.Name as it is now, so a solid whose Name was changed
        ''' outside Solid_Rename would leave its old key behind. The list removal is by reference.
        ''' </summary>
        Public Sub Solid_Remove(sol As Solid)
            Solids_Dict_.Remove(sol.Name.ToLower)
            Solids_Ordered_.Remove(sol)
        End Sub

        ''' <summary>
        ''' Lookup is case-insensitive because keys are stored lower-cased. Any failure inside the
        ''' Try, a missing key or a null name, is replaced by an exception whose message carries the
        ''' requested name. The original exception is not attached.
        ''' </summary>
        Public Function Solid_GetByName(name As String) As Solid
            Try
                Return Solids_Dict_(name.ToLower)
            Catch ex As System.Exception
                Throw New System.Exception("Solid < " & name & " > not found.")
            End Try
        End Function

        ''' <summary>
        ''' Index 0 is the highest priority. An index outside 0 to Count - 1 throws the usual List
        ''' range exception.
        ''' </summary>
        Public Function Solid_GetByIndex(index As Integer) As Solid
            Return Solids_Ordered_(index)
        End Function

        ''' <summary>
        ''' Returns -1 when sol is not in the ordered list, as List.IndexOf does.
        ''' </summary>
        Public Function Solid_IndexOf(sol As Solid) As Integer
            Return Solids_Ordered_.IndexOf(sol)
        End Function

        ''' <summary>
        ''' Case-insensitive test, matching the lower-cased keys used by Solid_Add and Solid_Insert.
        ''' </summary>
        Public Function Solid_Exists(name As String) As Boolean
            Return Solids_Dict_.ContainsKey(name.ToLower)
        End Function

        ''' <summary>
        ''' The ordered list is not touched, so the solid keeps its priority position. oldName must
        ''' be the name the solid is stored under, because it is used as the dictionary key instead
        ''' of sol.Name.
        ''' </summary>
        Public Sub Solid_Rename(oldName As String, newName As String, sol As Solid)
            ' Remove all the blocks from EModel.BlksDict
            ' Remove the solid from the dictionary
            ' Change the name of the solid
            ' Add it back into the dictionary
            ' Add the blocks back using solid.MakeIn3D, adds in the solid name to the id key
            For Each b As Block In sol.Components.Values
                ' Blocks are removed from the 3D view while sol still carries oldName, before Name
                ' is changed.
                b.DeleteFrom3D()
            Next
            ' Goes through the Solids_Dict property, which returns the same private dictionary, so
            ' this edits the live collection.
            Solids_Dict.Remove(oldName.ToLower)
            sol.Name = newName
            Solids_Dict.Add(newName.ToLower, sol)
            ' Rebuilding only after the new name is set means the recreated blocks pick up
            ' newName.
            For Each b As Block In sol.Components.Values
                b.MakeIn3D()
            Next
        End Sub

#End Region

#Region "Boundary Condition properties and methods"
        ''' <summary>
        ''' Builds a new list on each read, grouped by kind in the loop order below; within a kind,
        ''' items follow the dictionary's enumeration order. It gathers thirteen kinds. Solid
        ''' resistances, inlet/outlets, fans, vents, model correlations and convection regions are
        ''' not included. Adding to or removing from the returned list does not change the model,
        ''' but the items are the model's own objects.
        ''' </summary>
        Public ReadOnly Property BCs_List As List(Of BC)
            Get
                Dim l As New List(Of BC)
                For Each c As BCConvection.Convection In BCConvections.Values
                    l.Add(c)
                Next
                For Each c As BCCurrent.Current In BCCurrents.Values
                    l.Add(c)
                Next
                For Each c As BCHeatedVolume.HeatedVolume In BCHeatedVolumes.Values
                    l.Add(c)
                Next
                For Each c As BCHeatFlux.HeatFlux In BCHeatFluxes.Values
                    l.Add(c)
                Next
                For Each c As BCPointSource.PointSource In BCPointSources.Values
                    l.Add(c)
                Next
                For Each c As BCPorosity.Porosity In BCPorosities.Values
                    l.Add(c)
                Next
                For Each c As BCRadiation.Radiation In BCRadiations.Values
                    l.Add(c)
                Next
                For Each c As BCResist.Resistance In BCResistances.Values
                    l.Add(c)
                Next
                For Each c As BCTemp.Temperature In BCTemperatures.Values
                    l.Add(c)
                Next
                For Each c As BCVelocity.Velocity In BCVelocities.Values
                    l.Add(c)
                Next
                For Each c As BCVoltage.Voltage In BCVoltages.Values
                    l.Add(c)
                Next
                For Each c As BCHeatExchanger.HeatExchanger In BCHeatExchangers.Values
                    l.Add(c)
                Next
                For Each c As BCExternalWire.ExternalWire In BCExternalWires.Values
                    l.Add(c)
                Next

                Return l
            End Get
        End Property

        ''' <summary>
        ''' As with the other per-kind _List properties below, each read copies the dictionary's
        ''' values into a fresh list. Repeated reads in a loop repeat the copy, and changes to the
        ''' list itself do not reach the dictionary.
        ''' </summary>
        Public ReadOnly Property BCTemperatures_List As List(Of BCTemp.Temperature)
            Get
                Dim l As New List(Of BCTemp.Temperature)
                For Each c As BCTemp.Temperature In BCTemperatures.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCHeatFluxes_List As List(Of BCHeatFlux.HeatFlux)
            Get
                Dim l As New List(Of BCHeatFlux.HeatFlux)
                For Each c As BCHeatFlux.HeatFlux In BCHeatFluxes.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCResistances_List As List(Of BCResist.Resistance)
            Get
                Dim l As New List(Of BCResist.Resistance)
                For Each c As BCResist.Resistance In BCResistances.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCSolidResistances_List As List(Of BCResistSolid.SolidResistance)
            Get
                Dim l As New List(Of BCResistSolid.SolidResistance)
                For Each c As BCResistSolid.SolidResistance In BCSolidResistances.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCHeatedVolumes_List As List(Of BCHeatedVolume.HeatedVolume)
            Get
                Dim l As New List(Of BCHeatedVolume.HeatedVolume)
                For Each c As BCHeatedVolume.HeatedVolume In BCHeatedVolumes.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCConvections_List As List(Of BCConvection.Convection)
            Get
                Dim l As New List(Of BCConvection.Convection)
                For Each c As BCConvection.Convection In BCConvections.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCRadiations_List As List(Of BCRadiation.Radiation)
            Get
                Dim l As New List(Of BCRadiation.Radiation)
                For Each c As BCRadiation.Radiation In BCRadiations.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCVoltages_List As List(Of BCVoltage.Voltage)
            Get
                Dim l As New List(Of BCVoltage.Voltage)
                For Each c As BCVoltage.Voltage In BCVoltages.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCCurrents_List As List(Of BCCurrent.Current)
            Get
                Dim l As New List(Of BCCurrent.Current)
                For Each c As BCCurrent.Current In BCCurrents.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCPointSources_List As List(Of BCPointSource.PointSource)
            Get
                Dim l As New List(Of BCPointSource.PointSource)
                For Each c As BCPointSource.PointSource In BCPointSources.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCVelocities_List As List(Of BCVelocity.Velocity)
            Get
                Dim l As New List(Of BCVelocity.Velocity)
                For Each c As BCVelocity.Velocity In BCVelocities.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCInletOulets_List As List(Of BCInletOutlet.InletOutlet)
            Get
                Dim l As New List(Of BCInletOutlet.InletOutlet)
                For Each c As BCInletOutlet.InletOutlet In BCInletOutlets.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCHeatExchangers_List As List(Of BCHeatExchanger.HeatExchanger)
            Get
                Dim l As New List(Of BCHeatExchanger.HeatExchanger)
                For Each c As BCHeatExchanger.HeatExchanger In BCHeatExchangers.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCExternalWires_List As List(Of BCExternalWire.ExternalWire)
            Get
                Dim l As New List(Of BCExternalWire.ExternalWire)
                For Each c As BCExternalWire.ExternalWire In BCExternalWires.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCPorosities_List As List(Of BCPorosity.Porosity)
            Get
                Dim l As New List(Of BCPorosity.Porosity)
                For Each c As BCPorosity.Porosity In BCPorosities.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCFans_List As List(Of BCFan.Fan)
            Get
                Dim l As New List(Of BCFan.Fan)
                For Each c As BCFan.Fan In BCFans.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property
        Public ReadOnly Property BCVents_List As List(Of BCVent.Vent)
            Get
                Dim l As New List(Of BCVent.Vent)
                For Each c As BCVent.Vent In BCVents.Values
                    l.Add(c)
                Next
                Return l
            End Get
        End Property

#End Region

#Region "Mesh functions"
        ''' <summary>
        ''' Reads the XK of the entry at position 0 of KeyPntsX. MeshProperties must be set and
        ''' KeyPntsX must hold at least one key point, or the read fails.
        ''' </summary>
        Public ReadOnly Property FirstXkeyVal As Double
            Get
                Return MeshProperties.KeyPntsX(0).XK
            End Get
        End Property

        ''' <summary>
        ''' Reads the entry at Count - 1, the last position. An empty KeyPntsX gives index -1 and
        ''' fails.
        ''' </summary>
        Public ReadOnly Property LastXkeyVal As Double
            Get
                Return MeshProperties.KeyPntsX(MeshProperties.KeyPntsX.Count - 1).XK
            End Get
        End Property

        ''' <summary>
        ''' Reads position 0 of KeyPntsY through the same XK member that the X-direction properties
        ''' use, with the same requirement that at least one key point is present.
        ''' </summary>
        Public ReadOnly Property FirstYkeyVal As Double
            Get
                Return MeshProperties.KeyPntsY(0).XK
            End Get
        End Property

#End Region

#End Region


    End Class
End Module
