' Turns live node, correlation and boundary-condition objects into flat snapshots built only from
' public fields: strings, numbers, flags and string lists, which XmlSerializer can write. Each
' snapshot's Friend constructor copies scalars from the live object inside a With block. It fills
' a name list only when the matching data switch equals 1 or, for geometry, when PlaneSW is
' PlaneSwEnum.No. Linked objects such as parts, frames, materials, functions, tables, surfaces,
' blocks and solids are kept as names or ToString text, never as references, so no object graph is
' captured. Lists a switch leaves unfilled stay Nothing, and XmlSerializer writes no element for a
' null field. With Option Strict Off, source properties are assigned to Byte and Single fields by
' implicit conversion wherever the source type is wider.
Option Strict Off
Option Explicit On


''' <summary>
''' Because GlbXML is a Module, its nested DBModel class and the snapshot classes inside it can be
''' named from elsewhere in the project without the GlbXML qualifier.
''' </summary>
Public Module GlbXML

    Partial Public Class DBModel

        ' This is the Correlation class that is ready to be serialized
        Partial Public Class DBCorrelation

            ' For forced convection

            ' For natural convection

            ' This function creates a DBCorrelation from a Correlation
            Friend Sub New(ByVal corr As GlbBC.Correlation)
                ' The copy checks no switch, so all fourteen coefficients, forced forC0 to forC6
                ' and natural natC0 to natC6, are written along with n, name and type, whichever
                ' kind of correlation this is.
                With corr
                    forC0 = .forC0
                    forC1 = .forC1
                    forC2 = .forC2
                    forC3 = .forC3
                    forC4 = .forC4
                    forC5 = .forC5
                    forC6 = .forC6
                    n = .n
                    name = .Name
                    natC0 = .natC0
                    natC1 = .natC1
                    natC2 = .natC2
                    natC3 = .natC3
                    natC4 = .natC4
                    natC5 = .natC5
                    natC6 = .natC6
                    type = .Type
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the Node class that is ready to be serialized
        <Serializable()> Partial Public Class DBNode

            ' Identification
            Public name As String
            ''' <summary>
            ''' asmName and partName together identify the owning part by name. They come from
            ''' PartPtr.AssemblyPtr.Name and PartPtr.Name, so both pointers must be set before the
            ''' constructor runs, or reading them throws NullReferenceException.
            ''' </summary>
            Public asmName As String
            Public partName As String

            ' Boundary conditions
            Public capacitanceSW As Boolean

            ' General
            Public crdFrmName As String
            ''' <summary>
            ''' Copied as is; the constructor never consults hidden when deciding what else to copy.
            ''' </summary>
            Public hidden As Boolean
            ''' <summary>
            ''' Coordinates are copied straight from X, Y and Z. crdFrmName keeps the frame they are
            ''' given in, stored by name only.
            ''' </summary>
            Public x As Single
            Public y As Single
            Public z As Single

            ' Capacitance
            Public isExternal As Boolean

            ' This is only used when it is not capacitance
            Public fixedTemperature As Boolean
            ''' <summary>
            ''' temperature and tempDataSW are copied for every node, including capacitance nodes
            ''' and nodes whose temperature is not fixed.
            ''' </summary>
            Public temperature As Single
            ''' <summary>
            ''' This and the other DataSW bytes act as gates: only a value of exactly 1 makes the
            ''' constructor build the matching Functs and Tables name lists. Any other value, such
            ''' as 0 or 2, leaves those lists Nothing.
            ''' </summary>
            Public tempDataSW As Byte
            ''' <summary>
            ''' Each list holds the Name of a GlbBC.VarFunct or GlbBC.VarTable, in the order the
            ''' source collection enumerates them, not the objects themselves.
            ''' </summary>
            Public tempFuncts As List(Of String)
            Public tempTables As List(Of String)

            ' Heat
            Public heatFuncts As List(Of String)
            Public heatTables As List(Of String)

            ' Current
            Public currFuncts As List(Of String)
            Public currTables As List(Of String)

            ' Voltage
            Public voltFuncts As List(Of String)
            Public voltTables As List(Of String)

            ' Electrical boundary conditions
            Public setElectrical As Boolean
            ''' <summary>
            ''' setElectrical and setVoltage are copied from blnSetElectrical and blnVoltage. The
            ''' constructor never uses them to skip the current or voltage data that follows.
            ''' </summary>
            Public setVoltage As Boolean
            Public current As Single
            ''' <summary>
            ''' Gates currFuncts and currTables in the same way tempDataSW gates the temperature
            ''' lists.
            ''' </summary>
            Public currDataSW As Byte
            Public voltage As Single
            Public voltDataSW As Byte

            ' This is only used when it is capacitance
            Public volMatSW As Boolean
            Public matName As String
            Public volume As Single
            Public mass As Single
            Public specificHeat As Single
            ''' <summary>
            ''' Filled for every non-fixed node, whether or not it has capacitance.
            ''' Fixed-temperature nodes keep heat at 0 and heatDataSW at 0.
            ''' </summary>
            Public heat As Single
            Public heatDataSW As Byte

            ''' <summary>
            ''' Copies in a fixed order: identity and position first, then temperature, then the
            ''' capacitance and heat block that only non-fixed nodes get, and finally the electrical
            ''' values, which every node gets.
            ''' </summary>
            Friend Sub New(ByVal nod As GlbLink.Node)
                With nod
                    asmName = .PartPtr.AssemblyPtr.Name
                    partName = .PartPtr.Name
                    capacitanceSW = .CapacitanceSW
                    ' CrdFrm must be non-null here. The frame is saved only as its Name.
                    crdFrmName = .CrdFrm.Name
                    hidden = .Hidden
                    name = .Name
                    x = .X
                    y = .Y
                    z = .Z
                    ' The live flag blnExternal is stored under the field isExternal, and
                    ' Fixed_Temperature under fixedTemperature.
                    isExternal = .blnExternal
                    fixedTemperature = .Fixed_Temperature

                    ' The temperature value is read even when DataSW is not 1. The scalar is
                    ' always saved, and only the lists are conditional.
                    temperature = .Temperature.Value
                    tempDataSW = .Temperature.DataSW
                    ' Example: a node with Temperature.DataSW = 1, two functions and no tables
                    ' ends with tempFuncts holding two names and tempTables as an empty list. With
                    ' DataSW = 0, both stay Nothing.
                    If .Temperature.DataSW = 1 Then
                        tempFuncts = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Temperature.Functs
                            tempFuncts.Add(fn.Name)
                        Next
                        ' The tables list is created whenever DataSW is 1, even if Tables is
                        ' empty. An empty list is then serialized, which differs from the Nothing
                        ' left when the switch is off.
                        tempTables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Temperature.Tables
                            tempTables.Add(tab.Name)
                        Next
                    End If

                    ' Fixed-temperature nodes skip this whole block. Example: Fixed_Temperature
                    ' True leaves volMatSW False, matName Nothing, volume, mass and specificHeat
                    ' 0, heat 0, heatDataSW 0 and heatFuncts Nothing.
                    If Not .Fixed_Temperature Then

                        ' Capacitance data is read only for capacitance nodes. A non-capacitance
                        ' node still gets its heat values below.
                        If .CapacitanceSW Then
                            volMatSW = .VolumeMaterialSW
                            ' In the material branch Mat must be set, since its Name is read. In
                            ' the other branch Mat is never touched.
                            If .VolumeMaterialSW Then
                                matName = .Mat.Name
                                volume = .Volume
                            Else
                                mass = .Mass
                                specificHeat = .SpecificHeat
                            End If
                        End If

                        ' Heat.Value and Heat.DataSW are read for every non-fixed node, so Heat
                        ' must be non-null for those nodes even when CapacitanceSW is False.
                        heat = .Heat.Value
                        heatDataSW = .Heat.DataSW
                        If .Heat.DataSW = 1 Then
                            heatFuncts = New List(Of String)
                            For Each fn As GlbBC.VarFunct In .Heat.Functs
                                heatFuncts.Add(fn.Name)
                            Next
                            heatTables = New List(Of String)
                            For Each tab As GlbBC.VarTable In .Heat.Tables
                                heatTables.Add(tab.Name)
                            Next
                        End If
                    End If

                    ' The electrical values are copied for every node, fixed or not, capacitance
                    ' or not. Current and Voltage must therefore always be non-null.
                    setElectrical = .blnSetElectrical
                    setVoltage = .blnVoltage
                    current = .Current.Value
                    currDataSW = .Current.DataSW
                    voltage = .Voltage.Value
                    voltDataSW = .Voltage.DataSW

                    ' The current lists depend only on Current.DataSW, not on setElectrical. A
                    ' node with setElectrical False but Current.DataSW = 1 still carries function
                    ' and table names.
                    If .Current.DataSW = 1 Then
                        currFuncts = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Current.Functs
                            currFuncts.Add(fn.Name)
                        Next
                        currTables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Current.Tables
                            currTables.Add(tab.Name)
                        Next
                    End If

                    ' The voltage lists follow the same rule as the current lists, gated only by
                    ' Voltage.DataSW.
                    If .Voltage.DataSW = 1 Then
                        voltFuncts = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Voltage.Functs
                            voltFuncts.Add(fn.Name)
                        Next
                        voltTables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Voltage.Tables
                            voltTables.Add(tab.Name)
                        Next
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the Temperature Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBTemperature

            ' Identification
            Public name As String

            ' General
            Public dataSW As Byte
            ''' <summary>
            ''' direction, planeSW and geomType are stored as bytes copied from the live properties.
            ''' Where the source is an enum, its underlying value is what gets serialized.
            ''' </summary>
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean ' this is for fixed temperature nodes
            ''' <summary>
            ''' A value equal to PlaneSwEnum.No makes the constructor collect surface, block and
            ''' solid names. Any other value leaves all three lists Nothing.
            ''' </summary>
            Public planeSW As Byte
            Public temperature As Single
            ''' <summary>
            ''' The six bounds x1 to z2 are copied unconditionally, whatever planeSW holds.
            ''' </summary>
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double

            ' Conduction
            Public condSW As Byte
            Public geomType As Byte
            Public thermCoef As Single
            ''' <summary>
            ''' Gates coefFuncts and coefTables independently of dataSW, so either pair of lists can
            ''' be present without the other.
            ''' </summary>
            Public condDataSW As Byte

            ' Data functions and tables
            Public tempFuncts As List(Of String)
            Public tempTables As List(Of String)
            Public coefFuncts As List(Of String)
            Public coefTables As List(Of String)

            ' Defining plane
            Public surfNames As List(Of String)
            Public blkNames As List(Of String)
            Public solNames As List(Of String)

            ''' <summary>
            ''' Copies scalars first, then up to three independently gated groups of lists:
            ''' temperature data, coefficient data and defining geometry.
            ''' </summary>
            Friend Sub New(ByVal temp As BCTemp.Temperature)
                With temp
                    dataSW = .DataSW
                    direction = .Direction
                    hidden = .Hidden
                    include = .Include
                    name = .Name
                    planeSW = .PlaneSW
                    ' The live TempValue becomes the field temperature; the live property names
                    ' differ from the snapshot's field names here.
                    temperature = .TempValue
                    x1 = .X1
                    x2 = .X2
                    y1 = .Y1
                    y2 = .Y2
                    z1 = .Z1
                    z2 = .Z2
                    condSW = .CondSW
                    geomType = .GeomType
                    ' ThermCoef must be non-null, since both its Value and its DataSW are read
                    ' without a check.
                    thermCoef = .ThermCoef.Value
                    condDataSW = .ThermCoef.DataSW

                    ' The temperature lists come from the condition's own Functs and Tables. The
                    ' coefficient lists below come from ThermCoef's Functs and Tables.
                    If .DataSW = 1 Then
                        tempFuncts = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Functs
                            tempFuncts.Add(fn.Name)
                        Next
                        tempTables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Tables
                            tempTables.Add(tab.Name)
                        Next
                    End If

                    ' Example: DataSW = 0 and ThermCoef.DataSW = 1 gives tempFuncts and tempTables
                    ' as Nothing, with coefFuncts and coefTables filled.
                    If .ThermCoef.DataSW = 1 Then
                        coefFuncts = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .ThermCoef.Functs
                            coefFuncts.Add(fn.Name)
                        Next
                        coefTables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .ThermCoef.Tables
                            coefTables.Add(tab.Name)
                        Next
                    End If

                    ' When PlaneSW is No, all three geometry lists are created, even if some
                    ' source collections are empty. Otherwise all three stay Nothing.
                    If .PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                        surfNames = New List(Of String)
                        For Each srf As GlbSurface.Surface In .Surfaces
                            surfNames.Add(srf.ToString)
                        Next
                        blkNames = New List(Of String)
                        For Each blk As GlbBlk.Block In .Blocks
                            blkNames.Add(blk.ToString)
                        Next
                        solNames = New List(Of String)
                        For Each sol As GlbGeom.Solid In .Solids
                            solNames.Add(sol.Name)
                        Next
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the Current Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBCurrent

            ' Identification
            Public name As String

            ' General
            Public current As Single
            Public dataSW As Byte
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public geomType As Byte

            ' Data functions and tables
            Public functs As List(Of String)
            Public tables As List(Of String)

            ' Defining plane
            Public surfNames As List(Of String)
            Public blkNames As List(Of String)
            Public solNames As List(Of String)

            ''' <summary>
            ''' Follows the same pattern as DBTemperature, without the conduction part: scalars,
            ''' then DataSW-gated names, then PlaneSW-gated geometry names.
            ''' </summary>
            Friend Sub New(ByVal curr As BCCurrent.Current)
                With curr
                    current = .CurrentValue
                    dataSW = .DataSW
                    direction = .Direction
                    hidden = .Hidden
                    include = .Include
                    name = .Name
                    planeSW = .PlaneSW
                    x1 = .X1
                    x2 = .X2
                    y1 = .Y1
                    y2 = .Y2
                    z1 = .Z1
                    z2 = .Z2
                    geomType = .GeomType
                    ' Only DataSW = 1 builds the lists, and both are created together, even when
                    ' one source collection is empty.
                    If .DataSW = 1 Then
                        functs = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Functs
                            functs.Add(fn.Name)
                        Next
                        tables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Tables
                            tables.Add(tab.Name)
                        Next
                    End If
                    ' Surfaces and blocks are stored by ToString and solids by Name, exactly as in
                    ' DBTemperature.
                    If .PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                        surfNames = New List(Of String)
                        For Each srf As GlbSurface.Surface In .Surfaces
                            surfNames.Add(srf.ToString)
                        Next
                        blkNames = New List(Of String)
                        For Each blk As GlbBlk.Block In .Blocks
                            blkNames.Add(blk.ToString)
                        Next
                        solNames = New List(Of String)
                        For Each sol As GlbGeom.Solid In .Solids
                            solNames.Add(sol.Name)
                        Next
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the HeatedVolume Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBHeatedVolume

            ' Identification
            Public name As String

            ' General
            Public dataSW As Byte
            Public heat As Single
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte
            ''' <summary>
            ''' totVolSW and blnDistribute are plain copies. The constructor does not use them to
            ''' choose what else to store.
            ''' </summary>
            Public totVolSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            ''' <summary>
            ''' Chooses the geometry kind. When True only blkNames is filled; when False only
            ''' solNames is filled. The two are never filled together.
            ''' </summary>
            Public blnBlocks As Boolean
            Public blnDistribute As Boolean

            ' Data functions and tables
            Public functs As List(Of String)
            Public tables As List(Of String)

            ' Defining solids or blocks
            Public blkNames As List(Of String)
            Public solNames As List(Of String)

            ''' <summary>
            ''' Unlike the surface-based conditions, this one has no surface list, and its geometry
            ''' is one of blocks or solids, picked by blnBlocks.
            ''' </summary>
            Friend Sub New(ByVal hvol As BCHeatedVolume.HeatedVolume)
                With hvol
                    dataSW = .DataSW
                    ' The live Heat is a plain value here rather than an object carrying its own
                    ' DataSW; the lists use this condition's own DataSW.
                    heat = .Heat
                    hidden = .Hidden
                    include = .Include
                    name = .Name
                    planeSW = .PlaneSW
                    totVolSW = .TotVolSW
                    x1 = .X1
                    x2 = .X2
                    y1 = .Y1
                    y2 = .Y2
                    z1 = .Z1
                    z2 = .Z2
                    blnBlocks = .blnBlocks
                    blnDistribute = .blnDistribute
                    If .DataSW = 1 Then
                        functs = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Functs
                            functs.Add(fn.Name)
                        Next
                        tables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Tables
                            tables.Add(tab.Name)
                        Next
                    End If
                    ' Example: PlaneSW = No with blnBlocks False gives solNames filled and
                    ' blkNames Nothing. With PlaneSW not No, both stay Nothing, whatever blnBlocks
                    ' holds.
                    If .PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                        If .blnBlocks Then
                            blkNames = New List(Of String)
                            For Each blk As GlbBlk.Block In .Blocks
                                blkNames.Add(blk.ToString)
                            Next
                        Else
                            solNames = New List(Of String)
                            For Each sol As GlbGeom.Solid In .Solids
                                solNames.Add(sol.Name)
                            Next
                        End If
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the HeatFlux Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBHeatFlux

            ' Identification
            Public name As String

            ' General
            Public dataSW As Byte
            Public direction As Byte
            ''' <summary>
            ''' Holds the flux value copied from the live HFlux property.
            ''' </summary>
            Public hFlux As Single
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double

            ' Data functions and tables
            Public functs As List(Of String)
            Public tables As List(Of String)

            ' Defining surfaces
            Public surfNames As List(Of String)

            Friend Sub New(ByVal hflux As BCHeatFlux.HeatFlux)
                With hflux
                    dataSW = .DataSW
                    direction = .Direction
                    ' Me is required. VB names are case-insensitive, so a bare hFlux inside this
                    ' constructor would name the parameter hflux, not this field.
                    Me.hFlux = .HFlux
                    hidden = .Hidden
                    include = .Include
                    name = .Name
                    planeSW = .PlaneSW
                    x1 = .X1
                    x2 = .X2
                    y1 = .Y1
                    y2 = .Y2
                    z1 = .Z1
                    z2 = .Z2
                    If .DataSW = 1 Then
                        functs = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Functs
                            functs.Add(fn.Name)
                        Next
                        tables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Tables
                            tables.Add(tab.Name)
                        Next
                    End If
                    ' Surface names come from TSurfaces rather than Surfaces, and only surfaces
                    ' are kept. This condition has no block or solid lists.
                    If .PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                        surfNames = New List(Of String)
                        For Each surf As GlbSurface.Surface In .TSurfaces
                            surfNames.Add(surf.ToString)
                        Next
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the Radiation Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBRadiation

            ' Identification
            Public name As String

            ' General
            Public dataSW As Byte
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            ''' <summary>
            ''' emissivity, tAmbient and viewFactor are plain copies. Only the view factor has its
            ''' own data switch, dataVFSW.
            ''' </summary>
            Public emissivity As Single
            Public tAmbient As Single
            Public viewFactor As Single
            ''' <summary>
            ''' Gates vFuncts and vTables, separately from dataSW, which gates functs and tables.
            ''' </summary>
            Public dataVFSW As Byte

            ' Data functions and tables
            Public functs As List(Of String)
            Public tables As List(Of String)
            Public vFuncts As List(Of String)
            Public vTables As List(Of String)

            ' Defining surfaces
            Public surfNames As List(Of String)

            ''' <summary>
            ''' Two independent list groups are built, one for the main data and one for the view
            ''' factor, followed by the TSurfaces names when PlaneSW is No.
            ''' </summary>
            Friend Sub New(ByVal rad As BCRadiation.Radiation)
                With rad
                    dataSW = .DataSW
                    direction = .Direction
                    hidden = .Hidden
                    include = .Include
                    name = .Name
                    planeSW = .PlaneSW
                    x1 = .X1
                    x2 = .X2
                    y1 = .Y1
                    y2 = .Y2
                    z1 = .Z1
                    z2 = .Z2
                    emissivity = .Emissivity
                    tAmbient = .Tambient
                    viewFactor = .ViewFactor
                    dataVFSW = .DataVFSW
                    If .DataSW = 1 Then
                        functs = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Functs
                            functs.Add(fn.Name)
                        Next
                        tables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Tables
                            tables.Add(tab.Name)
                        Next
                    End If
                    ' Example: DataSW = 1 and DataVFSW = 0 leaves functs and tables filled but
                    ' vFuncts and vTables as Nothing.
                    If .DataVFSW = 1 Then
                        vFuncts = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .VFuncts
                            vFuncts.Add(fn.Name)
                        Next
                        vTables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .VTables
                            vTables.Add(tab.Name)
                        Next
                    End If
                    If .PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                        surfNames = New List(Of String)
                        For Each surf As GlbSurface.Surface In .TSurfaces
                            surfNames.Add(surf.ToString)
                        Next
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the Resistance Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBResistance

            ' Identification
            Public name As String

            ' General
            Public dataSW As Byte
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            ''' <summary>
            ''' resist and thermElecSW are copied as stored. The resistance value has no separate
            ''' data switch; dataSW gates the only lists this class has.
            ''' </summary>
            Public resist As Single
            Public thermElecSW As Byte

            ' Data functions and tables
            Public functs As List(Of String)
            Public tables As List(Of String)

            ' Defining surfaces
            Public surfNames As List(Of String)

            ''' <summary>
            ''' Follows the HeatFlux layout: scalars, DataSW-gated names, then TSurfaces names when
            ''' PlaneSW is No.
            ''' </summary>
            Friend Sub New(ByVal res As BCResist.Resistance)
                With res
                    dataSW = .DataSW
                    direction = .Direction
                    hidden = .Hidden
                    include = .Include
                    name = .Name
                    planeSW = .PlaneSW
                    x1 = .X1
                    x2 = .X2
                    y1 = .Y1
                    y2 = .Y2
                    z1 = .Z1
                    z2 = .Z2
                    resist = .Resist
                    thermElecSW = .ThermElecSW
                    If .DataSW = 1 Then
                        functs = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Functs
                            functs.Add(fn.Name)
                        Next
                        tables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Tables
                            tables.Add(tab.Name)
                        Next
                    End If
                    ' Only surfaces are recorded, taken from TSurfaces as their ToString text.
                    If .PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                        surfNames = New List(Of String)
                        For Each surf As GlbSurface.Surface In .TSurfaces
                            surfNames.Add(surf.ToString)
                        Next
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the Velocity Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBVelocity

            ' Identification
            Public name As String

            ' General
            Public dataSW As Byte
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            ''' <summary>
            ''' velocity holds VelocityValue. xVec, yVec and zVec are copied as three separate
            ''' components, with no check on their size or length.
            ''' </summary>
            Public velocity As Single
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public xVec As Single
            Public yVec As Single
            Public zVec As Single

            ' Data functions and tables
            Public functs As List(Of String)
            Public tables As List(Of String)

            ''' <summary>
            ''' This class has no planeSW field and no geometry lists, so besides the scalars it
            ''' only collects DataSW-gated function and table names.
            ''' </summary>
            Friend Sub New(ByVal vel As BCVelocity.Velocity)
                With vel
                    dataSW = .DataSW
                    direction = .Direction
                    hidden = .Hidden
                    include = .Include
                    name = .Name
                    velocity = .VelocityValue
                    x1 = .X1
                    x2 = .X2
                    xVec = .XVec
                    y1 = .Y1
                    y2 = .Y2
                    yVec = .YVec
                    z1 = .Z1
                    z2 = .Z2
                    zVec = .ZVec
                    ' As in the other classes, both lists are created together only when DataSW is
                    ' exactly 1.
                    If .DataSW = 1 Then
                        functs = New List(Of String)
                        For Each fn As GlbBC.VarFunct In .Functs
                            functs.Add(fn.Name)
                        Next
                        tables = New List(Of String)
                        For Each tab As GlbBC.VarTable In .Tables
                            tables.Add(tab.Name)
                        Next
                    End If
                End With
            End Sub

            ' This is required in order to create an XMLSerializer
            Public Sub New()
            End Sub

        End Class

        ' This is the Voltage Boundary Condition class that is ready to be serialized
        <Serializable()> Partial Public Class DBVoltage

            ' Identification
            Public name As String

            ' General
            Public dataSW As Byte
            Public direction As Byte
            Public voltage As Single
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public geomType As Byte
            ''' <summary>
            ''' resistance has its own switch, resDataSW, and its own lists, resFuncts and
            ''' resTables. These parallel dataSW, functs and tables for the voltage value.
            ''' </summary>
            Public resistance As Single
            Public resDataSW As Byte

            ' Data functions and tables
            Public functs As List(Of String)
            Public tables As List(Of String)
            Public resFuncts As List(Of String)
            Public resTables As List(Of String)

            ' Defining plane
            Public surfNames As List(Of String)
            Public blkNames As List(Of String)
            Public solNames As List(Of String)

        End Class

    End Class

End Module
