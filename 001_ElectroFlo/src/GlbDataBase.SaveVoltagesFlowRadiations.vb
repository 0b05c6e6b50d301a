' Saves every boundary condition held in CMod's dictionaries to the database: voltages,
' velocities, inlet/outlets, fans, vents, resistances, solid resistances and radiations. Each
' routine binds a table adapter to MDI3D.OleDbConnection2 and empties that type's table first. It
' then builds one row per in-memory object and writes the rows with Update followed by
' AcceptChanges. Alongside its own table, each routine adds link rows to the shared tables DTBC,
' DTBCFunct, DTBCTable, DTBCSurf and DTBCBlock. It never passes those shared tables to an adapter,
' so they reach the database only when the caller writes them after these routines have filled
' them. Link rows are tied to their owner through the BCName and BCType text pair.
Partial Module GlbDataBase

    Partial Public Class DataBase

        ''' <summary>
        ''' Rewrites the Voltage table from CMod.BCVoltages and adds link rows for each voltage's
        ''' functions, tables, surfaces, blocks and solids. Example: a voltage "V1" with DataSW 1,
        ''' two functions, one table, ResistVar.DataSW 0, PlaneSW 0 and three surfaces yields one
        ''' Voltage row, one BC row, two BCFunct rows, one BCTable row and three BCSurf rows.
        ''' </summary>
        Private Sub SaveVoltagesToDB()

            Dim adpVoltage As New dsEFloTableAdapters.VoltageTableAdapter
            ' Every adapter in these routines is pointed at the same MDI3D connection, so all
            ' tables are written to the same database.
            adpVoltage.Connection = MDI3D.OleDbConnection2
            ' The table starts empty, and the database table is cleared just below, so after
            ' Update the stored rows are exactly the current dictionary contents with nothing left
            ' from the previous save.
            Dim DTVoltage As New dsEFlo.VoltageDataTable

            ' Clear all records to the database
            adpVoltage.Delete()

            ' Loop thru the structure and Save each record into the table

            For Each Voltage As BCVoltage.Voltage In CMod.BCVoltages.Values
                ' NewVoltageRow only creates a row with the table's schema; the row is not part of
                ' DTVoltage until Rows.Add below.
                Dim DRVoltage As dsEFlo.VoltageRow = DTVoltage.NewVoltageRow

                DRVoltage.DataSW = Voltage.DataSW
                DRVoltage.Direction = Voltage.Direction
                DRVoltage.Voltage = Voltage.Voltage
                DRVoltage.Hidden = Voltage.Hidden
                DRVoltage.Include = Voltage.Include
                DRVoltage.Name = Voltage.Name
                DRVoltage.PlaneSW = Voltage.PlaneSW
                ' Type holds the runtime class name rather than a fixed string, so a subclass is
                ' recorded under its own name; the same name is used as BCType in every link row
                ' for this object.
                DRVoltage.Type = Voltage.GetType.Name
                DRVoltage.Unit = Voltage.Unit
                DRVoltage.X1 = Voltage.X1
                DRVoltage.X2 = Voltage.X2
                DRVoltage.Y1 = Voltage.Y1
                DRVoltage.Y2 = Voltage.Y2
                DRVoltage.Z1 = Voltage.Z1
                DRVoltage.Z2 = Voltage.Z2
                DRVoltage.GeomType = Voltage.GeomType
                ' The resistance value and its DataSW switch are flattened into the Voltage row;
                ' ResistVar must be set, or reading its Value throws a NullReferenceException.
                DRVoltage.Resistance = Voltage.ResistVar.Value
                DRVoltage.ResDataSW = Voltage.ResistVar.DataSW
                DTVoltage.Rows.Add(DRVoltage)

                ' One BC row per boundary condition acts as a shared index of name and type across
                ' all the type-specific tables.
                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = Voltage.Name
                DRBC.Type = Voltage.GetType.Name
                DTBC.Rows.Add(DRBC)

                ' Function and table links are written only when DataSW is 1; for any other value
                ' the Functs and Tables collections are skipped even if they hold entries.
                If Voltage.DataSW = 1 Then
                    For Each Funct As GlbBC.VarFunct In Voltage.Functs
                        Dim DRFunct As dsEFlo.BCFunctRow = DTBCFunct.NewBCFunctRow
                        DRFunct.BCName = Voltage.Name
                        DRFunct.BCType = Voltage.GetType.Name
                        DRFunct.FunctionName = Funct.Name
                        ' FunType 0 marks these as the main data functions; the radiation routine
                        ' uses 1 for its second set.
                        DRFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRFunct)
                    Next
                    For Each Table As GlbBC.VarTable In Voltage.Tables
                        Dim DrTable As dsEFlo.BCTableRow = DTBCTable.NewBCTableRow
                        DrTable.BCName = Voltage.Name
                        DrTable.BCType = Voltage.GetType.Name
                        DrTable.TableName = Table.Name
                        DrTable.TabType = 0
                        DTBCTable.Rows.Add(DrTable)
                    Next
                End If

                ' The resistance's own functions and tables are saved under the literal BCType
                ' "Voltage.Resist" instead of the class name, which keeps them apart from the
                ' voltage's main functions that share the same BCName.
                If Voltage.ResistVar.DataSW = 1 Then
                    For Each Funct As GlbBC.VarFunct In Voltage.ResistVar.Functs
                        Dim DRFunct As dsEFlo.BCFunctRow = DTBCFunct.NewBCFunctRow
                        DRFunct.BCName = Voltage.Name
                        DRFunct.BCType = "Voltage.Resist"
                        DRFunct.FunctionName = Funct.Name
                        DRFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRFunct)
                    Next
                    For Each Table As GlbBC.VarTable In Voltage.ResistVar.Tables
                        Dim DRTable As dsEFlo.BCTableRow = DTBCTable.NewBCTableRow
                        DRTable.BCName = Voltage.Name
                        DRTable.BCType = "Voltage.Resist"
                        DRTable.TableName = Table.Name
                        DRTable.TabType = 0
                        DTBCTable.Rows.Add(DRTable)
                    Next
                End If


                ' Geometry links are saved only when PlaneSW is 0; for other values the X1..Z2
                ' coordinates in the row are the only location data stored.
                If Voltage.PlaneSW = 0 Then
                    For Each TSurface As GlbSurface.Surface In Voltage.Surfaces
                        Dim DrTSurf As dsEFlo.BCSurfRow = DTBCSurf.NewBCSurfRow
                        DrTSurf.BCName = Voltage.Name
                        DrTSurf.BCType = Voltage.GetType.Name
                        DrTSurf.BlockID = TSurface.Block.ID
                        DrTSurf.SolidName = TSurface.Block.Solid.Name
                        ' The direction is stored as the enum member's name, not its number;
                        ' [Enum].GetName returns Nothing for a value that is not a defined member.
                        DrTSurf.Direction = [Enum].GetName(GetType(GlbGeom.SurfDirEnum), TSurface.Direction)
                        DTBCSurf.Rows.Add(DrTSurf)
                    Next
                    For Each Block As GlbBlk.Block In Voltage.Blocks
                        Dim DrBlock As dsEFlo.BCBlockRow = DTBCBlock.NewBCBlockRow
                        DrBlock.BCName = Voltage.Name
                        DrBlock.BCType = Voltage.GetType.Name
                        DrBlock.SolidName = Block.Solid.Name
                        DrBlock.BlockID = Block.ID
                        DTBCBlock.Rows.Add(DrBlock)
                    Next
                    ' Whole solids share the BCBlock table with individual blocks and are told
                    ' apart by their BlockID.
                    For Each Sold As GlbGeom.Solid In Voltage.Solids
                        Dim DrBlock As dsEFlo.BCBlockRow = DTBCBlock.NewBCBlockRow
                        DrBlock.BCName = Voltage.Name
                        DrBlock.BCType = Voltage.GetType.Name
                        DrBlock.SolidName = Sold.Name
                        ' BlockID -1 marks a row that refers to a whole solid rather than one of
                        ' its blocks.
                        DrBlock.BlockID = -1
                        DTBCBlock.Rows.Add(DrBlock)
                    Next
                End If

            Next

            ' Update the DataBase
            adpVoltage.Update(DTVoltage)
            ' Every row here was newly added, so Update issues an insert for each; AcceptChanges
            ' then marks them unchanged so the local table holds no pending changes.
            DTVoltage.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Rewrites the Velocity table from CMod.BCVelocities; velocities add BC, function and
        ''' table links but no surface or block links.
        ''' </summary>
        Private Sub SaveVelocitiesToDB()

            Dim adp As New dsEFloTableAdapters.VelocityTableAdapter
            adp.Connection = MDI3D.OleDbConnection2
            Dim dt As New dsEFlo.VelocityDataTable

            ' The table is cleared before any rows are built, so a velocity removed from the
            ' dictionary disappears from the database on the next save.
            adp.Delete()

            ' Loop thru the structure and Save each record into the table

            For Each V As BCVelocity.Velocity In CMod.BCVelocities.Values
                Dim dr As dsEFlo.VelocityRow = dt.NewVelocityRow
                dr.DataSW = V.DataSW
                dr.Direction = V.Direction
                dr.Hidden = V.Hidden
                dr.Include = V.Include
                dr.Name = V.Name
                dr.Type = V.GetType.Name
                dr.Unit = V.Unit
                dr.Velocity = V.Velocity
                dr.X1 = V.X1
                dr.X2 = V.X2
                ' XVec, YVec and ZVec store the direction vector components next to the Velocity
                ' magnitude.
                dr.XVec = V.XVec
                dr.Y1 = V.Y1
                dr.Y2 = V.Y2
                dr.YVec = V.YVec
                dr.Z1 = V.Z1
                dr.Z2 = V.Z2
                dr.ZVec = V.ZVec
                dt.Rows.Add(dr)

                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = V.Name
                DRBC.Type = V.GetType.Name
                DTBC.Rows.Add(DRBC)

                ' As with voltages, function and table links are written only when DataSW is 1,
                ' always with FunType and TabType 0.
                If V.DataSW = 1 Then
                    For Each Funct As GlbBC.VarFunct In V.Functs
                        Dim DRFunct As dsEFlo.BCFunctRow = DTBCFunct.NewBCFunctRow
                        DRFunct.BCName = V.Name
                        DRFunct.BCType = V.GetType.Name
                        DRFunct.FunctionName = Funct.Name
                        DRFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRFunct)
                    Next
                    For Each Table As GlbBC.VarTable In V.Tables
                        Dim DrTable As dsEFlo.BCTableRow = DTBCTable.NewBCTableRow
                        DrTable.BCName = V.Name
                        DrTable.BCType = V.GetType.Name
                        DrTable.TableName = Table.Name
                        DrTable.TabType = 0
                        DTBCTable.Rows.Add(DrTable)
                    Next
                End If

            Next

            ' Update the DataBase
            adp.Update(dt)
            dt.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Rewrites the InletOutlet table from CMod.BCInletOutlets and adds surface links for
        ''' inlet/outlets defined on surfaces; no function or table links are written for this type.
        ''' </summary>
        Private Sub SaveInletOutletsToDB()

            Dim adp As New dsEFloTableAdapters.InletOutletTableAdapter
            adp.Connection = MDI3D.OleDbConnection2
            Dim dt As New dsEFlo.InletOutletDataTable

            ' Clear all records to the database
            adp.Delete()

            ' Loop thru the structure and Save each record into the table

            For Each IO As BCInletOutlet.InletOutlet In CMod.BCInletOutlets.Values
                Dim dr As dsEFlo.InletOutletRow = dt.NewInletOutletRow
                dr.Direction = IO.direction
                dr.Hidden = IO.Hidden
                dr.Include = IO.Include
                ' The name goes into the NameInOut column, while the BC and BCSurf rows use the
                ' same value in their Name and BCName columns.
                dr.NameInOut = IO.Name
                ' ioType is stored in InOutType; Type still holds the runtime class name like the
                ' other routines.
                dr.InOutType = IO.ioType
                dr.PlaneSW = IO.PlaneSW
                dr.Type = IO.GetType().Name
                dr.X1 = IO.X1
                dr.X2 = IO.X2
                dr.Y1 = IO.Y1
                dr.Y2 = IO.Y2
                dr.Z1 = IO.Z1
                dr.Z2 = IO.Z2

                ' Surface links are written before the InletOutlet row is added; they go into
                ' separate tables, so this order has no effect on the rows produced.
                If IO.PlaneSW = 0 Then
                    For Each TSurface As GlbSurface.Surface In IO.surfaces
                        Dim DrTSurf As dsEFlo.BCSurfRow = DTBCSurf.NewBCSurfRow
                        DrTSurf.BCName = IO.Name
                        DrTSurf.BCType = IO.GetType.Name
                        DrTSurf.BlockID = TSurface.Block.ID
                        ' Reading TSurface.Block.Solid.Name requires each surface to have a block
                        ' and each block a solid, otherwise a NullReferenceException stops the
                        ' save partway through.
                        DrTSurf.SolidName = TSurface.Block.Solid.Name
                        DrTSurf.Direction = [Enum].GetName(GetType(GlbGeom.SurfDirEnum), TSurface.Direction)
                        DTBCSurf.Rows.Add(DrTSurf)
                    Next
                End If

                dt.Rows.Add(dr)

                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = IO.Name
                DRBC.Type = IO.GetType.Name
                DTBC.Rows.Add(DRBC)

            Next

            ' Update the DataBase
            adp.Update(dt)
            dt.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Rewrites the Fan table and its Fan_QDp child table from CMod.BCFans; each fan
        ''' contributes one Fan row, one BC row and one Fan_QDp row per point in lstQDps.
        ''' </summary>
        Private Sub SaveFansToDB()

            Dim adpFan As New dsEFloTableAdapters.FanTableAdapter
            ' A second adapter is needed because the fan's flow and pressure-drop points live in
            ' their own table.
            Dim adpQDP As New dsEFloTableAdapters.Fan_QDpTableAdapter

            adpFan.Connection = MDI3D.OleDbConnection2
            adpQDP.Connection = MDI3D.OleDbConnection2

            Dim DTFan As New dsEFlo.FanDataTable
            Dim DTFanQDp As New dsEFlo.Fan_QDpDataTable

            ' Clear all records to the database
            adpFan.Delete()
            ' Both tables are cleared up front, so stale curve points cannot outlive a deleted
            ' fan.
            adpQDP.Delete()

            ' Loop thru the structure and Save each record into the table

            For Each Fan As BCFan.Fan In CMod.BCFans.Values
                Dim DR As dsEFlo.FanRow = DTFan.NewFanRow()
                DR.Direction = Fan.Direction
                DR.Hidden = Fan.Hidden
                DR.Include = Fan.Include
                DR.Name = Fan.Name
                DR.Type = Fan.GetType.Name
                DR.X1 = Fan.X1
                DR.X2 = Fan.X2
                DR.Y1 = Fan.Y1
                DR.Y2 = Fan.Y2
                DR.Z1 = Fan.Z1
                DR.Z2 = Fan.Z2

                DR.blnCircular = Fan.blnCircular
                ' The block is stored by its name taken from BlockName, not as a link row in
                ' BCBlock.
                DR.Block = Fan.BlockName
                DR.Coff1 = Fan.Coff1
                DR.Coff2 = Fan.Coff2
                DR.PlaneSW = Fan.PlaneSW
                DR.Radius = Fan.Radius
                DR.Width1 = Fan.Width1
                DR.Width2 = Fan.Width2

                DTFan.Rows.Add(DR)

                ' Each curve point is linked to its fan only through the fan's name and written in
                ' list order; a fan with an empty lstQDps gets no Fan_QDp rows.
                For Each QDp As BCFan.Fan.Q_Dp In Fan.lstQDps
                    Dim DRQDp As dsEFlo.Fan_QDpRow = DTFanQDp.NewFan_QDpRow()
                    DRQDp.Dp = QDp.Dp
                    DRQDp.Q = QDp.Q
                    DRQDp.Name = Fan.Name
                    DTFanQDp.Rows.Add(DRQDp)
                Next

                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = Fan.Name
                DRBC.Type = Fan.GetType.Name
                DTBC.Rows.Add(DRBC)

            Next

            ' Update the DataBase
            adpFan.Update(DTFan)
            DTFan.AcceptChanges()

            ' The Fan rows are written before their curve points, so the parent rows exist in the
            ' database when the child rows are inserted.
            adpQDP.Update(DTFanQDp)
            DTFanQDp.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Rewrites the Vent table from CMod.BCVents; a vent adds only its BC index row, with its
        ''' block and material stored by name in the Vent row itself.
        ''' </summary>
        Private Sub SaveVentsToDB()

            Dim adp As New dsEFloTableAdapters.VentTableAdapter
            adp.Connection = MDI3D.OleDbConnection2
            Dim dt As New dsEFlo.VentDataTable

            ' Clear all records to the database
            adp.Delete()

            ' Loop thru the structure and Save each record into the table

            For Each Vent As BCVent.Vent In CMod.BCVents.Values
                Dim dr As dsEFlo.VentRow = dt.NewVentRow()

                dr.Direction = Vent.Direction
                dr.Hidden = Vent.Hidden
                dr.Include = Vent.Include
                dr.Name = Vent.Name
                dr.X1 = Vent.X1
                dr.X2 = Vent.X2
                dr.Y1 = Vent.Y1
                dr.Y2 = Vent.Y2
                dr.Z1 = Vent.Z1
                dr.Z2 = Vent.Z2
                dr.Block = Vent.BlockName
                dr.PlaneSW = Vent.PlaneSW

                dr.OpenRatio = Vent.OpenRatio
                ' The property LossCoefficient maps to the shorter LossCoef column.
                dr.LossCoef = Vent.LossCoefficient

                ' Only the material's name is saved, and Mat must be set for this line to succeed.
                dr.MatName = Vent.Mat.Name

                dt.Rows.Add(dr)

                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = Vent.Name
                DRBC.Type = Vent.GetType.Name
                DTBC.Rows.Add(DRBC)

            Next

            ' Update the DataBase
            adp.Update(dt)
            dt.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Rewrites the Resistance table from CMod.BCResistances and adds function, table and
        ''' surface links following the same switches as voltages.
        ''' </summary>
        Private Sub SaveResistancesToDB()

            Dim AdpR As New dsEFloTableAdapters.ResistanceTableAdapter
            AdpR.Connection = MDI3D.OleDbConnection2
            Dim Dt As New dsEFlo.ResistanceDataTable

            AdpR.Delete()


            ' Loop thru the structure and Save each record into the table

            For Each Resist As BCResist.Resistance In CMod.BCResistances.Values
                Dim DR As dsEFlo.ResistanceRow = Dt.NewResistanceRow

                DR.DataSW = Resist.DataSW
                DR.Direction = Resist.Direction
                DR.Hidden = Resist.Hidden
                DR.Include = Resist.Include
                DR.Name = Resist.Name
                DR.PlaneSW = Resist.PlaneSW
                DR.Type = Resist.GetType.Name
                DR.Unit = Resist.Unit
                DR.X1 = Resist.X1
                DR.X2 = Resist.X2
                DR.Y1 = Resist.Y1
                DR.Y2 = Resist.Y2
                DR.Z1 = Resist.Z1
                DR.Z2 = Resist.Z2

                ' Resist holds the resistance value, and ThermElecSW is saved next to it as a
                ' plain switch.
                DR.Resist = Resist.Resist
                DR.ThermElecSW = Resist.ThermElecSW

                Dt.Rows.Add(DR)

                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = Resist.Name
                DRBC.Type = Resist.GetType.Name
                DTBC.Rows.Add(DRBC)

                ' Links are written only when DataSW is 1; a resistance with DataSW 0 keeps just
                ' its constant Resist value.
                If Resist.DataSW = 1 Then
                    For Each Funct As GlbBC.VarFunct In Resist.Functs
                        Dim DRFunct As dsEFlo.BCFunctRow = DTBCFunct.NewBCFunctRow
                        DRFunct.BCName = Resist.Name
                        DRFunct.BCType = Resist.GetType.Name
                        DRFunct.FunctionName = Funct.Name
                        DRFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRFunct)
                    Next
                    For Each Table As GlbBC.VarTable In Resist.Tables
                        Dim DrTable As dsEFlo.BCTableRow = DTBCTable.NewBCTableRow
                        DrTable.BCName = Resist.Name
                        DrTable.BCType = Resist.GetType.Name
                        DrTable.TableName = Table.Name
                        DrTable.TabType = 0
                        DTBCTable.Rows.Add(DrTable)
                    Next
                End If

                ' Surface links come from TSurfaces and are written only when PlaneSW is 0.
                If Resist.PlaneSW = 0 Then
                    For Each TSurface As GlbSurface.Surface In Resist.TSurfaces
                        Dim DrTSurf As dsEFlo.BCSurfRow = DTBCSurf.NewBCSurfRow
                        DrTSurf.BCName = Resist.Name
                        DrTSurf.BCType = Resist.GetType.Name
                        DrTSurf.BlockID = TSurface.Block.ID
                        DrTSurf.SolidName = TSurface.Block.Solid.Name
                        DrTSurf.Direction = [Enum].GetName(GetType(GlbGeom.SurfDirEnum), TSurface.Direction)
                        DTBCSurf.Rows.Add(DrTSurf)
                    Next
                End If

            Next

            ' Update the DataBase
            AdpR.Update(Dt)
            Dt.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Rewrites the SolidResistance table from CMod.BCSolidResistances and lists the solids
        ''' each one applies to as BCBlock rows.
        ''' </summary>
        Private Sub SaveSolidResistancesToDB()

            Dim adp As New dsEFloTableAdapters.SolidResistanceTableAdapter
            adp.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.SolidResistanceDataTable

            ' Clear all records to the database
            adp.Delete()

            ' Loop thru the structure and Save each record into the table

            For Each SoldResis As BCResistSolid.SolidResistance In CMod.BCSolidResistances.Values
                Dim DR As dsEFlo.SolidResistanceRow = DT.NewSolidResistanceRow()
                DR.Hidden = SoldResis.Hidden
                DR.Include = SoldResis.Include
                DR.Name = SoldResis.Name
                ' Material and main solid are saved by name, so mat and solidMain must both be
                ' set.
                DR.MatName = SoldResis.mat.Name
                DR.ResistToFluid = SoldResis.includeResToFluid
                DR.SolidMain = SoldResis.solidMain.Name
                DR.Thickness = SoldResis.thickness
                DR.Type = SoldResis.GetType.Name

                ' The flag for all solids and the six per-face values, from XNeg to ZPos, are
                ' copied as they are.
                DR.ResistToAllSolids = SoldResis.resistanceToAllSolids
                DR.XNeg = SoldResis.resistXNeg
                DR.XPos = SoldResis.resistXPos
                DR.YNeg = SoldResis.resistYNeg
                DR.YPos = SoldResis.resistYPos
                DR.ZNeg = SoldResis.resistZNeg
                DR.ZPos = SoldResis.resistZPos

                DT.Rows.Add(DR)

                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = SoldResis.Name
                DRBC.Type = SoldResis.GetType.Name
                DTBC.Rows.Add(DRBC)

                ' One BCBlock row per solid, with no switch guarding it; an empty solids
                ' collection writes none.
                For Each Solid As GlbGeom.Solid In SoldResis.solids
                    Dim DrBlock As dsEFlo.BCBlockRow = DTBCBlock.NewBCBlockRow
                    DrBlock.BCName = SoldResis.Name
                    DrBlock.BCType = SoldResis.GetType.Name
                    ' BlockID is 0 for these whole-solid rows, whereas the voltage routine writes
                    ' -1 for its solid rows, so code reading BCBlock back has to expect the value
                    ' each type writes.
                    DrBlock.BlockID = 0
                    DrBlock.SolidName = Solid.Name
                    DTBCBlock.Rows.Add(DrBlock)
                Next

            Next

            ' Update the DataBase
            adp.Update(DT)
            DT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Rewrites the Radiation table from CMod.BCRadiations and writes two independent sets of
        ''' function and table links, one for the main data and one for the view factor.
        ''' </summary>
        Private Sub SaveRadiationsToDB()

            Dim adpRadiation As New dsEFloTableAdapters.RadiationTableAdapter
            adpRadiation.Connection = MDI3D.OleDbConnection2
            Dim dtRadiation As New dsEFlo.RadiationDataTable

            ' Clear all records to the database
            adpRadiation.Delete()

            ' Loop thru the structure and Save each record into the table

            For Each Rad As BCRadiation.Radiation In CMod.BCRadiations.Values
                Dim dr As dsEFlo.RadiationRow = dtRadiation.NewRadiationRow

                dr.DataSW = Rad.DataSW
                dr.Direction = Rad.Direction
                dr.Hidden = Rad.Hidden
                dr.Include = Rad.Include
                dr.Name = Rad.Name
                dr.PlaneSW = Rad.PlaneSW
                dr.Type = Rad.GetType().Name
                dr.Unit = Rad.Unit
                dr.X1 = Rad.X1
                dr.X2 = Rad.X2
                dr.Y1 = Rad.Y1
                dr.Y2 = Rad.Y2
                dr.Z1 = Rad.Z1
                dr.Z2 = Rad.Z2

                ' Emissivity, ambient temperature and view factor are stored as values, and
                ' DataVFSW records whether the view factor comes from functions or tables.
                dr.Emissivity = Rad.Emissivity
                dr.Tambient = Rad.Tambient
                dr.ViewFactor = Rad.ViewFactor
                dr.DataVFSW = Rad.DataVFSW
                dtRadiation.Rows.Add(dr)

                Dim DRBC As dsEFlo.BCRow = DTBC.NewBCRow
                DRBC.Name = Rad.Name
                DRBC.Type = Rad.GetType.Name
                DTBC.Rows.Add(DRBC)

                ' The main data links use FunType and TabType 0 and are written only when DataSW
                ' is 1.
                If Rad.DataSW = 1 Then
                    For Each Funct As GlbBC.VarFunct In Rad.Functs
                        Dim DRFunct As dsEFlo.BCFunctRow = DTBCFunct.NewBCFunctRow
                        DRFunct.BCName = Rad.Name
                        DRFunct.BCType = Rad.GetType.Name
                        DRFunct.FunctionName = Funct.Name
                        DRFunct.FunType = 0
                        DTBCFunct.Rows.Add(DRFunct)
                    Next
                    For Each Table As GlbBC.VarTable In Rad.Tables
                        Dim DrTable As dsEFlo.BCTableRow = DTBCTable.NewBCTableRow
                        DrTable.BCName = Rad.Name
                        DrTable.BCType = Rad.GetType.Name
                        DrTable.TableName = Table.Name
                        DrTable.TabType = 0
                        DTBCTable.Rows.Add(DrTable)
                    Next
                End If

                ' View-factor links come from VFuncts and VTables and are marked with FunType and
                ' TabType 1, so both sets can share BCName and BCType and still be told apart.
                ' Example: DataSW 1 with one Funct and DataVFSW 1 with two VFuncts gives three
                ' BCFunct rows for this radiation, one with FunType 0 and two with FunType 1.
                If Rad.DataVFSW = 1 Then
                    For Each Funct As GlbBC.VarFunct In Rad.VFuncts
                        Dim DRFunct As dsEFlo.BCFunctRow = DTBCFunct.NewBCFunctRow
                        DRFunct.BCName = Rad.Name
                        DRFunct.BCType = Rad.GetType.Name
                        DRFunct.FunctionName = Funct.Name
                        DRFunct.FunType = 1
                        DTBCFunct.Rows.Add(DRFunct)
                    Next
                    For Each Table As GlbBC.VarTable In Rad.VTables
                        Dim DrTable As dsEFlo.BCTableRow = DTBCTable.NewBCTableRow
                        DrTable.BCName = Rad.Name
                        DrTable.BCType = Rad.GetType.Name
                        DrTable.TableName = Table.Name
                        DrTable.TabType = 1
                        DTBCTable.Rows.Add(DrTable)
                    Next
                End If

                ' Surface links follow the same PlaneSW 0 rule as voltages and resistances.
                If Rad.PlaneSW = 0 Then
                    For Each TSurface As GlbSurface.Surface In Rad.TSurfaces
                        Dim DrTSurf As dsEFlo.BCSurfRow = DTBCSurf.NewBCSurfRow
                        DrTSurf.BCName = Rad.Name
                        DrTSurf.BCType = Rad.GetType.Name
                        DrTSurf.BlockID = TSurface.Block.ID
                        DrTSurf.SolidName = TSurface.Block.Solid.Name
                        DrTSurf.Direction = [Enum].GetName(GetType(GlbGeom.SurfDirEnum), TSurface.Direction)
                        DTBCSurf.Rows.Add(DrTSurf)
                    Next
                End If

            Next

            ' Update the DataBase
            adpRadiation.Update(dtRadiation)
            ' The radiation rows are committed here; the link rows added above stay pending in the
            ' shared tables.
            dtRadiation.AcceptChanges()

        End Sub

    End Class

End Module
