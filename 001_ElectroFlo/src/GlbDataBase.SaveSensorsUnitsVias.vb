' Writes the in-memory model held in CMod into the project database, using typed dataset table
' adapters that all share MDI3D.OleDbConnection2. Every routine follows the same order. It runs
' the adapter's parameterless Delete, builds a fresh DataTable from the current model collections,
' and pushes it with Update, which inserts each newly added row, then calls AcceptChanges.
' Sensors, units and colours each fill one table. Vias fill three tables (vias, their points and
' their exceptions) that are tied together only by the via's Name. Colours are stored as a single
' row of colour names.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module GlbDataBase
    Partial Public Class DataBase

        ''' <summary>
        ''' Stores every sensor category in one Sensor table, telling categories apart by the Type
        ''' column. Spatial sensors keep their own Type and both endpoint coordinates. All other
        ''' categories store only a fixed Type code and a name, and leave the coordinate columns
        ''' unassigned.
        ''' </summary>
        Private Sub SaveSensorPointsToDB()
            Dim taSensor As New dsEFloTableAdapters.SensorTableAdapter
            taSensor.Connection = MDI3D.OleDbConnection2
            Dim rostSensor As New dsEFlo.SensorDataTable
            ' The Delete runs before any row is built, so the table ends up holding only what this
            ' call writes rather than a merge with earlier saves.
            taSensor.Delete()
            ' Spatial sensors are the only rows that carry coordinates: X1/Y1/Z1 and X2/Y2/Z2 are
            ' copied as-is, and Type comes from the sensor object rather than a constant.
            For Each sensPt As GlbBlk.Sensor In CMod.SensorSpatials
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Name = sensPt.Name
                rowSensor.Type = sensPt.Type
                rowSensor.X1 = sensPt.X1
                rowSensor.Y1 = sensPt.Y1
                rowSensor.Z1 = sensPt.Z1
                rowSensor.X2 = sensPt.X2
                rowSensor.Y2 = sensPt.Y2
                rowSensor.Z2 = sensPt.Z2
                rostSensor.Rows.Add(rowSensor)
            Next
            ' The SensorModel flag is stored as a marker row with Name "True" and Type 10. When
            ' the flag is False no such row is written at all, so a reader has to treat a missing
            ' Type 10 row as the off state.
            If CMod.SensorModel Then
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Name = "True"
                rowSensor.Type = 10
                rostSensor.Rows.Add(rowSensor)
            End If
            ' From here on each loop writes one row per referenced model object, with a constant
            ' Type that identifies its collection and only Name filled in. For example, two
            ' assemblies in SensorsAsms give two rows with Type 9 and the assembly names.
            For Each asm As GlbAssembly.Assembly In CMod.SensorsAsms
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 9
                rowSensor.Name = asm.Name
                rostSensor.Rows.Add(rowSensor)
            Next
            ' Blocks, parts and surfaces are named through ToString, while nodes, assemblies and
            ' solids use their Name property. The stored text for the first group therefore
            ' depends on how those types format themselves.
            For Each bc As GlbBlk.Block In CMod.SensorsBlkCenters
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 3
                rowSensor.Name = bc.ToString
                rostSensor.Rows.Add(rowSensor)
            Next
            ' Blocks appear in two collections. Entries from SensorsBlkCenters get Type 3 and
            ' entries from SensorsBlocks get Type 6, so the same block can produce two rows that
            ' differ only in Type.
            For Each bk As GlbBlk.Block In CMod.SensorsBlocks
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 6
                rowSensor.Name = bk.ToString
                rostSensor.Rows.Add(rowSensor)
            Next
            For Each nd As GlbLink.Node In CMod.SensorsNodes
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 4
                rowSensor.Name = nd.Name
                rostSensor.Rows.Add(rowSensor)
            Next
            For Each pa As GlbAssembly.PaRt In CMod.SensorsParts
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 8
                rowSensor.Name = pa.ToString
                rostSensor.Rows.Add(rowSensor)
            Next
            For Each so As GlbGeom.Solid In CMod.SensorsSolids
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 7
                rowSensor.Name = so.Name
                rostSensor.Rows.Add(rowSensor)
            Next
            For Each sf As GlbSurface.Surface In CMod.SensorsSurfs
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 5
                rowSensor.Name = sf.ToString
                rostSensor.Rows.Add(rowSensor)
            Next
            ' Surfaces likewise appear twice: SensorsSurfs rows use Type 5 and SensorsSurfCenters
            ' rows use Type 11, both named by the surface's ToString.
            For Each sfctr As GlbSurface.Surface In CMod.SensorsSurfCenters
                Dim rowSensor As dsEFlo.SensorRow = rostSensor.NewSensorRow
                rowSensor.Type = 11
                rowSensor.Name = sfctr.ToString
                rostSensor.Rows.Add(rowSensor)
            Next
            ' Every row was added with Rows.Add and is in the Added state, so Update issues one
            ' insert per row, in the order the loops above produced them.
            taSensor.Update(rostSensor)
            rostSensor.AcceptChanges()
        End Sub
        ''' <summary>
        ''' Writes every available unit of every physical quantity into the Unit table, along with
        ''' its conversion constant and multiplier. Each row also records whether that unit is the
        ''' one the model currently uses for its quantity. Every block below repeats the same copy
        ''' with a different CMod list and selected-unit field.
        ''' </summary>
        Private Sub SaveUnitsToDB()
            Dim taUnit As New dsEFloTableAdapters.UnitTableAdapter
            taUnit.Connection = MDI3D.OleDbConnection2
            Dim dtUnit As New dsEFlo.UnitDataTable
            ' The stored units are replaced wholesale, so a unit removed from a CMod list
            ' disappears from the database on the next save.
            taUnit.Delete()
            ' The quantity a row belongs to is recorded only through TypeName, taken from the
            ' unit's own Type, and not from which list it came from. A unit placed in the wrong
            ' list is therefore still stored under its own type.
            For Each convUnit As GlbUnit.Unit In CMod.ConvectionUnits
                Dim convrow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                ' UsedInModel uses reference identity (Is), not value equality. For example, if
                ' LengthUnits holds three units and CMod.LengthUnit points to the second object,
                ' only that row gets True. A selected unit that is an equal but separate object
                ' from every list entry leaves all rows False.
                If convUnit Is CMod.ConvectionUnit Then usedInModel = True
                convrow.Comment = convUnit.Comment
                convrow.ConversionConst = convUnit.ConversionConst
                convrow.ConversionMult = convUnit.ConversionMult
                convrow.Name = convUnit.Name
                ' Name, Comment and the two conversion values are copied unchanged, so a reload
                ' can rebuild the unit exactly as it was defined.
                convrow.TypeName = convUnit.Type
                convrow.UsedInModel = usedInModel
                dtUnit.Rows.Add(convrow)
            Next
            For Each currentUnit As GlbUnit.Unit In CMod.CurrentUnits
                Dim currentrow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If currentUnit Is CMod.CurrentUnit Then usedInModel = True
                currentrow.Comment = currentUnit.Comment
                currentrow.ConversionConst = currentUnit.ConversionConst
                currentrow.ConversionMult = currentUnit.ConversionMult
                currentrow.Name = currentUnit.Name
                currentrow.TypeName = currentUnit.Type
                currentrow.UsedInModel = usedInModel
                dtUnit.Rows.Add(currentrow)
            Next
            For Each heatFluxUnit As GlbUnit.Unit In CMod.HeatFluxUnits
                Dim heatFluxRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If heatFluxUnit Is CMod.HeatFluxUnit Then usedInModel = True
                heatFluxRow.Comment = heatFluxUnit.Comment
                heatFluxRow.ConversionConst = heatFluxUnit.ConversionConst
                heatFluxRow.ConversionMult = heatFluxUnit.ConversionMult
                heatFluxRow.Name = heatFluxUnit.Name
                heatFluxRow.TypeName = heatFluxUnit.Type
                heatFluxRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(heatFluxRow)
            Next
            For Each lengthUnit As GlbUnit.Unit In CMod.LengthUnits
                Dim lengthRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If lengthUnit Is CMod.LengthUnit Then usedInModel = True
                lengthRow.Comment = lengthUnit.Comment
                lengthRow.ConversionConst = lengthUnit.ConversionConst
                lengthRow.ConversionMult = lengthUnit.ConversionMult
                lengthRow.Name = lengthUnit.Name
                lengthRow.TypeName = lengthUnit.Type
                lengthRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(lengthRow)
            Next
            For Each resistanceUnit As GlbUnit.Unit In CMod.ResistanceUnits
                Dim resistanceRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If resistanceUnit Is CMod.ResistanceUnit Then usedInModel = True
                resistanceRow.Comment = resistanceUnit.Comment
                resistanceRow.ConversionConst = resistanceUnit.ConversionConst
                resistanceRow.ConversionMult = resistanceUnit.ConversionMult
                resistanceRow.Name = resistanceUnit.Name
                resistanceRow.TypeName = resistanceUnit.Type
                resistanceRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(resistanceRow)
            Next
            For Each tempUnit As GlbUnit.Unit In CMod.TemperatureUnits
                Dim tempRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If tempUnit Is CMod.TemperatureUnit Then usedInModel = True
                tempRow.Comment = tempUnit.Comment
                tempRow.ConversionConst = tempUnit.ConversionConst
                tempRow.ConversionMult = tempUnit.ConversionMult
                tempRow.Name = tempUnit.Name
                tempRow.TypeName = tempUnit.Type
                tempRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(tempRow)
            Next
            For Each vUnit As GlbUnit.Unit In CMod.VelocityUnits
                Dim velRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If vUnit Is CMod.VelocityUnit Then usedInModel = True
                velRow.Comment = vUnit.Comment
                velRow.ConversionConst = vUnit.ConversionConst
                velRow.ConversionMult = vUnit.ConversionMult
                velRow.Name = vUnit.Name
                velRow.TypeName = vUnit.Type
                velRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(velRow)
            Next
            For Each voltageUnit As GlbUnit.Unit In CMod.VoltageUnits
                Dim voltageRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If voltageUnit Is CMod.VoltageUnit Then usedInModel = True
                voltageRow.Comment = voltageUnit.Comment
                voltageRow.ConversionConst = voltageUnit.ConversionConst
                voltageRow.ConversionMult = voltageUnit.ConversionMult
                voltageRow.Name = voltageUnit.Name
                voltageRow.TypeName = voltageUnit.Type
                voltageRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(voltageRow)
            Next
            For Each pwrUnit As GlbUnit.Unit In CMod.PowerUnits
                Dim powerRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If pwrUnit Is CMod.PowerUnit Then usedInModel = True
                powerRow.Comment = pwrUnit.Comment
                powerRow.ConversionConst = pwrUnit.ConversionConst
                powerRow.ConversionMult = pwrUnit.ConversionMult
                powerRow.Name = pwrUnit.Name
                powerRow.TypeName = pwrUnit.Type
                powerRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(powerRow)
            Next
            For Each densUnit As GlbUnit.Unit In CMod.DensityUnits
                Dim densityRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If densUnit Is CMod.DensityUnit Then usedInModel = True
                densityRow.Comment = densUnit.Comment
                densityRow.ConversionConst = densUnit.ConversionConst
                densityRow.ConversionMult = densUnit.ConversionMult
                densityRow.Name = densUnit.Name
                densityRow.TypeName = densUnit.Type
                densityRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(densityRow)
            Next
            For Each condUnit As GlbUnit.Unit In CMod.ConductivityUnits
                Dim conductivityRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If condUnit Is CMod.ConductivityUnit Then usedInModel = True
                conductivityRow.Comment = condUnit.Comment
                conductivityRow.ConversionConst = condUnit.ConversionConst
                conductivityRow.ConversionMult = condUnit.ConversionMult
                conductivityRow.Name = condUnit.Name
                conductivityRow.TypeName = condUnit.Type
                conductivityRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(conductivityRow)
            Next
            ' Electrical resistivity and electrical resistance are kept in separate lists with
            ' separate selected units. Both are also distinct from the plain resistance list
            ' above.
            For Each electResistUnit As GlbUnit.Unit In CMod.ElectricalResistivityUnits
                Dim electricalResistRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If electResistUnit Is CMod.ElectricalResistivityUnit Then usedInModel = True
                electricalResistRow.Comment = electResistUnit.Comment
                electricalResistRow.ConversionConst = electResistUnit.ConversionConst
                electricalResistRow.ConversionMult = electResistUnit.ConversionMult
                electricalResistRow.Name = electResistUnit.Name
                electricalResistRow.TypeName = electResistUnit.Type
                electricalResistRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(electricalResistRow)
            Next
            For Each specHeatUnit As GlbUnit.Unit In CMod.SpecificHeatUnits
                Dim specificHeatRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If specHeatUnit Is CMod.SpecificHeatUnit Then usedInModel = True
                specificHeatRow.Comment = specHeatUnit.Comment
                specificHeatRow.ConversionConst = specHeatUnit.ConversionConst
                specificHeatRow.ConversionMult = specHeatUnit.ConversionMult
                specificHeatRow.Name = specHeatUnit.Name
                specificHeatRow.TypeName = specHeatUnit.Type
                specificHeatRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(specificHeatRow)
            Next
            For Each elecResistceUnit As GlbUnit.Unit In CMod.ElectricalResistanceUnits
                Dim electricalResistanceRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If elecResistceUnit Is CMod.ElectricalResistanceUnit Then usedInModel = True
                electricalResistanceRow.Comment = elecResistceUnit.Comment
                electricalResistanceRow.ConversionConst = elecResistceUnit.ConversionConst
                electricalResistanceRow.ConversionMult = elecResistceUnit.ConversionMult
                electricalResistanceRow.Name = elecResistceUnit.Name
                electricalResistanceRow.TypeName = elecResistceUnit.Type
                electricalResistanceRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(electricalResistanceRow)
            Next
            For Each ViscUnit As GlbUnit.Unit In CMod.ViscosityUnits
                Dim viscosityRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If ViscUnit Is CMod.ViscosityUnit Then usedInModel = True
                viscosityRow.Comment = ViscUnit.Comment
                viscosityRow.ConversionConst = ViscUnit.ConversionConst
                viscosityRow.ConversionMult = ViscUnit.ConversionMult
                viscosityRow.Name = ViscUnit.Name
                viscosityRow.TypeName = ViscUnit.Type
                viscosityRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(viscosityRow)
            Next
            For Each therExpUnit As GlbUnit.Unit In CMod.ThermalExpansionCoefUnits
                Dim thermExpansionRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If therExpUnit Is CMod.ThermalExpansionCoefUnit Then usedInModel = True
                thermExpansionRow.Comment = therExpUnit.Comment
                thermExpansionRow.ConversionConst = therExpUnit.ConversionConst
                thermExpansionRow.ConversionMult = therExpUnit.ConversionMult
                thermExpansionRow.Name = therExpUnit.Name
                thermExpansionRow.TypeName = therExpUnit.Type
                thermExpansionRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(thermExpansionRow)
            Next
            For Each massFlowUnit As GlbUnit.Unit In CMod.MassFlowRateUnits
                Dim massFlowRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If massFlowUnit Is CMod.MassFlowRateUnit Then usedInModel = True
                massFlowRow.Comment = massFlowUnit.Comment
                massFlowRow.ConversionConst = massFlowUnit.ConversionConst
                massFlowRow.ConversionMult = massFlowUnit.ConversionMult
                massFlowRow.Name = massFlowUnit.Name
                massFlowRow.TypeName = massFlowUnit.Type
                massFlowRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(massFlowRow)
            Next
            For Each areaThermResUnit As GlbUnit.Unit In CMod.AreaThermResistUnits
                Dim areaThermResistRow As dsEFlo.UnitRow = dtUnit.NewUnitRow
                Dim usedInModel As Boolean = False
                If areaThermResUnit Is CMod.AreaThermResistUnit Then usedInModel = True
                areaThermResistRow.Comment = areaThermResUnit.Comment
                areaThermResistRow.ConversionConst = areaThermResUnit.ConversionConst
                areaThermResistRow.ConversionMult = areaThermResUnit.ConversionMult
                areaThermResistRow.Name = areaThermResUnit.Name
                areaThermResistRow.TypeName = areaThermResUnit.Type
                areaThermResistRow.UsedInModel = usedInModel
                dtUnit.Rows.Add(areaThermResistRow)
            Next
            ' All unit rows from every quantity go to the database in a single Update, after the
            ' whole table has been built.
            taUnit.Update(dtUnit)
            dtUnit.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves every via across three tables: one Via row per via, one or more Point rows holding
        ''' its location, and one ViaException row per exception range. Point and exception rows
        ''' carry the via's Name so they can be joined back to their Via row on load.
        ''' </summary>
        Public Sub SaveViasToDB()
            Dim taVia As New dsEFloTableAdapters.ViaTableAdapter
            taVia.Connection = MDI3D.OleDbConnection2
            Dim dtVia As New dsEFlo.ViaDataTable
            ' All three tables are cleared before the loop starts, so vias, points and exceptions
            ' are always rewritten together.
            taVia.Delete()

            Dim taPoints As New dsEFloTableAdapters.PointTableAdapter
            taPoints.Connection = MDI3D.OleDbConnection2
            Dim dtPoints As New dsEFlo.PointDataTable
            ' The Point table is cleared here along with the vias, even though its rows are keyed
            ' by a type-name column. Any point rows that other code writes would be removed by
            ' this Delete.
            taPoints.Delete()

            Dim taExceptions As New dsEFloTableAdapters.ViaExceptionTableAdapter
            taExceptions.Connection = MDI3D.OleDbConnection2
            Dim dtExceptions As New dsEFlo.ViaExceptionDataTable
            taExceptions.Delete()

            ' Vias are taken from the values of the CMod.Vias dictionary, so the row order follows
            ' the dictionary's enumeration order rather than any sort.
            For Each v As GlbVia.Via In CMod.Vias.Values
                Dim rowVia As dsEFlo.ViaRow = dtVia.NewViaRow()
                rowVia.AppReg1 = v.AppReg1
                rowVia.AppReg2 = v.AppReg2
                rowVia.AreaCS = v.Acs
                ' Assembly and part names are read through PartPtr and PartPtr.AssemblyPtr, and
                ' the material name through mat. Every via must therefore have a part with an
                ' assembly, and a material, before this method is called.
                rowVia.AsmName = v.PartPtr.AssemblyPtr.Name
                ' The field names differ between the object and the row: dir goes to Direction,
                ' Acs to AreaCS and Cpt2 to point2.
                rowVia.Direction = v.dir
                rowVia.Hidden = v.Hidden
                rowVia.Include = v.Include
                rowVia.Isolated = v.Isolated
                rowVia.matName = v.mat.Name
                rowVia.Name = v.Name
                rowVia.PartName = v.PartPtr.Name
                rowVia.point2 = v.Cpt2
                rowVia.ThermRes = v.ThermRes
                rowVia.ElecRes = v.ElecRes
                ' How a via's location is stored depends on its first application region. A
                ' surface-applied via writes every point in its Points list, while any other kind
                ' writes the single point returned by getXYZ.
                If v.AppReg1 = GlbVia.ViaAREnum.Surface Then
                    rowVia.Surf1Name = v.Surface1.ToString()

                    For Each pt As GlbGeom.Point_XYZ In v.Points
                        Dim drow As dsEFlo.PointRow = dtPoints.NewPointRow
                        ' Type holds the runtime class name of the via, so point rows can be told
                        ' apart from points written for other object types that share the table.
                        drow.Type = v.GetType.Name
                        ' ID is the position IndexOf finds in v.Points, which is the first entry
                        ' equal to pt. For a list of three distinct points the IDs are 0, 1 and 2.
                        drow.ID = v.Points.IndexOf(pt)
                        drow.Name = v.Name
                        drow.X = pt.X
                        drow.Y = pt.Y
                        drow.Z = pt.Z
                        dtPoints.Rows.Add(drow)
                    Next
                Else
                    ' A via that is not applied to a surface stores an empty string instead of a
                    ' surface name, so the column is never left unassigned.
                    rowVia.Surf1Name = ""

                    Dim drow As dsEFlo.PointRow
                    Dim _x As Double = 0
                    Dim _y As Double = 0
                    Dim _z As Double = 0
                    ' getXYZ fills the three local doubles through its arguments. They start at
                    ' zero, so if getXYZ leaves an argument untouched the stored coordinate is 0.
                    v.getXYZ(_x, _y, _z)
                    drow = dtPoints.NewPointRow
                    drow.X = _x
                    drow.Y = _y
                    drow.Z = _z
                    drow.Type = v.GetType.Name
                    ' A non-surface via always stores exactly one point, with ID 0, so on reload
                    ' it looks like a one-element point list.
                    drow.ID = 0
                    drow.Name = v.Name
                    dtPoints.Rows.Add(drow)
                End If
                ' The second application region only affects the stored surface name. No extra
                ' points are written for it, whatever its kind.
                If v.AppReg2 = GlbVia.ViaAREnum.Surface Then
                    rowVia.Surf2Name = v.Surface2.ToString()
                Else
                    rowVia.Surf2Name = ""
                End If
                ' Each exception stores its Cmin–Cmax range together with the electrical and
                ' thermal resistance that applies inside it. The only link back to the via is
                ' Name, so via names need to be unique for the exceptions to attach to the right
                ' via.
                For Each exception As GlbVia.Via.ViaExc In v.lstExcs
                    Dim rowException As dsEFlo.ViaExceptionRow = dtExceptions.NewViaExceptionRow
                    rowException.Name = v.Name
                    rowException.Cmin = exception.Cmin
                    rowException.Cmax = exception.Cmax
                    rowException.ElecRes = exception.ElecRes
                    rowException.ThermRes = exception.ThermRes
                    dtExceptions.Rows.Add(rowException)
                Next
                ' The Via row is added after its points and exceptions have been built. Nothing
                ' reaches the database until the loop has finished for every via.
                dtVia.Rows.Add(rowVia)
            Next
            ' The via rows are written first, then the points, then the exceptions. No row in the
            ' tables carries a database key linking them; the link is only the shared name.
            taVia.Update(dtVia)
            dtVia.AcceptChanges()

            taPoints.Update(dtPoints)
            dtPoints.AcceptChanges()

            taExceptions.Update(dtExceptions)
            dtExceptions.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves the display colours of the model as one row, with one column per element kind.
        ''' Each colour is stored as the name produced by GlbDefinition.User.getColorName.
        ''' </summary>
        Public Sub SaveColorsToDB()
            Dim taColors As New dsEFloTableAdapters.ColorTableAdapter
            Dim rowColor As dsEFlo.ColorRow
            taColors.Connection = MDI3D.OleDbConnection2
            Dim dtColor As New dsEFlo.ColorDataTable

            ' Clearing the table first means it always holds exactly one colour row after a
            ' successful save.
            taColors.Delete()

            rowColor = dtColor.NewColorRow()
            ' Each CMod colour is turned into a name string before storing. The database therefore
            ' holds whatever getColorName returns, and reading it back depends on that name being
            ' convertible to a colour again.
            rowColor.Temperature = GlbDefinition.User.getColorName(CMod.TemperatureColor)
            rowColor.HeatFlux = GlbDefinition.User.getColorName(CMod.HeatFluxColor)
            rowColor.HeatedVolume = GlbDefinition.User.getColorName(CMod.HeatedVolumeColor)
            rowColor.Convection = GlbDefinition.User.getColorName(CMod.ConvectionColor)
            rowColor.Radiation = GlbDefinition.User.getColorName(CMod.RadiationColor)
            rowColor.PointSource = GlbDefinition.User.getColorName(CMod.PointSourceColor)
            rowColor.Velocity = GlbDefinition.User.getColorName(CMod.VelocityColor)
            rowColor.Resistance = GlbDefinition.User.getColorName(CMod.ResistanceColor)
            rowColor.Voltage = GlbDefinition.User.getColorName(CMod.VoltageColor)
            rowColor.Current = GlbDefinition.User.getColorName(CMod.CurrentColor)
            rowColor.LinkThermal = GlbDefinition.User.getColorName(CMod.LinkThermalColor)
            rowColor.LinkElectrical = GlbDefinition.User.getColorName(CMod.LinkElectricalColor)
            rowColor.LinkThermElectric = GlbDefinition.User.getColorName(CMod.LinkThermElectricColor)
            rowColor.Via = GlbDefinition.User.getColorName(CMod.ViaColor)
            rowColor.Node = GlbDefinition.User.getColorName(CMod.NodeColor)
            rowColor.Highlight = GlbDefinition.User.getColorName(CMod.HighlightColor)
            rowColor.Mouseover = GlbDefinition.User.getColorName(CMod.MouseOverColor)
            rowColor.Background = GlbDefinition.User.getColorName(CMod.BackgroundColor)
            rowColor.CoordFrame = GlbDefinition.User.getColorName(CMod.CoordFrameColor)
            rowColor.Mesh = GlbDefinition.User.getColorName(CMod.MeshColor)
            rowColor.Keyplane = GlbDefinition.User.getColorName(CMod.KeyPlaneColor)
            rowColor.Porosity = GlbDefinition.User.getColorName(CMod.PorosityColor)

            ' The single row is added and inserted by Update. AcceptChanges then marks it
            ' unchanged in this local table, which is discarded when the method returns.
            dtColor.Rows.Add(rowColor)
            taColors.Update(dtColor)
            dtColor.AcceptChanges()
        End Sub
    End Class
End Module
