' Writes the model's convections, convection regions, heat exchangers, links and nodes into the
' project database through typed dataset table adapters that all share MDI3D.OleDbConnection2.
' Each routine works the same way: it calls its adapter's Delete, builds new rows in a fresh local
' data table from the matching CMod collection, then calls Update and AcceptChanges. Convections,
' regions, links and nodes also append rows to the shared class-level tables DTBC, DTBCFunct,
' DTBCTable, DTBCSurf and DTBCBlock. These routines only add to those shared tables and never
' write them to the database, so what ends up there depends on every routine run into them during
' the same save. Side rows point back to their owner by name plus a BCType tag: a runtime class
' name, optionally with ".CnvMult" or ".Tamb" added, or a fixed string such as "Link_1" or
' "Node.Temp".
Partial Module GlbDataBase

    Partial Public Class DataBase

        ''' <summary>Updates the BC, BCFunct, and BCTable tables with convection data</summary>
        Private Sub SaveConvectionsToDB()
            'Saves convection data to the dataset and database

            'declare this variable so that the number of columns will be populated 
            'this is a patch for versions <= 4
            Dim TAConv As New dsEFloTableAdapters.ConvectionTableAdapter
            ' The adapter is pointed at the shared application connection, so its Delete and
            ' Update run against the same database as the other save routines rather than the
            ' adapter's own configured connection string.
            TAConv.Connection = MDI3D.OleDbConnection2

            'Clear all entries from tables
            Dim DTConv As New dsEFlo.ConvectionDataTable
            ' The delete runs before any rows are built. Every row added below is new, with
            ' RowState Added, so the later Update only issues inserts and does not try to match
            ' rows already stored.
            TAConv.Delete()

            'Add convection data to dataset to be saved in db
            For Each cnv As BCConvection.Convection In CMod.BCConvections.Values
                Dim ConvRow As dsEFlo.ConvectionRow
                ' NewConvectionRow only creates a detached row with the table's schema. It is not
                ' part of DTConv until Rows.Add, so Update does not see it before that call.
                ConvRow = DTConv.NewConvectionRow
                ConvRow.CharLength = cnv.CharLength
                ConvRow.CorrSW = cnv.CorrSW
                ' Any positive CorrSW stores the correlation's name, so cnv.Correl must be set
                ' whenever CorrSW > 0. For example, CorrSW = 3 stores a name here, while the
                ' region routine stores "" for 3.
                If cnv.CorrSW > 0 Then
                    ConvRow.CorrelName = cnv.Correl.Name
                Else
                    ConvRow.CorrelName = ""
                End If
                ConvRow.DataSW = cnv.DataSW
                ConvRow.Direction = cnv.Direction
                ConvRow.Hidden = cnv.Hidden
                ConvRow.Hvalue = cnv.Hvalue
                ConvRow.Include = cnv.Include
                ConvRow.Name = cnv.Name
                ConvRow.PlaneSW = cnv.PlaneSW
                ConvRow.Tambient = cnv.Tambient
                ConvRow.TambSW = cnv.TambSW
                ' The type is the runtime class name, so an object of a derived class is saved
                ' under that subclass's name and not under Convection.
                ConvRow.Type = cnv.GetType.Name
                ConvRow.Unit = cnv.Unit
                ConvRow.X1 = cnv.X1
                ConvRow.X2 = cnv.X2
                ConvRow.Y1 = cnv.Y1
                ConvRow.Y2 = cnv.Y2
                ConvRow.Z1 = cnv.Z1
                ConvRow.Z2 = cnv.Z2
                ConvRow.Velocity = cnv.Velocity
                ' Only TambSW = 2 stores a node name, and cnv.TNode must then be set. TambSW = 1
                ' instead writes function and table rows further down, and any other value stores
                ' neither.
                If cnv.TambSW = 2 Then
                    ConvRow.TNodeName = cnv.TNode.Name
                Else
                    ConvRow.TNodeName = ""
                End If
                DTConv.Rows.Add(ConvRow)

                'Add convection header data to dataset
                Dim CnvRow As dsEFlo.BCRow
                ' Each convection also gets a header row in the shared BC table, keyed by Name and
                ' Type, which ties it to the BCFunct, BCTable and BCSurf rows added next.
                CnvRow = DTBC.NewBCRow
                CnvRow.Name = cnv.Name
                CnvRow.Type = cnv.GetType.Name
                DTBC.Rows.Add(CnvRow)

                'If convection has data dependence, store functions and tables as well
                If cnv.DataSW = 1 Then
                    ' Only DataSW = 1 writes these rows. For a convection named C1 whose runtime
                    ' class is Convection, the rows get BCName "C1" and BCType
                    ' "Convection.CnvMult", which keeps them apart from the ".Tamb" rows of the
                    ' same convection.
                    For Each cfn As GlbBC.VarFunct In cnv.Functs
                        Dim CnvFnt As dsEFlo.BCFunctRow
                        CnvFnt = DTBCFunct.NewBCFunctRow
                        CnvFnt.BCName = cnv.Name
                        CnvFnt.BCType = cnv.GetType.Name & ".CnvMult"
                        CnvFnt.FunctionName = cfn.Name
                        ' Convection multiplier rows always use FunType 0 (and TabType 0 below),
                        ' unlike the link resistance rows, which use 1 and 3.
                        CnvFnt.FunType = 0
                        DTBCFunct.Rows.Add(CnvFnt)
                    Next
                    For Each ctb As GlbBC.VarTable In cnv.Tables
                        Dim CnvTab As dsEFlo.BCTableRow
                        CnvTab = DTBCTable.NewBCTableRow
                        CnvTab.BCName = cnv.Name
                        CnvTab.BCType = cnv.GetType.Name & ".CnvMult"
                        CnvTab.TableName = ctb.Name
                        CnvTab.TabType = 0
                        DTBCTable.Rows.Add(CnvTab)
                    Next
                End If

                'Check if convection is a surface convection
                If cnv.PlaneSW = 0 Then
                    'If so, store surface data in BCSurf table
                    For Each Srf As GlbSurface.Surface In cnv.TSurfaces
                        ' When PlaneSW = 0, one BCSurf row is written per surface in TSurfaces.
                        ' Each is identified by its block's ID and solid name, so every surface
                        ' must have a Block with a Solid.
                        Dim SBC As dsEFlo.BCSurfRow
                        SBC = DTBCSurf.NewBCSurfRow
                        SBC.BCName = cnv.Name
                        SBC.BCType = cnv.GetType.Name
                        SBC.BlockID = Srf.Block.ID
                        SBC.SolidName = Srf.Block.Solid.Name
                        ' The direction is stored as the SurfDirEnum member name text rather than
                        ' its number. Enum.GetName returns Nothing for a value that is not a
                        ' defined member.
                        SBC.Direction = System.Enum.GetName(GetType(GlbGeom.SurfDirEnum), Srf.Direction)
                        DTBCSurf.Rows.Add(SBC)
                    Next
                End If

                'Check if convection has temperature dependence
                If cnv.TambSW = 1 Then
                    'store functions defining temperature dependence in BCFunct table
                    For Each cfn As GlbBC.VarFunct In cnv.Tamb.Functs
                        ' cnv.Tamb must not be Nothing when TambSW = 1, because its Functs and
                        ' Tables are read here.
                        Dim TAmb As dsEFlo.BCFunctRow
                        TAmb = DTBCFunct.NewBCFunctRow
                        TAmb.BCName = cnv.Name
                        TAmb.BCType = cnv.GetType.Name & ".Tamb"
                        TAmb.FunctionName = cfn.Name
                        TAmb.FunType = 0
                        DTBCFunct.Rows.Add(TAmb)
                    Next

                    'store tables defining temperature dependence in BCTable
                    For Each ctb As GlbBC.VarTable In cnv.Tamb.Tables
                        Dim TAmb As dsEFlo.BCTableRow
                        TAmb = DTBCTable.NewBCTableRow
                        TAmb.BCName = cnv.Name
                        TAmb.BCType = cnv.GetType.Name & ".Tamb"
                        TAmb.TableName = ctb.Name
                        TAmb.TabType = 0
                        DTBCTable.Rows.Add(TAmb)
                    Next
                End If
            Next
            ' Only the Convection table is written here. The BC, BCFunct, BCTable and BCSurf rows
            ' added in this loop stay in memory in the shared data tables.
            TAConv.Update(DTConv)
            ' AcceptChanges marks the rows Unchanged, so a second Update of DTConv would not
            ' insert them again.
            DTConv.AcceptChanges()
        End Sub

        ''' <summary>Updates the BC, BCFunct, and BCTable tables with convection region data</summary>
        Private Sub SaveConvectionRegionsToDB()
            ' Works like SaveConvectionsToDB but with no PlaneSW, Direction, Unit or surface rows.
            ' Instead each row carries a direction vector (XDir, YDir, ZDir) and a Tolerance along
            ' with the bounding coordinates.
            Dim TAConvRegion As New dsEFloTableAdapters.ConvectionRegionTableAdapter
            TAConvRegion.Connection = MDI3D.OleDbConnection2

            'Clear all entries from tables
            Dim DTConvRegion As New dsEFlo.ConvectionRegionDataTable
            ' The ConvectionRegion table is cleared before it is rebuilt, as in the other save
            ' routines.
            TAConvRegion.Delete()

            ' Regions are stored under the same BC header and the same ".CnvMult" and ".Tamb"
            ' BCType suffixes as convections. Their type name comes from their own runtime class,
            ' so the two kinds stay distinct.
            For Each cnv As BCConvectionRegion.ConvectionRegion In CMod.BCConvectionRegions.Values
                Dim ConvRow As dsEFlo.ConvectionRegionRow
                ConvRow = DTConvRegion.NewConvectionRegionRow
                ConvRow.CharLength = cnv.CharLength
                ConvRow.CorrSW = cnv.CorrSW
                ' Only CorrSW values 1 and 2 store a correlation name. Zero, negative or any other
                ' value store "", and in those cases cnv.Correl is never touched.
                If cnv.CorrSW = 1 Or cnv.CorrSW = 2 Then
                    ConvRow.CorrelName = cnv.Correl.Name
                Else
                    ConvRow.CorrelName = ""
                End If
                ConvRow.DataSW = cnv.DataSW
                ConvRow.Hidden = cnv.Hidden
                ConvRow.Hvalue = cnv.Hvalue
                ConvRow.Include = cnv.Include
                ConvRow.Name = cnv.Name
                ConvRow.Tambient = cnv.Tambient
                ConvRow.TambSW = cnv.TambSW
                ConvRow.Type = cnv.GetType.Name
                ConvRow.X1 = cnv.X1
                ConvRow.X2 = cnv.X2
                ConvRow.Y1 = cnv.Y1
                ConvRow.Y2 = cnv.Y2
                ConvRow.Z1 = cnv.Z1
                ConvRow.Z2 = cnv.Z2
                ConvRow.Velocity = cnv.Velocity
                ' As for convections, TambSW = 2 requires cnv.TNode, and TambSW = 1 writes the
                ' Tamb function and table rows below.
                If cnv.TambSW = 2 Then
                    ConvRow.TNodeName = cnv.TNode.Name
                Else
                    ConvRow.TNodeName = ""
                End If
                ' These direction and tolerance columns exist only in the region table.
                ConvRow.XDir = cnv.XDir
                ConvRow.YDir = cnv.YDir
                ConvRow.ZDir = cnv.ZDir
                ConvRow.Tolerance = cnv.Tolerance
                DTConvRegion.Rows.Add(ConvRow)

                'Add convection header data to dataset
                Dim CnvRow As dsEFlo.BCRow
                CnvRow = DTBC.NewBCRow
                CnvRow.Name = cnv.Name
                CnvRow.Type = cnv.GetType.Name
                DTBC.Rows.Add(CnvRow)

                'If convection has data dependence, store functions and tables as well
                If cnv.DataSW = 1 Then
                    ' Only DataSW = 1 writes rows, and they are tagged with the runtime class name
                    ' plus ".CnvMult".
                    For Each cfn As GlbBC.VarFunct In cnv.Functs
                        Dim CnvFnt As dsEFlo.BCFunctRow
                        CnvFnt = DTBCFunct.NewBCFunctRow
                        CnvFnt.BCName = cnv.Name
                        CnvFnt.BCType = cnv.GetType.Name & ".CnvMult"
                        CnvFnt.FunctionName = cfn.Name
                        CnvFnt.FunType = 0
                        DTBCFunct.Rows.Add(CnvFnt)
                    Next
                    For Each ctb As GlbBC.VarTable In cnv.Tables
                        Dim CnvTab As dsEFlo.BCTableRow
                        CnvTab = DTBCTable.NewBCTableRow
                        CnvTab.BCName = cnv.Name
                        CnvTab.BCType = cnv.GetType.Name & ".CnvMult"
                        CnvTab.TableName = ctb.Name
                        CnvTab.TabType = 0
                        DTBCTable.Rows.Add(CnvTab)
                    Next
                End If

                'Check if convection has temperature dependence
                If cnv.TambSW = 1 Then
                    'store functions defining temperature dependence in BCFunct table
                    For Each cfn As GlbBC.VarFunct In cnv.Tamb.Functs
                        Dim TAmb As dsEFlo.BCFunctRow
                        TAmb = DTBCFunct.NewBCFunctRow
                        TAmb.BCName = cnv.Name
                        TAmb.BCType = cnv.GetType.Name & ".Tamb"
                        TAmb.FunctionName = cfn.Name
                        TAmb.FunType = 0
                        DTBCFunct.Rows.Add(TAmb)
                    Next

                    'store tables defining temperature dependence in BCTable
                    For Each ctb As GlbBC.VarTable In cnv.Tamb.Tables
                        Dim TAmb As dsEFlo.BCTableRow
                        TAmb = DTBCTable.NewBCTableRow
                        TAmb.BCName = cnv.Name
                        TAmb.BCType = cnv.GetType.Name & ".Tamb"
                        TAmb.TableName = ctb.Name
                        TAmb.TabType = 0
                        DTBCTable.Rows.Add(TAmb)
                    Next
                End If
            Next
            ' Only ConvectionRegion is written, while the shared BC-related rows stay in memory.
            TAConvRegion.Update(DTConvRegion)
            DTConvRegion.AcceptChanges()
        End Sub

        ''' <summary>Updates the HeatExchanger table with heat exchanger data</summary>
        Private Sub SaveHeatExchangersToDB()

            ' The loop variable is declared outside the For Each, so after the loop it still
            ' refers to the last heat exchanger visited, or Nothing if the collection was empty.
            Dim HeatEx As BCHeatExchanger.HeatExchanger

            Dim TAHeatEx As New dsEFloTableAdapters.HeatExchangerTableAdapter
            TAHeatEx.Connection = MDI3D.OleDbConnection2

            'Clear all entries from tables
            Dim DTHeatEx As New dsEFlo.HeatExchangerDataTable
            ' Unlike the other routines, this one adds no rows to the shared BC, BCFunct or
            ' BCTable tables. Everything about a heat exchanger lives in its own row.
            TAHeatEx.Delete()

            'Add heat exchanger data to dataset to be saved in db
            For Each HeatEx In CMod.BCHeatExchangers.Values
                Dim HeatExRow As dsEFlo.HeatExchangerRow
                ' One row is written per entry in CMod.BCHeatExchangers. An empty collection
                ' leaves the table empty after the delete.
                HeatExRow = DTHeatEx.NewHeatExchangerRow

                HeatExRow.Hidden = HeatEx.Hidden
                HeatExRow.Include = HeatEx.Include
                HeatExRow.Name = HeatEx.Name
                HeatExRow.PlaneSW = HeatEx.PlaneSW
                HeatExRow.Type = HeatEx.GetType.Name
                HeatExRow.Direction = HeatEx.Direction
                HeatExRow.Effect_Side = HeatEx.Effective_Side
                HeatExRow.Flow_Direction = HeatEx.Flow_Direction
                HeatExRow.From_HeatEx = HeatEx.Inlet_FromOther
                ' An inlet fed from another exchanger stores that exchanger's name and a zero
                ' temperature, so From_HeatEx must be set when Inlet_FromOther is True. Otherwise
                ' the exchanger's own inlet temperature is stored with an empty source name.
                If HeatEx.Inlet_FromOther = True Then
                    HeatExRow.From_HeatEx_Name = HeatEx.From_HeatEx.Name
                    HeatExRow.Temperature = 0.0!
                Else
                    HeatExRow.Temperature = HeatEx.Temperature
                    HeatExRow.From_HeatEx_Name = ""
                End If
                HeatExRow.Heat_Trans_Coef = HeatEx.Heat_Trans_Coef
                HeatExRow.Mass_Flow_Rate = HeatEx.Mass_Flow_Rate
                HeatExRow.Specific_Heat = HeatEx.Specific_Heat

                ' With PlaneSW = 0 the location is a surface reference and the coordinates are
                ' written as zero. Otherwise the coordinates are the location and SurfName is "".
                If HeatEx.PlaneSW = 0 Then
                    ' The first block takes priority over a named surface. Only Blocks.Item(0) is
                    ' stored, via its ToString, so any further blocks are not saved.
                    If HeatEx.Blocks.Count > 0 Then ' Geometry contained block specified
                        HeatExRow.SurfName = HeatEx.Blocks.Item(0).ToString
                    ElseIf Not HeatEx.Surface Is Nothing Then
                        HeatExRow.SurfName = HeatEx.Surface.Name
                    Else
                        HeatExRow.SurfName = ""
                    End If
                    HeatExRow.X1 = 0.0#
                    HeatExRow.X2 = 0.0#
                    HeatExRow.Y1 = 0.0#
                    HeatExRow.Y2 = 0.0#
                    HeatExRow.Z1 = 0.0#
                    HeatExRow.Z2 = 0.0#
                Else
                    HeatExRow.SurfName = ""
                    HeatExRow.X1 = HeatEx.X1
                    HeatExRow.X2 = HeatEx.X2
                    HeatExRow.Y1 = HeatEx.Y1
                    HeatExRow.Y2 = HeatEx.Y2
                    HeatExRow.Z1 = HeatEx.Z1
                    HeatExRow.Z2 = HeatEx.Z2
                End If
                DTHeatEx.Rows.Add(HeatExRow)
            Next

            ' Time to update the database
            TAHeatEx.Update(DTHeatEx)
            ' The rows are marked Unchanged after being written. DTHeatEx is local and is dropped
            ' when the routine ends.
            DTHeatEx.AcceptChanges()
        End Sub

        ''' <summary>Updates the Link, BC, BCSurf, BCBlock, ... tables with links data</summary>
        Private Sub SaveLinksToDB()

            'Saves links data (from Link array) to the databases (using the dataset)

            Dim TALink As New dsEFloTableAdapters.LinkTableAdapter
            ' Links are written to the Link table on the shared connection. Their end regions and
            ' variable resistance data go into the shared BC-related tables.
            TALink.Connection = MDI3D.OleDbConnection2

            'Clear all entries from tables
            Dim DTLink As New dsEFlo.LinkDataTable
            TALink.Delete()

            'Add links data to dataset to be saved in db
            For Each Link As GlbLink.Link In CMod.Links.Values
                Dim LnkRow As dsEFlo.LinkRow
                ' One Link row is written per entry in CMod.Links. Link.CrdFrm, Link.PartPtr and
                ' PartPtr.AssemblyPtr are dereferenced for every link, so each must be set.
                LnkRow = DTLink.NewLinkRow

                LnkRow.AppReg1 = Link.AppReg1
                LnkRow.AppReg2 = Link.AppReg2
                LnkRow.CrdFrmName = Link.CrdFrm.Name
                LnkRow.DataConnTypeSW = Link.DataConnTypeSW
                LnkRow.ElecResist = Link.ElecResist
                LnkRow.Electrical = Link.Electrical
                LnkRow.Hidden = Link.Hidden
                LnkRow.Name = Link.Name
                ' PointToFixed and ThermResist are always written as False and 0, whatever the
                ' link holds.
                LnkRow.PointToFixed = False
                LnkRow.Temperature = Link.Temperature
                LnkRow.Thermal = Link.Thermal
                LnkRow.ThermResist = 0
                LnkRow.ThermCoef = Link.ThermCoef
                ' The table stores the inverse flag, so an included link is saved with Uninclude =
                ' False.
                LnkRow.Uninclude = Not Link.Include
                LnkRow.VariableElec = Link.VariableElec
                LnkRow.VariableTemp = Link.VariableTemp
                LnkRow.VariableTherm = Link.VariableTherm
                LnkRow.VariableVolt = Link.VariableVolt
                LnkRow.Voltage = Link.Voltage
                LnkRow.X1 = Link.X1
                LnkRow.X2 = Link.X2
                LnkRow.Y1 = Link.Y1
                LnkRow.Y2 = Link.Y2
                LnkRow.Z1 = Link.Z1
                LnkRow.Z2 = Link.Z2
                LnkRow.AsmName = Link.PartPtr.AssemblyPtr.Name
                LnkRow.PartName = Link.PartPtr.Name
                LnkRow.blnUseI2R = Link.blnUseI2R

                LnkRow.Side1Pct = Link.Side1Pct
                LnkRow.Side2Pct = Link.Side2Pct

                'Store end names
                'For each end, determine if it is connected to a node, block, or surface
                If Link.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                    ' End 1 stores a node name only when AppReg1 is Node. Surface and block ends
                    ' are stored as separate BCSurf or BCBlock rows further down.
                    LnkRow.Node1Name = Link.Node1.Name
                Else
                    LnkRow.Node1Name = ""
                End If

                ' Both end-2 columns start as "" so that exactly one, or neither, is filled. A
                ' Node end sets Node2Name, a Block end sets Block2 from the block's ToString, and
                ' a Surface end leaves both empty and writes BCSurf rows instead.
                LnkRow.Node2Name = ""
                LnkRow.Block2 = ""
                If Link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                    LnkRow.Node2Name = Link.Node2.Name
                ElseIf Link.AppReg2 = GlbLink.LnkAR2Enum.Block Then
                    LnkRow.Block2 = CStr(Link.Block2.ToString)
                End If

                'Store thermal property data (if present) - this is for empirical links
                If Link.DataConnTypeSW = 0 Then
                    ' Only DataConnTypeSW = 0 keeps length, cross-section and material, so
                    ' Link.Mat must be set in that case. Any other value writes zeros and an empty
                    ' material name.
                    LnkRow.Length_Opt = Link.Length_Opt
                    LnkRow.Cross_Sect_Area = Link.Cross_Sect_Area
                    LnkRow.MatName = Link.Mat.Name
                Else
                    LnkRow.Length_Opt = 0
                    LnkRow.Cross_Sect_Area = 0
                    LnkRow.MatName = ""
                End If

                DTLink.Rows.Add(LnkRow)

                Dim LnkBCRow As dsEFlo.BCRow
                ' A BC header row is written per link under its runtime class name. The side rows
                ' below, however, use fixed BCType strings rather than that name.
                LnkBCRow = DTBC.NewBCRow
                LnkBCRow.Name = Link.Name
                LnkBCRow.Type = Link.GetType.Name
                DTBC.Rows.Add(LnkBCRow)

                Select Case Link.AppReg1
                    ' Surface ends (Surface, SurfaceCenters) write BCSurf rows and block ends
                    ' (BlockCenters, BlockSurfaces, Block) write BCBlock rows, both tagged
                    ' "Link_1". A Node end, or any other AppReg1 value, adds nothing here.
                    Case GlbLink.LnkAR1Enum.Surface, GlbLink.LnkAR1Enum.SurfaceCenters
                        'Create and add link surfaces to dataset:
                        For Each srf As GlbSurface.Surface In Link.Surfaces1
                            Dim LnkSrf As dsEFlo.BCSurfRow
                            LnkSrf = DTBCSurf.NewBCSurfRow
                            LnkSrf.BCName = Link.Name
                            LnkSrf.BCType = "Link_1"
                            LnkSrf.BlockID = srf.Block.ID
                            LnkSrf.SolidName = srf.Block.Solid.Name
                            LnkSrf.Direction = System.Enum.GetName(GetType(GlbGeom.SurfDirEnum), srf.Direction)
                            DTBCSurf.Rows.Add(LnkSrf)
                        Next
                    Case GlbLink.LnkAR1Enum.BlockCenters, GlbLink.LnkAR1Enum.BlockSurfaces, GlbLink.LnkAR1Enum.Block
                        'Create and add link blocks to dataset:
                        For Each Blk As GlbBlk.Block In Link.Blocks1
                            ' Block rows hold only the block ID and solid name. Unlike surface
                            ' rows, they have no direction column.
                            Dim LnkBlk As dsEFlo.BCBlockRow
                            LnkBlk = DTBCBlock.NewBCBlockRow
                            LnkBlk.BCName = Link.Name
                            LnkBlk.BCType = "Link_1"
                            LnkBlk.BlockID = Blk.ID
                            LnkBlk.SolidName = Blk.Solid.Name
                            DTBCBlock.Rows.Add(LnkBlk)
                        Next
                End Select

                'Check to see if AppReg2 is an applicable region (i.e. surface), if so populate
                'properties from AppReg2
                If Link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                    'Pick up existing surfaces:
                    For Each srf As GlbSurface.Surface In Link.Surfaces2
                        ' End-2 surfaces use the tag "Link_2", which is how they stay apart from
                        ' end-1 surfaces of the same link in the shared BCSurf table.
                        Dim LnkSrf As dsEFlo.BCSurfRow
                        LnkSrf = DTBCSurf.NewBCSurfRow
                        LnkSrf.BCName = Link.Name
                        LnkSrf.BCType = "Link_2"
                        LnkSrf.BlockID = srf.Block.ID
                        LnkSrf.SolidName = srf.Block.Solid.Name
                        LnkSrf.Direction = System.Enum.GetName(GetType(GlbGeom.SurfDirEnum), srf.Direction)
                        DTBCSurf.Rows.Add(LnkSrf)
                    Next
                End If

                'Functions and tables for variable thermal resistance
                If Link.Thermal = True AndAlso (Link.DataConnTypeSW = 1 And Link.VariableTherm = True) Then
                    ' Rows are written only for a thermal link with DataConnTypeSW = 1 and
                    ' VariableTherm set. The inner And evaluates both of its sides, but AndAlso
                    ' skips them when Thermal is False.
                    For Each cfn As GlbBC.VarFunct In Link.ThermFuncts
                        Dim VtFnt As dsEFlo.BCFunctRow
                        VtFnt = DTBCFunct.NewBCFunctRow
                        VtFnt.BCName = Link.Name
                        VtFnt.BCType = "Link.ThermCoef"
                        VtFnt.FunctionName = cfn.Name
                        ' Variable thermal resistance rows use FunType and TabType 1 under the tag
                        ' "Link.ThermCoef". Electrical resistance rows use 3 under "Link.ElecRes",
                        ' while node and convection rows use 0.
                        VtFnt.FunType = 1
                        DTBCFunct.Rows.Add(VtFnt)
                    Next
                    'store tables defining variable thermal resistance in BCTable
                    For Each ctb As GlbBC.VarTable In Link.ThermTables
                        Dim VtTab As dsEFlo.BCTableRow
                        VtTab = DTBCTable.NewBCTableRow
                        VtTab.BCName = Link.Name
                        VtTab.BCType = "Link.ThermCoef"
                        VtTab.TableName = ctb.Name
                        VtTab.TabType = 1
                        DTBCTable.Rows.Add(VtTab)
                    Next
                End If

                'Functions and tables for variable electrical resistance
                If Link.Electrical = True AndAlso (Link.DataConnTypeSW = 1 And Link.VariableElec = True) Then
                    ' This mirrors the thermal case, but requires Electrical and VariableElec with
                    ' DataConnTypeSW = 1.
                    For Each cfn As GlbBC.VarFunct In Link.ElecFuncts
                        Dim VE As dsEFlo.BCFunctRow
                        VE = DTBCFunct.NewBCFunctRow
                        VE.BCName = Link.Name
                        VE.BCType = "Link.ElecRes"
                        VE.FunctionName = cfn.Name
                        VE.FunType = 3
                        DTBCFunct.Rows.Add(VE)
                    Next
                    'store tables defining variable electrical resistance in BCTable
                    For Each ctb As GlbBC.VarTable In Link.ElecTables
                        Dim VE As dsEFlo.BCTableRow
                        VE = DTBCTable.NewBCTableRow
                        VE.BCName = Link.Name
                        VE.BCType = "Link.ElecRes"
                        VE.TableName = ctb.Name
                        VE.TabType = 3
                        DTBCTable.Rows.Add(VE)
                    Next
                End If

            Next
            'Update links table in database
            TALink.Update(DTLink)
            ' Only the Link table reaches the database here. The BC, BCSurf, BCBlock, BCFunct and
            ' BCTable rows added for links remain in the shared data tables.
            DTLink.AcceptChanges()

        End Sub

        ''' <summary>Updates the Node, BCFunct, BCTable tables with data in the Node array</summary>
        Private Sub SaveNodesToDB()

            'Saves node data (from Node array) to the databases (using the dataset)

            Dim TANode As New dsEFloTableAdapters.NodeTableAdapter
            ' Nodes go to the Node table. Their time- or data-dependent temperature, heat, current
            ' and voltage definitions go into the shared BCFunct and BCTable tables, tagged
            ' "Node.Temp", "Node.Heat", "Node.Current" or "Node.Voltage".
            TANode.Connection = MDI3D.OleDbConnection2

            'Clear all entries from tables
            Dim DTNode As New dsEFlo.NodeDataTable
            TANode.Delete()

            ' CMod.Nodes is enumerated directly rather than through .Values, as the other
            ' collections are, and each element is typed as GlbLink.Node.
            For Each Nd As GlbLink.Node In CMod.Nodes
                Dim NodeRow As dsEFlo.NodeRow = DTNode.NewNodeRow

                ' Nd.PartPtr, its AssemblyPtr and Nd.CrdFrm are dereferenced for every node, so
                ' each must be set.
                NodeRow.AsmName = Nd.PartPtr.AssemblyPtr.Name
                NodeRow.PartName = Nd.PartPtr.Name
                NodeRow.CapacitanceSW = Nd.CapacitanceSW
                NodeRow.CrdFrmName = Nd.CrdFrm.Name
                NodeRow.Hidden = Nd.Hidden
                NodeRow.Name = Nd.Name
                NodeRow.X = Nd.X
                NodeRow.Y = Nd.Y
                NodeRow.Z = Nd.Z
                NodeRow.blnExternal = Nd.blnExternal
                NodeRow.ExternalID = Nd.ExternalID
                NodeRow.Fixed_Temperature = Nd.Fixed_Temperature
                ' Temperature, Heat, Current and Voltage are each stored as a value plus a DataSW.
                ' Only DataSW = 1 adds function and table rows for that quantity.
                NodeRow.Temperature = Nd.Temperature.Value
                NodeRow.TempDataSW = Nd.Temperature.DataSW

                'Store node functs and tables for temperature
                If Nd.Temperature.DataSW = 1 Then
                    ' Each function and table gets its own row under the node's name and the
                    ' "Node.Temp" tag, with type 0.
                    For Each cfn As GlbBC.VarFunct In Nd.Temperature.Functs
                        Dim NTFnt As dsEFlo.BCFunctRow
                        NTFnt = DTBCFunct.NewBCFunctRow
                        NTFnt.BCName = Nd.Name
                        NTFnt.BCType = "Node.Temp"
                        NTFnt.FunctionName = cfn.Name
                        NTFnt.FunType = 0
                        DTBCFunct.Rows.Add(NTFnt)
                    Next
                    For Each ctb As GlbBC.VarTable In Nd.Temperature.Tables
                        Dim NTTab As dsEFlo.BCTableRow
                        NTTab = DTBCTable.NewBCTableRow
                        NTTab.BCName = Nd.Name
                        NTTab.BCType = "Node.Temp"
                        NTTab.TableName = ctb.Name
                        NTTab.TabType = 0
                        DTBCTable.Rows.Add(NTTab)
                    Next
                End If

                'if the node has "fixed" temperature, only the temperature data is stored
                'if the node temperature is changing, the remaining data (capacitance, heat) is stored
                If Nd.Fixed_Temperature = False Then
                    'node has capacitance (changing temperature) - store cap data SW
                    'store material name or volume, specific heat, and mass
                    If Nd.CapacitanceSW = True Then
                        ' Capacitance is described either by material and volume or by mass and
                        ' specific heat. The two columns of the unused pair are not assigned, so
                        ' they keep the column default.
                        NodeRow.VolumeMaterialSW = Nd.VolumeMaterialSW
                        If Nd.VolumeMaterialSW = True Then
                            NodeRow.MatName = Nd.Mat.Name
                            NodeRow.Volume = Nd.Volume
                        Else
                            NodeRow.Mass = Nd.Mass
                            NodeRow.SpecificHeat = Nd.SpecificHeat
                        End If
                    End If
                    ' Heat and its function and table rows are written only for a node whose
                    ' temperature is not fixed. A fixed-temperature node leaves the Heat columns
                    ' at their defaults.
                    NodeRow.Heat = Nd.Heat.Value
                    NodeRow.HeatDataSW = Nd.Heat.DataSW

                    'store node functs and tables for heat
                    If Nd.Heat.DataSW = 1 Then
                        For Each cfn As GlbBC.VarFunct In Nd.Heat.Functs
                            Dim NTFnt As dsEFlo.BCFunctRow
                            NTFnt = DTBCFunct.NewBCFunctRow
                            NTFnt.BCName = Nd.Name
                            NTFnt.BCType = "Node.Heat"
                            NTFnt.FunctionName = cfn.Name
                            NTFnt.FunType = 0
                            DTBCFunct.Rows.Add(NTFnt)
                        Next
                        For Each ctb As GlbBC.VarTable In Nd.Heat.Tables
                            Dim NTTab As dsEFlo.BCTableRow
                            NTTab = DTBCTable.NewBCTableRow
                            NTTab.BCName = Nd.Name
                            NTTab.BCType = "Node.Heat"
                            NTTab.TableName = ctb.Name
                            NTTab.TabType = 0
                            DTBCTable.Rows.Add(NTTab)
                        Next
                    End If
                End If

                ' The electrical flags and the current and voltage values are written for every
                ' node, whether or not its temperature is fixed.
                NodeRow.blnElectrical = Nd.blnSetElectrical
                NodeRow.blnVoltage = Nd.blnVoltage

                NodeRow.Current = Nd.Current.Value
                NodeRow.CurrentDataSW = Nd.Current.DataSW
                NodeRow.Voltage = Nd.Voltage.Value
                NodeRow.VoltageDataSW = Nd.Voltage.DataSW

                'Store node functs and tables for current and voltage
                If Nd.Current.DataSW = 1 Then
                    ' Current and voltage functions and tables use the same type 0 as temperature
                    ' and heat. The BCType tag alone tells them apart.
                    For Each cfn As GlbBC.VarFunct In Nd.Current.Functs
                        Dim NTFnt As dsEFlo.BCFunctRow
                        NTFnt = DTBCFunct.NewBCFunctRow
                        NTFnt.BCName = Nd.Name
                        NTFnt.BCType = "Node.Current"
                        NTFnt.FunctionName = cfn.Name
                        NTFnt.FunType = 0
                        DTBCFunct.Rows.Add(NTFnt)
                    Next
                    For Each ctb As GlbBC.VarTable In Nd.Current.Tables
                        Dim NTTab As dsEFlo.BCTableRow
                        NTTab = DTBCTable.NewBCTableRow
                        NTTab.BCName = Nd.Name
                        NTTab.BCType = "Node.Current"
                        NTTab.TableName = ctb.Name
                        NTTab.TabType = 0
                        DTBCTable.Rows.Add(NTTab)
                    Next
                End If

                ' Voltage rows are independent of the current ones, so a node can have both,
                ' either or neither.
                If Nd.Voltage.DataSW = 1 Then
                    For Each cfn As GlbBC.VarFunct In Nd.Voltage.Functs
                        Dim NTFnt As dsEFlo.BCFunctRow
                        NTFnt = DTBCFunct.NewBCFunctRow
                        NTFnt.BCName = Nd.Name
                        NTFnt.BCType = "Node.Voltage"
                        NTFnt.FunctionName = cfn.Name
                        NTFnt.FunType = 0
                        DTBCFunct.Rows.Add(NTFnt)
                    Next
                    For Each ctb As GlbBC.VarTable In Nd.Voltage.Tables
                        Dim NTTab As dsEFlo.BCTableRow
                        NTTab = DTBCTable.NewBCTableRow
                        NTTab.BCName = Nd.Name
                        NTTab.BCType = "Node.Voltage"
                        NTTab.TableName = ctb.Name
                        NTTab.TabType = 0
                        DTBCTable.Rows.Add(NTTab)
                    Next
                End If

                ' The node row is added only after all its side rows have been built, so it
                ' reaches DTNode just before the Update call that follows the loop.
                DTNode.Rows.Add(NodeRow)
            Next
            'Update nodes table in database
            TANode.Update(DTNode)
            ' Only the Node table is written. The node function and table rows stay in the shared
            ' data tables.
            DTNode.AcceptChanges()
        End Sub

    End Class

End Module
