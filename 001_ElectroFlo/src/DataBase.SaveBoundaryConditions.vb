' Writes the model's boundary conditions from the CMod collections to the database through typed
' table adapters, all on MDI3D.OleDbConnection2. Each Save method creates its adapter and a fresh
' DataTable and calls the adapter's parameterless Delete query. It then builds one row per object
' and calls Update, which inserts the added rows, followed by AcceptChanges. Every method except
' the radiation one also appends rows to the class-level tables DTBC, DTBCFunct, DTBCTable,
' DTBCSurf and DTBCBlock. Those rows are keyed by BCName plus BCType, the object's runtime type
' name. These methods only add rows to those shared tables and never call Update on them.
Imports ElectroFlo.dsEFlo
Imports System.Data.OleDb
Imports ElectroFlo.dsEFloTableAdapters
Imports System.Data.SqlClient
Imports ElectroFlo.dsEFlo.ConstraintDataTable

Partial Module GlbDataBase

    Partial Class DataBase

#Region "Boundary Conditions"

        ''' <summary>
        ''' Stores each radiation plane with its emissivity, material name and the bounding box of
        ''' the plane. The whole body sits in one Try, so any failure in Delete, row building or
        ''' Update only prints a warning and does not stop the caller. Rows already inserted or
        ''' deleted before the failure stay as they are.
        ''' </summary>
        Private Sub SaveRadiationNetworkToDB()

            'Save radiation network to data base
            Dim DTRadNetwork As RadiationNetworkDataTable
            Dim DARadNetwork As RadiationNetworkTableAdapter
            Dim TMat As GlbBC.PlaneMatEms
            Dim DRRadNetwork As RadiationNetworkRow
            Try
                DARadNetwork = New RadiationNetworkTableAdapter
                ' The adapter must be bound to the shared connection before Delete or Update runs,
                ' or those calls would use its default connection.
                DARadNetwork.Connection = MDI3D.OleDbConnection2
                DTRadNetwork = New RadiationNetworkDataTable

                ' Delete runs before any rows are built, so the table is already cleared through
                ' this query when a later step fails.
                DARadNetwork.Delete()

                For Each TMat In CMod.BCRadiationNetworkPlanes
                    DRRadNetwork = DTRadNetwork.NewRadiationNetworkRow()
                    With DRRadNetwork
                        .Direction = CByte(TMat.Pln.Direction)
                        .Emissivity = TMat.Emiss
                        ' ID is the plane's position in the list, found by a linear search for
                        ' each item. If the same object appears twice, IndexOf returns the first
                        ' position, so both rows get the same ID.
                        .ID = CMod.BCRadiationNetworkPlanes.IndexOf(TMat)
                        ' A plane without a material makes TMat.Mat.Name throw. The exception is
                        ' caught here and the row is stored with an empty material name.
                        Try
                            .MatName = TMat.Mat.Name
                        Catch ex As Exception
                            .MatName = ""
                        End Try

                        'Locate Plane
                        Select Case TMat.Pln.Direction
                            ' A plane carries only one coordinate on its normal axis, so that
                            ' value is written to both ends of the box. For example, an X plane at
                            ' X=5 spanning Y 0..2 and Z 1..3 becomes X1=X2=5, Y1=0, Y2=2, Z1=1,
                            ' Z2=3. The cast assumes Direction matches the plane's class; a
                            ' mismatch throws and lands in the outer Catch.
                            Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                Dim TPln As XPlane = CType(TMat.Pln, XPlane)
                                .X1 = TPln.X : .X2 = TPln.X : .Y1 = TPln.Y1 : .Y2 = TPln.Y2
                                .Z1 = TPln.Z1 : .Z2 = TPln.Z2
                            Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                Dim TPln As YPlane = CType(TMat.Pln, YPlane)
                                .X1 = TPln.X1 : .X2 = TPln.X2 : .Y1 = TPln.Y : .Y2 = TPln.Y
                                .Z1 = TPln.Z1 : .Z2 = TPln.Z2
                            Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                Dim TPln As ZPlane = CType(TMat.Pln, ZPlane)
                                .X1 = TPln.X1 : .X2 = TPln.X2 : .Y1 = TPln.Y1 : .Y2 = TPln.Y2
                                .Z1 = TPln.Z : .Z2 = TPln.Z
                        End Select

                    End With
                    ' Rows.Add gives the row the Added state, which is what makes the later Update
                    ' issue an insert for it.
                    DTRadNetwork.Rows.Add(DRRadNetwork)
                Next

                DARadNetwork.Update(DTRadNetwork)
                ' After Update, AcceptChanges marks every row Unchanged, so the table holds no
                ' pending changes.
                DTRadNetwork.AcceptChanges()
            Catch ex As Exception
                ' A single generic warning covers every failure point, including a bad plane cast
                ' and a rejected insert.
                User.PrintWarn("Radiation Network not saved correctly")
            End Try

        End Sub

        ''' <summary>
        ''' Saves each point source plus its shared-table rows. It has no Try, so an exception
        ''' propagates to the caller after Delete may already have run. Rows already added to the
        ''' shared tables stay there.
        ''' </summary>
        Private Sub SavePointSourcesToDB()

            'Save point sources to data base
            Dim DTPointSources As PointSourceDataTable
            ' The adapter is created with New at its declaration, and its connection is set just
            ' below before any query runs.
            Dim DAPointSource As New PointSourceTableAdapter
            Dim DRPointSource As PointSourceRow
            Dim PO As BCPointSource.PointSource
            Dim DRBC As BCRow, DRBCBlock As BCBlockRow
            Dim DRBCTable As BCTableRow, DRBCFunct As BCFunctRow
            DAPointSource.Connection = MDI3D.OleDbConnection2
            DTPointSources = New PointSourceDataTable

            DAPointSource.Delete()
            ' Iterates the collection's Values, so rows follow that collection's enumeration
            ' order, and keys are not stored.
            For Each PO In CMod.BCPointSources.Values
                DRPointSource = DTPointSources.NewPointSourceRow

                'Add attributes to point source row
                DRPointSource.DataSW = PO.DataSW
                ' Hidden and Include are stored as text through CStr, not as typed flags.
                DRPointSource.Hidden = CStr(PO.Hidden)
                DRPointSource.Include = CStr(PO.Include)
                DRPointSource.Name = PO.Name
                DRPointSource.PlaneSW = PO.PlaneSW
                ' Type holds the runtime class name. The same string is used below as BCType, so
                ' the link between tables relies on the class name staying stable.
                DRPointSource.Type = PO.GetType.Name
                DRPointSource.Unit = PO.Unit
                DRPointSource.X1 = PO.X1 : DRPointSource.X2 = PO.X2 : DRPointSource.Y1 = PO.Y1
                DRPointSource.Y2 = PO.Y2 : DRPointSource.Z1 = PO.Z1 : DRPointSource.Z2 = PO.Z2
                ' CByte throws an OverflowException for values outside 0..255, which aborts the
                ' whole save.
                DRPointSource.SourceSW = CByte(PO.SourceSW)
                DRPointSource.PointSource = PO.SourceValue

                'Add nodes to point sources
                If PO.PlaneSW = 2 Then
                    Dim Str As String = ""
                    For Each Nd As Node In PO.Nodes
                        Str &= Nd.Name & " "
                    Next
                    Str = Str.TrimEnd(" "c)
                    DRPointSource.Node = Str
                Else
                    DRPointSource.Node = ""
                End If

                'Add attributes to point source row
                DTPointSources.Rows.Add(DRPointSource)

                'Add Boundary Condition Row
                DRBC = DTBC.NewBCRow : DRBC.Name = PO.Name : DRBC.Type = PO.GetType.Name
                ' Each object gets one row in the shared BC table, whatever its DataSW or PlaneSW.
                DTBC.Rows.Add(DRBC)

                'Add variables
                If PO.DataSW = 1 Then
                    ' When DataSW is 1, the source refers to variable functions and tables by
                    ' name. Each one gets a link row with FunType or TabType 0, and only the name
                    ' is stored, not the function or table itself.
                    For Each VFun As VarFunct In PO.Functs
                        DRBCFunct = DTBCFunct.NewBCFunctRow
                        DRBCFunct.BCName = PO.Name : DRBCFunct.BCType = PO.GetType.Name
                        DRBCFunct.FunctionName = VFun.Name : DRBCFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRBCFunct)
                    Next
                    For Each VTab As VarTable In PO.Tables
                        DRBCTable = DTBCTable.NewBCTableRow
                        DRBCTable.BCName = PO.Name : DRBCTable.BCType = PO.GetType.Name
                        DRBCTable.TableName = VTab.Name : DRBCTable.TabType = 0
                        DTBCTable.Rows.Add(DRBCTable)
                    Next
                End If

                ' Only PlaneSW = 0 sources record the blocks they cover. Each is stored as solid
                ' name plus block ID, and CShort throws if an ID exceeds the Short range.
                If PO.PlaneSW = 0 Then
                    For Each BlkBC As GlbBlk.Block In PO.Blocks
                        DRBCBlock = DTBCBlock.NewBCBlockRow
                        DRBCBlock.BCName = PO.Name : DRBCBlock.BCType = PO.GetType.Name
                        DRBCBlock.SolidName = BlkBC.Solid.Name : DRBCBlock.BlockID = CShort(BlkBC.ID)
                        DTBCBlock.Rows.Add(DRBCBlock)
                    Next
                End If

            Next

            ' Only the PointSource table is written here. The BC link rows added above stay
            ' pending in their own tables.
            DAPointSource.Update(DTPointSources)
            DTPointSources.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves heat fluxes in the same pattern as point sources, but the geometry is given as
        ''' block surfaces instead of blocks. There is no Try, so failures propagate.
        ''' </summary>
        Private Sub SaveHeatFluxesToDB()

            'Save HeatFluxes to data base
            Dim DTHeatFluxs As HeatFluxDataTable
            Dim DAHeatFlux As New HeatFluxTableAdapter
            Dim DRHeatFlux As HeatFluxRow
            Dim PO As BCHeatFlux.HeatFlux
            Dim DRBC As BCRow, DRBCSurf As BCSurfRow
            Dim DRBCTable As BCTableRow, DRBCFunct As BCFunctRow

            DAHeatFlux.Connection = MDI3D.OleDbConnection2
            DTHeatFluxs = New HeatFluxDataTable

            DAHeatFlux.Delete()
            ' One HeatFlux row, one BC row and any link rows are produced for each entry in
            ' Values.
            For Each PO In CMod.BCHeatFluxes.Values
                DRHeatFlux = DTHeatFluxs.NewHeatFluxRow

                'Add attributes to HeatFlux row
                DRHeatFlux.DataSW = PO.DataSW
                ' The flux direction is narrowed with CByte, so it must fit in 0..255.
                DRHeatFlux.Direction = CByte(PO.Direction)
                DRHeatFlux.HFlux = PO.HFlux
                DRHeatFlux.Hidden = CStr(PO.Hidden)
                DRHeatFlux.Include = CStr(PO.Include)
                DRHeatFlux.Name = PO.Name
                DRHeatFlux.PlaneSW = PO.PlaneSW
                DRHeatFlux.Type = PO.GetType.Name
                DRHeatFlux.Unit = PO.Unit
                DRHeatFlux.X1 = PO.X1 : DRHeatFlux.X2 = PO.X2 : DRHeatFlux.Y1 = PO.Y1
                DRHeatFlux.Y2 = PO.Y2 : DRHeatFlux.Z1 = PO.Z1 : DRHeatFlux.Z2 = PO.Z2

                'Add Attributes
                DTHeatFluxs.Rows.Add(DRHeatFlux)

                'Add Boundary Condition Row
                DRBC = DTBC.NewBCRow : DRBC.Name = PO.Name : DRBC.Type = PO.GetType.Name
                DTBC.Rows.Add(DRBC)

                'Add variables
                If PO.DataSW = 1 Then
                    For Each VFun As VarFunct In PO.Functs
                        DRBCFunct = DTBCFunct.NewBCFunctRow
                        DRBCFunct.BCName = PO.Name : DRBCFunct.BCType = PO.GetType.Name
                        DRBCFunct.FunctionName = VFun.Name : DRBCFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRBCFunct)
                    Next
                    For Each VTab As VarTable In PO.Tables
                        DRBCTable = DTBCTable.NewBCTableRow
                        DRBCTable.BCName = PO.Name : DRBCTable.BCType = PO.GetType.Name
                        DRBCTable.TableName = VTab.Name : DRBCTable.TabType = 0
                        DTBCTable.Rows.Add(DRBCTable)
                    Next
                End If

                ' For PlaneSW = 0, each surface in TSurfaces is identified by its block's solid
                ' name, its block ID and its face direction.
                If PO.PlaneSW = 0 Then
                    For Each SurfBC As Surface In PO.TSurfaces
                        DRBCSurf = DTBCSurf.NewBCSurfRow
                        DRBCSurf.BCName = PO.Name : DRBCSurf.BCType = PO.GetType.Name
                        DRBCSurf.BlockID = CShort(SurfBC.Block.ID) : DRBCSurf.SolidName = SurfBC.Block.Solid.Name
                        ' The direction is stored as the enum member's name, not its number.
                        ' Enum.GetName returns Nothing for a value that is not a defined member.
                        DRBCSurf.Direction = System.Enum.GetName(GetType(SurfDirEnum), SurfBC.Direction)
                        DTBCSurf.Rows.Add(DRBCSurf)
                    Next
                End If

            Next

            ' Update inserts the HeatFlux rows only. Surface and BC rows wait in the shared
            ' tables.
            DAHeatFlux.Update(DTHeatFluxs)
            DTHeatFluxs.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves heated volumes. Besides the common attributes, it stores TotVolSW, blnBlocks and
        ''' blnDistribute, and the geometry is either specific blocks or whole solids.
        ''' </summary>
        Private Sub SaveHeatedVolumesToDB()

            'Save HeatedVolumes to data base
            Dim DTHeatedVolumes As HeatedVolumeDataTable
            Dim DAHeatedVolume As New HeatedVolumeTableAdapter
            Dim DRHeatedVolume As HeatedVolumeRow
            Dim PO As BCHeatedVolume.HeatedVolume
            Dim DRBC As BCRow, DRBCBlock As BCBlockRow
            Dim DRBCTable As BCTableRow, DRBCFunct As BCFunctRow

            DAHeatedVolume.Connection = MDI3D.OleDbConnection2
            DTHeatedVolumes = New HeatedVolumeDataTable

            DAHeatedVolume.Delete()
            ' As in the other methods, each object yields its own row, one BC row and optional
            ' link rows, and nothing here is wrapped in Try.
            For Each PO In CMod.BCHeatedVolumes.Values
                DRHeatedVolume = DTHeatedVolumes.NewHeatedVolumeRow

                'Add attributes to HeatedVolume row
                DRHeatedVolume.DataSW = PO.DataSW
                DRHeatedVolume.Heat = PO.Heat
                DRHeatedVolume.Hidden = CStr(PO.Hidden)
                DRHeatedVolume.Include = CStr(PO.Include)
                DRHeatedVolume.Name = PO.Name
                DRHeatedVolume.PlaneSW = PO.PlaneSW
                DRHeatedVolume.TotVolSW = PO.TotVolSW
                DRHeatedVolume.Type = PO.GetType.Name
                DRHeatedVolume.Unit = PO.Unit
                DRHeatedVolume.X1 = PO.X1 : DRHeatedVolume.X2 = PO.X2 : DRHeatedVolume.Y1 = PO.Y1
                DRHeatedVolume.Y2 = PO.Y2 : DRHeatedVolume.Z1 = PO.Z1 : DRHeatedVolume.Z2 = PO.Z2
                ' blnBlocks is saved in the row because it decides below which kind of BCBlock
                ' rows describe the volume.
                DRHeatedVolume.blnBlocks = PO.blnBlocks
                DRHeatedVolume.blnDistribute = PO.blnDistribute

                'Add Attributes
                DTHeatedVolumes.Rows.Add(DRHeatedVolume)

                'Add Boundary Condition Row
                DRBC = DTBC.NewBCRow : DRBC.Name = PO.Name : DRBC.Type = PO.GetType.Name
                DTBC.Rows.Add(DRBC)

                'Add variables
                If PO.DataSW = 1 Then
                    For Each VFun As VarFunct In PO.Functs
                        DRBCFunct = DTBCFunct.NewBCFunctRow
                        DRBCFunct.BCName = PO.Name : DRBCFunct.BCType = PO.GetType.Name
                        DRBCFunct.FunctionName = VFun.Name : DRBCFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRBCFunct)
                    Next
                    For Each VTab As VarTable In PO.Tables
                        DRBCTable = DTBCTable.NewBCTableRow
                        DRBCTable.BCName = PO.Name : DRBCTable.BCType = PO.GetType.Name
                        DRBCTable.TableName = VTab.Name : DRBCTable.TabType = 0
                        DTBCTable.Rows.Add(DRBCTable)
                    Next
                End If

                ' Geometry rows are written only for PlaneSW = 0. blnBlocks then chooses between
                ' listing individual blocks or whole solids, and a volume never gets both.
                If PO.PlaneSW = 0 Then
                    If PO.blnBlocks Then
                        For Each BlkBC As GlbBlk.Block In PO.Blocks
                            DRBCBlock = DTBCBlock.NewBCBlockRow
                            DRBCBlock.BCName = PO.Name : DRBCBlock.BCType = PO.GetType.Name
                            DRBCBlock.SolidName = BlkBC.Solid.Name : DRBCBlock.BlockID = CShort(BlkBC.ID)
                            DTBCBlock.Rows.Add(DRBCBlock)
                        Next
                    Else
                        ' Whole-solid entries reuse the BCBlock table with BlockID 0, while
                        ' currents and temperatures use -1. A reader of BCBlock must therefore
                        ' interpret BlockID together with BCType.
                        For Each Sld As GlbGeom.Solid In PO.Solids
                            DRBCBlock = DTBCBlock.NewBCBlockRow
                            DRBCBlock.BCName = PO.Name : DRBCBlock.BCType = PO.GetType.Name
                            DRBCBlock.SolidName = Sld.Name : DRBCBlock.BlockID = 0
                            DTBCBlock.Rows.Add(DRBCBlock)
                        Next
                    End If
                End If
            Next

            DAHeatedVolume.Update(DTHeatedVolumes)
            DTHeatedVolumes.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves currents. For PlaneSW = 0 a current may list surfaces, blocks and whole solids at
        ''' the same time, and all three are written.
        ''' </summary>
        Private Sub SaveCurrentsToDB()

            'Save Currents to data base
            Dim DTCurrents As CurrentDataTable
            Dim DACurrent As New CurrentTableAdapter
            Dim DRCurrent As CurrentRow
            Dim PO As BCCurrent.Current
            Dim DRBC As BCRow, DRBCSurf As BCSurfRow, DRBCBlock As BCBlockRow
            Dim DRBCTable As BCTableRow, DRBCFunct As BCFunctRow

            DACurrent.Connection = MDI3D.OleDbConnection2
            DTCurrents = New CurrentDataTable

            DACurrent.Delete()
            For Each PO In CMod.BCCurrents.Values
                DRCurrent = DTCurrents.NewCurrentRow

                'Add attributes to Current row
                DRCurrent.Current = PO.CurrentValue
                DRCurrent.DataSW = PO.DataSW
                ' Direction and GeomType are both narrowed with CByte, so each must fit in 0..255.
                DRCurrent.Direction = CByte(PO.Direction)
                DRCurrent.Hidden = CStr(PO.Hidden)
                DRCurrent.Include = CStr(PO.Include)
                DRCurrent.Name = PO.Name
                DRCurrent.PlaneSW = PO.PlaneSW
                DRCurrent.Type = PO.GetType.Name
                DRCurrent.Unit = PO.Unit
                DRCurrent.X1 = PO.X1 : DRCurrent.X2 = PO.X2 : DRCurrent.Y1 = PO.Y1
                DRCurrent.Y2 = PO.Y2 : DRCurrent.Z1 = PO.Z1 : DRCurrent.Z2 = PO.Z2
                DRCurrent.GeomType = CByte(PO.GeomType)

                'Add Attributes
                DTCurrents.Rows.Add(DRCurrent)

                'Add Boundary Condition Row
                DRBC = DTBC.NewBCRow : DRBC.Name = PO.Name : DRBC.Type = PO.GetType.Name
                DTBC.Rows.Add(DRBC)

                'Add variables
                If PO.DataSW = 1 Then
                    For Each VFun As VarFunct In PO.Functs
                        DRBCFunct = DTBCFunct.NewBCFunctRow
                        DRBCFunct.BCName = PO.Name : DRBCFunct.BCType = PO.GetType.Name
                        DRBCFunct.FunctionName = VFun.Name : DRBCFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRBCFunct)
                    Next
                    For Each VTab As VarTable In PO.Tables
                        DRBCTable = DTBCTable.NewBCTableRow
                        DRBCTable.BCName = PO.Name : DRBCTable.BCType = PO.GetType.Name
                        DRBCTable.TableName = VTab.Name : DRBCTable.TabType = 0
                        DTBCTable.Rows.Add(DRBCTable)
                    Next
                End If

                ' Surfaces, blocks and solids are written in that order into two shared tables.
                ' Surfaces go to BCSurf, and both blocks and solids go to BCBlock.
                If PO.PlaneSW = 0 Then
                    For Each SurfBC As Surface In PO.Surfaces
                        DRBCSurf = DTBCSurf.NewBCSurfRow
                        DRBCSurf.BCName = PO.Name : DRBCSurf.BCType = PO.GetType.Name
                        DRBCSurf.BlockID = CShort(SurfBC.Block.ID) : DRBCSurf.SolidName = SurfBC.Block.Solid.Name
                        DRBCSurf.Direction = System.Enum.GetName(GetType(SurfDirEnum), SurfBC.Direction)
                        DTBCSurf.Rows.Add(DRBCSurf)
                    Next

                    For Each BlkBC As GlbBlk.Block In PO.Blocks
                        DRBCBlock = DTBCBlock.NewBCBlockRow
                        DRBCBlock.BCName = PO.Name : DRBCBlock.BCType = PO.GetType.Name
                        DRBCBlock.SolidName = BlkBC.Solid.Name : DRBCBlock.BlockID = CShort(BlkBC.ID)
                        DTBCBlock.Rows.Add(DRBCBlock)
                    Next

                    ' A solid is stored with BlockID -1 so that it can be told apart from block
                    ' rows under the same BCName, since real block IDs come from CShort(ID).
                    For Each Sld As Solid In PO.Solids
                        DRBCBlock = DTBCBlock.NewBCBlockRow
                        DRBCBlock.BCName = PO.Name : DRBCBlock.BCType = PO.GetType.Name
                        DRBCBlock.SolidName = Sld.Name : DRBCBlock.BlockID = -1
                        DTBCBlock.Rows.Add(DRBCBlock)
                    Next

                End If

            Next

            ' Update writes only the Current table, and AcceptChanges then clears its pending
            ' state.
            DACurrent.Update(DTCurrents)
            DTCurrents.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves temperatures like currents. It also stores the thermal coefficient's value and
        ''' DataSW, and adds a second set of function and table links for that coefficient.
        ''' </summary>
        Private Sub SaveTemperaturesToDB()

            'Save temperatures to data base
            Dim DTTemperatures As TemperatureDataTable
            Dim DATemperature As New TemperatureTableAdapter
            Dim DRTemperature As TemperatureRow
            Dim PO As BCTemp.Temperature
            Dim DRBC As BCRow, DRBCSurf As BCSurfRow, DRBCBlock As BCBlockRow
            Dim DRBCTable As BCTableRow, DRBCFunct As BCFunctRow

            DATemperature.Connection = MDI3D.OleDbConnection2
            DTTemperatures = New TemperatureDataTable

            DATemperature.Delete()
            ' For each temperature, the same three-part write follows: its own row, one BC row,
            ' then the link and geometry rows.
            For Each PO In CMod.BCTemperatures.Values
                DRTemperature = DTTemperatures.NewTemperatureRow

                'Add attributes to Temperature row
                DRTemperature.DataSW = PO.DataSW
                DRTemperature.Direction = CByte(PO.Direction)
                DRTemperature.Hidden = CStr(PO.Hidden)
                DRTemperature.Include = CStr(PO.Include)
                DRTemperature.Name = PO.Name
                DRTemperature.PlaneSW = PO.PlaneSW
                DRTemperature.Temperature = PO.TempValue
                DRTemperature.Unit = PO.Unit
                DRTemperature.X1 = PO.X1 : DRTemperature.X2 = PO.X2 : DRTemperature.Y1 = PO.Y1
                DRTemperature.Y2 = PO.Y2 : DRTemperature.Z1 = PO.Z1 : DRTemperature.Z2 = PO.Z2
                DRTemperature.Type = PO.GetType.Name
                DRTemperature.CondSW = PO.CondSW
                DRTemperature.GeomType = CByte(PO.GeomType)

                ' PO.ThermCoef is dereferenced without a check, so a temperature without a
                ' coefficient object throws and stops the whole save.
                DRTemperature.ThermCoef = PO.ThermCoef.Value
                DRTemperature.CondDataSW = PO.ThermCoef.DataSW

                'Add Attributes
                DTTemperatures.Rows.Add(DRTemperature)

                'Add Boundary Condition Row
                DRBC = DTBC.NewBCRow() : DRBC.Name = PO.Name : DRBC.Type = PO.GetType.Name
                DTBC.Rows.Add(DRBC)

                'Add variables
                If PO.DataSW = 1 Then
                    For Each VFun As VarFunct In PO.Functs
                        DRBCFunct = DTBCFunct.NewBCFunctRow
                        DRBCFunct.BCName = PO.Name : DRBCFunct.BCType = PO.GetType.Name
                        DRBCFunct.FunctionName = VFun.Name : DRBCFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRBCFunct)
                    Next
                    For Each VTab As VarTable In PO.Tables
                        DRBCTable = DTBCTable.NewBCTableRow
                        DRBCTable.BCName = PO.Name : DRBCTable.BCType = PO.GetType.Name
                        DRBCTable.TableName = VTab.Name : DRBCTable.TabType = 0
                        DTBCTable.Rows.Add(DRBCTable)
                    Next
                End If

                'Add variables to thermal conductivity coefficient
                If PO.ThermCoef.DataSW = 1 Then
                    ' Coefficient links share the temperature's BCName but add ".Cond" to BCType,
                    ' so they can be told apart from the value's own links. For example, a
                    ' Temperature object yields BCType "Temperature.Cond".
                    For Each VFun As VarFunct In PO.ThermCoef.Functs
                        DRBCFunct = DTBCFunct.NewBCFunctRow
                        DRBCFunct.BCName = PO.Name : DRBCFunct.BCType = PO.GetType.Name & ".Cond"
                        DRBCFunct.FunctionName = VFun.Name : DRBCFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRBCFunct)
                    Next
                    For Each VTab As VarTable In PO.ThermCoef.Tables
                        DRBCTable = DTBCTable.NewBCTableRow
                        DRBCTable.BCName = PO.Name : DRBCTable.BCType = PO.GetType.Name & ".Cond"
                        DRBCTable.TableName = VTab.Name : DRBCTable.TabType = 0
                        DTBCTable.Rows.Add(DRBCTable)
                    Next
                End If

                ' For PlaneSW = 0, geometry is saved exactly as for currents: surfaces to BCSurf,
                ' then blocks and solids to BCBlock.
                If PO.PlaneSW = 0 Then
                    For Each SurfBC As Surface In PO.Surfaces
                        DRBCSurf = DTBCSurf.NewBCSurfRow
                        DRBCSurf.BCName = PO.Name : DRBCSurf.BCType = PO.GetType.Name
                        DRBCSurf.BlockID = CShort(SurfBC.Block.ID) : DRBCSurf.SolidName = SurfBC.Block.Solid.Name
                        DRBCSurf.Direction = System.Enum.GetName(GetType(SurfDirEnum), SurfBC.Direction)
                        DTBCSurf.Rows.Add(DRBCSurf)
                    Next

                    For Each BlkBC As GlbBlk.Block In PO.Blocks
                        DRBCBlock = DTBCBlock.NewBCBlockRow
                        DRBCBlock.BCName = PO.Name : DRBCBlock.BCType = PO.GetType.Name
                        DRBCBlock.SolidName = BlkBC.Solid.Name : DRBCBlock.BlockID = CShort(BlkBC.ID)
                        DTBCBlock.Rows.Add(DRBCBlock)
                    Next

                    ' Solid rows again use BlockID -1 to mean the whole solid.
                    For Each Sld As Solid In PO.Solids
                        DRBCBlock = DTBCBlock.NewBCBlockRow
                        DRBCBlock.BCName = PO.Name : DRBCBlock.BCType = PO.GetType.Name
                        DRBCBlock.SolidName = Sld.Name : DRBCBlock.BlockID = -1
                        DTBCBlock.Rows.Add(DRBCBlock)
                    Next
                End If

            Next

            ' As in the other methods, only the Temperature table is sent to the database here.
            DATemperature.Update(DTTemperatures)
            DTTemperatures.AcceptChanges()

        End Sub
#End Region

    End Class

End Module
