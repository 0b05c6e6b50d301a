' Holds the shared model state for the program: a list of models, a list of correlations and CMod,
' a shortcut to the model in use. The Model class keeps its solids in two structures that must
' stay in step: a dictionary keyed by lower-cased name for lookup, and an ordered list that sets
' priority, with Overwrite solids kept ahead of the rest. Solid_Add, Solid_Insert, Solid_Remove
' and Solid_Rename each update both structures, so solids should be changed only through them.
' Boundary-condition list properties build a new list from per-type dictionaries on every call,
' and the key-value properties read the first and last mesh key points on each axis. Solid_Insert
' reads counts and order through CMod, so it expects CMod to refer to the model being changed.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports System
Imports System.ComponentModel
Imports System.Reflection
#End Region

Partial Module GlbModel

    '-------------------------------------------------------------------------------------------------------------------------------------------------
#Region " Model Variables "
    ''' <summary>
    ''' Chr(9) is the tab character, held as a one-character string.
    ''' </summary>
    Public Const TAB_R As String = Chr(9)

    'Legacy from era of multiple model slots
    Public GlbModels As New List(Of Model)
    ''' <summary>
    ''' Declared at module level, so one list of correlations is shared by every model in GlbModels.
    ''' </summary>
    Public GlbCorrels As New List(Of GlbBC.Correlation)
    ''' <summary>
    ''' Not created here; it must be set to a model before any member that goes through it, such as
    ''' Solid_Insert, is called.
    ''' </summary>
    Public CMod As Model ' reference for convenience

    'Model (Data Containner)
    <Serializable()> _
    Partial Class Model

        Public CurrentPart As GlbAssembly.PaRt

        'Block:
        Public ReadOnly Property Solids() As List(Of GlbGeom.Solid)
            Get
                ' Returns the internal ordered list itself, not a copy, so ReadOnly only stops the
                ' reference being replaced; adding or removing through it skips the dictionary and
                ' leaves the two out of step.
                Return Solids_Ordered_
            End Get
        End Property

        'Underlying Solid Data Structures (UI sensative data structures, Read Only):
        Public ReadOnly Property Solids_Dict() As EFloDictionary(Of GlbGeom.Solid) 'A read only dictionary that houses solids
            Get
                ' Keys are lower-cased solid names, so any direct lookup must lower-case the name
                ' first, as Solid_GetByName and Solid_Exists do.
                Return Solids_Dict_
            End Get
        End Property

        'SOLID2D:

        'Boundary Conditions:

        'Stack Up:
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public ReadOnly Property BCs_List() As List(Of GlbBC.BC)
            Get
                ' A new list is built on each read, grouped by kind in this order: convection,
                ' current, heated volume, heat flux, point source, porosity, radiation,
                ' resistance, temperature, velocity, voltage, heat exchanger, external wire.
                ' Within each kind the order is that of the dictionary's Values. Solid
                ' resistances, inlet/outlets, fans and vents are not gathered here; they are read
                ' through their own list properties.
                Dim MyBCs As New List(Of GlbBC.BC)

                Dim Convect As BCConvection.Convection
                For Each Convect In BCConvections.Values
                    ' Each element is upcast to the common GlbBC.BC type so that all kinds share
                    ' one list.
                    MyBCs.Add(DirectCast(Convect, GlbBC.BC))
                Next

                Dim Current As BCCurrent.Current
                For Each Current In BCCurrents.Values
                    MyBCs.Add(DirectCast(Current, GlbBC.BC))
                Next

                Dim HeatVol As BCHeatedVolume.HeatedVolume
                For Each HeatVol In BCHeatedVolumes.Values
                    MyBCs.Add(DirectCast(HeatVol, GlbBC.BC))
                Next

                Dim Flux As BCHeatFlux.HeatFlux
                For Each Flux In BCHeatFluxes.Values
                    MyBCs.Add(DirectCast(Flux, GlbBC.BC))
                Next

                Dim Point As BCPointSource.PointSource
                For Each Point In BCPointSources.Values
                    MyBCs.Add(DirectCast(Point, GlbBC.BC))
                Next

                Dim Por As BCPorosity.Porosity
                For Each Por In BCPorosities.Values
                    MyBCs.Add(DirectCast(Por, GlbBC.BC))
                Next

                Dim Rad As BCRadiation.Radiation
                For Each Rad In BCRadiations.Values
                    MyBCs.Add(DirectCast(Rad, GlbBC.BC))
                Next

                Dim Res As BCResist.Resistance
                For Each Res In BCResistances.Values
                    MyBCs.Add(DirectCast(Res, GlbBC.BC))
                Next

                Dim Temp As BCTemp.Temperature
                For Each Temp In BCTemperatures.Values
                    MyBCs.Add(DirectCast(Temp, GlbBC.BC))
                Next

                Dim Velo As BCVelocity.Velocity
                For Each Velo In BCVelocities.Values
                    MyBCs.Add(DirectCast(Velo, GlbBC.BC))
                Next

                Dim Volt As BCVoltage.Voltage
                For Each Volt In BCVoltages.Values
                    MyBCs.Add(DirectCast(Volt, GlbBC.BC))
                Next

                Dim HtEx As BCHeatExchanger.HeatExchanger
                For Each HtEx In BCHeatExchangers.Values
                    MyBCs.Add(DirectCast(HtEx, GlbBC.BC))
                Next

                Dim ExtWire As BCExternalWire.ExternalWire
                For Each ExtWire In BCExternalWires.Values
                    MyBCs.Add(DirectCast(ExtWire, GlbBC.BC))
                Next

                Return MyBCs
            End Get
        End Property

        'Specific Lists:
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Public ReadOnly Property BCTemperatures_List() As List(Of BCTemp.Temperature)
            Get
                ' Like the other specific lists below, this copies the dictionary's values into a
                ' new list, so adding to or removing from the result does not change the model,
                ' though the items are the same objects the model holds.
                Dim MyBCs As New List(Of BCTemp.Temperature)
                Dim BC As BCTemp.Temperature
                For Each BC In BCTemperatures.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCHeatFluxes_List() As List(Of BCHeatFlux.HeatFlux)
            Get
                Dim MyBCs As New List(Of BCHeatFlux.HeatFlux)
                Dim BC As BCHeatFlux.HeatFlux
                For Each BC In BCHeatFluxes.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCResistances_List() As List(Of BCResist.Resistance)
            Get
                Dim MyBCs As New List(Of BCResist.Resistance)
                Dim BC As BCResist.Resistance
                For Each BC In BCResistances.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCSolidResistances_List() As List(Of BCResistSolid.SolidResistance)
            Get
                Dim MyBCs As New List(Of BCResistSolid.SolidResistance)
                Dim BC As BCResistSolid.SolidResistance
                For Each BC In BCSolidResistances.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCHeatedVolumes_List() As List(Of BCHeatedVolume.HeatedVolume)
            Get
                Dim MyBCs As New List(Of BCHeatedVolume.HeatedVolume)
                Dim BC As BCHeatedVolume.HeatedVolume
                For Each BC In BCHeatedVolumes.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCConvections_List() As List(Of BCConvection.Convection)
            Get
                Dim MyBCs As New List(Of BCConvection.Convection)
                Dim BC As BCConvection.Convection
                For Each BC In BCConvections.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCRadiations_List() As List(Of BCRadiation.Radiation)
            Get
                Dim MyBCs As New List(Of BCRadiation.Radiation)
                Dim BC As BCRadiation.Radiation
                For Each BC In BCRadiations.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCVoltages_List() As List(Of BCVoltage.Voltage)
            Get
                Dim MyBCs As New List(Of BCVoltage.Voltage)
                Dim BC As BCVoltage.Voltage
                For Each BC In BCVoltages.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCCurrents_List() As List(Of BCCurrent.Current)
            Get
                Dim MyBCs As New List(Of BCCurrent.Current)
                Dim BC As BCCurrent.Current
                For Each BC In BCCurrents.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCPointSources_List() As List(Of BCPointSource.PointSource)
            Get
                Dim MyBCs As New List(Of BCPointSource.PointSource)
                Dim BC As BCPointSource.PointSource
                For Each BC In BCPointSources.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCVelocities_List() As List(Of BCVelocity.Velocity)
            Get
                Dim MyBCs As New List(Of BCVelocity.Velocity)
                Dim BC As BCVelocity.Velocity
                For Each BC In BCVelocities.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        ''' <summary>
        ''' Reads BCInletOutlets, whatever the spelling of the property name, so callers must use
        ''' the name as it stands.
        ''' </summary>
        Public ReadOnly Property BCInletOulets_List() As List(Of BCInletOutlet.InletOutlet)
            Get
                Dim MyBCs As New List(Of BCInletOutlet.InletOutlet)
                Dim BC As BCInletOutlet.InletOutlet
                For Each BC In BCInletOutlets.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCHeatExchangers_List() As List(Of BCHeatExchanger.HeatExchanger)
            Get
                Dim MyBCs As New List(Of BCHeatExchanger.HeatExchanger)
                Dim BC As BCHeatExchanger.HeatExchanger
                For Each BC In BCHeatExchangers.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCExternalWires_List() As List(Of BCExternalWire.ExternalWire)
            Get
                Dim MyBCs As New List(Of BCExternalWire.ExternalWire)
                Dim BC As BCExternalWire.ExternalWire
                For Each BC In BCExternalWires.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCPorosities_List() As List(Of BCPorosity.Porosity)
            Get
                Dim MyBCs As New List(Of BCPorosity.Porosity)

                Dim BC As BCPorosity.Porosity
                For Each BC In BCPorosities.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCFans_List() As List(Of BCFan.Fan)
            Get
                Dim MyBCs As New List(Of BCFan.Fan)

                Dim BC As BCFan.Fan
                For Each BC In BCFans.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        Public ReadOnly Property BCVents_List() As List(Of BCVent.Vent)
            Get
                Dim MyBCs As New List(Of BCVent.Vent)

                Dim BC As BCVent.Vent
                For Each BC In BCVents.Values
                    MyBCs.Add(BC)
                Next
                Return MyBCs
            End Get
        End Property

        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------

        'Coordinate Frames:

        'Groups:

        'Materials:
        Public Fluid_Current As GlbMat.Fluid
        Public Fluid_CurrentMaterial As GlbMat.Material

        'Boards and Layers:

        'Paraview:

        'Flow Bars

        'Sensors:

        'Units:
        Public LengthUnit As GlbUnit.Unit

        Public ConvectionUnit As GlbUnit.Unit

        Public CurrentUnit As GlbUnit.Unit

        Public PowerUnit As GlbUnit.Unit

        Public HeatFluxUnit As GlbUnit.Unit

        Public ResistanceUnit As GlbUnit.Unit

        Public TemperatureUnit As GlbUnit.Unit

        Public VelocityUnit As GlbUnit.Unit

        Public VoltageUnit As GlbUnit.Unit

        Public DensityUnit As GlbUnit.Unit

        Public ConductivityUnit As GlbUnit.Unit

        Public ElectricalResistivityUnit As GlbUnit.Unit

        Public SpecificHeatUnit As GlbUnit.Unit

        Public ElectricalResistanceUnit As GlbUnit.Unit

        Public ViscosityUnit As GlbUnit.Unit

        Public ThermalExpansionCoefUnit As GlbUnit.Unit

        Public MassFlowRateUnit As GlbUnit.Unit

        Public AreaThermResistUnit As GlbUnit.Unit

        Public AreaElecResistUnit As GlbUnit.Unit

        Public ConductanceUnit As GlbUnit.Unit

        Public MassUnit As GlbUnit.Unit

        'Other
        Public RadMin As Single
        Public RadMax As Single
        Public AmbEmissivity As Single

        Public Changed As Boolean 'Dirty bit - model recently changed

        Public Version_ReadIn As String

        '****VERSION TOLERANT *******



#Region " User Prefferences "

        'Color Defaults:
        '------------------------------------------------------
#End Region

        ''' <summary>
        ''' Reads XK of entry 0 in the X key points, so at least one key point must exist or the
        ''' indexing throws.
        ''' </summary>
        Public ReadOnly Property FirstXkeyVal() As Double
            Get
                FirstXkeyVal = MeshProperties.KeyPntsX.Item(0).XK
            End Get
        End Property

        ''' <summary>
        ''' Reads the entry at Count - 1. With a single key point the first and last values are
        ''' equal; with key points 0, 5 and 10 in that order this gives 10.
        ''' </summary>
        Public ReadOnly Property LastXkeyVal() As Double
            Get
                LastXkeyVal = MeshProperties.KeyPntsX.Item(MeshProperties.KeyPntsX.Count - 1).XK
            End Get
        End Property

        ''' <summary>
        ''' The Y and Z properties read the same XK field as the X ones, only from KeyPntsY and
        ''' KeyPntsZ.
        ''' </summary>
        Public ReadOnly Property FirstYkeyVal() As Double
            Get
                FirstYkeyVal = MeshProperties.KeyPntsY.Item(0).XK
            End Get
        End Property

        Public ReadOnly Property LastYkeyVal() As Double
            Get
                LastYkeyVal = MeshProperties.KeyPntsY.Item(MeshProperties.KeyPntsY.Count - 1).XK
            End Get
        End Property

        Public ReadOnly Property FirstZkeyVal() As Double
            Get
                FirstZkeyVal = MeshProperties.KeyPntsZ.Item(0).XK
            End Get
        End Property

        Public ReadOnly Property LastZkeyVal() As Double
            Get
                LastZkeyVal = MeshProperties.KeyPntsZ.Item(MeshProperties.KeyPntsZ.Count - 1).XK
            End Get
        End Property

        ''' <summary>
        ''' The dictionary Add runs first and throws on a duplicate lower-cased name, so a duplicate
        ''' never reaches the ordered list. An Overwrite solid is placed right after the run of
        ''' leading Overwrite solids, and any other solid goes at the end.
        ''' </summary>
        Public Sub Solid_Add(ByVal sol As GlbGeom.Solid)
            Solids_Dict_.Add(sol.Name.ToLower, sol)
            If sol.Overwrite = True Then
                ' Counts the leading Overwrite solids. For [A(ow), B(ow), C, D], i stops at 2, so
                ' a new Overwrite solid lands before C, while a non-Overwrite one would be
                ' appended at index 4.
                Dim i As Integer = 0
                For Each s As GlbGeom.Solid In Solids_Ordered_
                    If s.Overwrite = False Then Exit For
                    i += 1
                Next
                Solids_Ordered_.Insert(i, sol)
            Else
                Solids_Ordered_.Add(sol)
            End If
        End Sub

        ''' <summary>
        ''' As in Solid_Add, the dictionary Add happens first, so the counts read below are from
        ''' before the insertion. The result keeps every Overwrite solid ahead of every other solid,
        ''' whatever priority was asked for.
        ''' </summary>
        Public Sub Solid_Insert(ByVal priority As Integer, ByVal sol As GlbGeom.Solid)
            'priority is the new intended priority
            'priority must range from 0 to max integer
            'if r_solid.overwrite = true, then its priority is coerced below all overwrite solids
            'if r_solid.overwrite = false, then its priority must be shifted back 1.
            Solids_Dict_.Add(sol.Name.ToLower, sol)

            If sol.Overwrite = True Then

                ' AndAlso stops evaluation early, so Solid_GetByIndex(priority - 1) runs only when
                ' priority is from 1 to Count - 1. For [A(ow), B(ow), C, D], priority 1 or 2 has
                ' an Overwrite solid just before it and is used as given.
                If priority > 0 AndAlso priority < CMod.Solids.Count AndAlso CMod.Solid_GetByIndex(priority - 1).Overwrite Then
                    Solids_Ordered_.Insert(priority, sol)

                ElseIf priority <= 0 Then
                    ' Zero or negative priority puts the solid at the very front, which is always
                    ' inside the Overwrite run.
                    Solids_Ordered_.Insert(0, sol)

                Else
                    ' Covers a priority past the Overwrite run or past the end. For [A(ow), B(ow),
                    ' C, D] with priority 3, index 2 holds C, so the solid goes at index 2, the
                    ' first non-Overwrite slot; if every solid is Overwrite, it is appended.
                    Dim inserted As Boolean = False
                    For n As Integer = 0 To CMod.Solids.Count - 1
                        If CMod.Solids(n).Overwrite = False Then
                            Solids_Ordered_.Insert(n, sol)
                            inserted = True
                            Exit For
                        End If
                    Next
                    If inserted = False Then
                        Solids_Ordered_.Add(sol)
                    End If
                End If
            Else
                ' A priority past the last index simply appends; for four solids, any priority of
                ' 4 or more lands at index 4.
                If priority > CMod.Solids_Ordered_.Count - 1 Then
                    Solids_Ordered_.Add(sol)
                Else
                    ' i becomes the count of leading Overwrite solids, the lowest slot a
                    ' non-Overwrite solid may take.
                    Dim i As Integer = 0
                    For Each s As GlbGeom.Solid In CMod.Solids
                        If s.Overwrite = False Then Exit For
                        i += 1
                    Next
                    ' Raises the priority so the solid never goes in front of an Overwrite solid.
                    ' For [A(ow), B(ow), C, D], priority 0 or 1 becomes 2 and the solid goes
                    ' before C; negative values are raised the same way.
                    If priority < i Then
                        priority = i
                    End If
                    Solids_Ordered_.Insert(priority, sol)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The dictionary entry is found by the solid's current name, so a name changed without
        ''' Solid_Rename leaves the old key behind. The list removal matches by reference and does
        ''' nothing if the solid is not in it.
        ''' </summary>
        Public Sub Solid_Remove(ByVal sol As GlbGeom.Solid)
            Solids_Dict_.Remove(sol.Name.ToLower)
            Solids_Ordered_.Remove(sol)
        End Sub

        Public Function Solid_GetByName(ByVal name As String) As GlbGeom.Solid
            ' Any exception from the lookup, including a missing key, is replaced by a plain
            ' Exception naming the solid; the original exception is not kept as the inner one.
            Try
                Return Solids_Dict_.Item(name.ToLower)
            Catch ex As Exception
                Throw New Exception("Solid < " & name & " > not found.")
            End Try
        End Function

        Public Function Solid_GetByIndex(ByVal index As Integer) As GlbGeom.Solid
            ' Zero-based priority position; an index outside 0 to Count - 1 throws.
            Return Solids_Ordered_.Item(index)
        End Function

        Public Function Solid_IndexOf(ByVal sol As GlbGeom.Solid) As Integer
            ' Returns -1 when the solid is not in the ordered list.
            Return Solids_Ordered_.IndexOf(sol) 'From 0 to n - 1
        End Function

        Public Function Solid_Exists(ByVal name As String) As Boolean
            ' Lower-casing makes the check case-insensitive, matching how the keys are stored.
            Return Solids_Dict_.ContainsKey(name.ToLower)
        End Function

        ''' <summary>
        ''' Only the dictionary key and the name change; the solid keeps its place in the ordered
        ''' list, so its priority stays the same. The old key is removed and the name set before the
        ''' Add, so a newName that clashes with another solid throws with the solid already out of
        ''' the dictionary; callers should check Solid_Exists(newName) first.
        ''' </summary>
        Public Sub Solid_Rename(ByVal oldName As String, ByVal newName As String, ByVal sol As GlbGeom.Solid)
            Solids_Dict.Remove(oldName.ToLower)
            sol.Name = newName
            Solids_Dict.Add(newName.ToLower, sol)
        End Sub

    End Class 'Model

#End Region

End Module
