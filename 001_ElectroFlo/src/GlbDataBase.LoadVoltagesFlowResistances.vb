' Reads saved boundary conditions from the model's OLE DB connection and rebuilds them as
' in-memory objects: voltages, velocities, inlet/outlets, fans, vents, resistances and solid
' resistances. Each loader fills a typed table from its adapter and walks its rows. Where a row
' needs them, it also pulls shared function/table, surface and block rows into the class-level
' DTBC* tables. From those rows it builds the bracketed strings that the create_* methods parse.
' When blnImport is set, a name that clashes with an existing condition gets a numeric suffix and
' is recorded in dicNames, solid and material references are swapped for their renamed copies, and
' lengths and physical values are unit-converted. For that lookup to find anything, solids and
' materials must already be in dicNames before these loaders run.
Partial Module GlbDataBase
    Partial Public Class DataBase


#Region "Import Unit Conversion Multipliers"

#End Region


#Region "LoadFromDB"

        ''' <summary>
        ''' Builds one BCVoltage.Voltage per row of the Voltage table. Older files carry no
        ''' resistance columns, so every row gets the default resistance: zero, Region_2D, no data
        ''' switch and no port name.
        ''' </summary>
        Private Sub LoadVoltagesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim adpVolt As New dsEFloTableAdapters.VoltageTableAdapter
            adpVolt.Connection = MDI3D.OleDbConnection2
            Dim dtVolt As New dsEFlo.VoltageDataTable
            Dim blnReadResVel As Boolean = False
            ' Files written by version 4.4.1 or later are read with the full query. Older files
            ' use FillByWOgtypeRes, and the flag below then skips reading the resistance columns
            ' for every row.
            If User.isReadInAtLeastVersion("4.4.1") Then
                'read new version - velocity in volts table
                adpVolt.Fill(dtVolt)
            Else
                'read old version - velocities in voltage table
                adpVolt.FillByWOgtypeRes(dtVolt)
                blnReadResVel = True
            End If

            ' These strings are declared once for the whole loop, and only the four resistance
            ' fields are reset at the top of each row. sListSolids and sBlockID are assigned only
            ' inside their PlaneSW and DataSW branches.
            Dim sListSolids As String = "", sBlockID As String = "", sResDataSW As String = "0", sResPortVelName As String = ""
            Dim resist As Single, resType As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum
            Dim aName As String
            Dim volt As Single
            Dim v As BCVoltage.Voltage
            Dim vRow As dsEFlo.VoltageRow
            Dim x1, x2, y1, y2, z1, z2 As Double

            For Each vRow In dtVolt
                resType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                resist = 0
                sResDataSW = "0"
                sResPortVelName = ""

                'get the resistance
                If Not blnReadResVel Then
                    ' Any exception raised while reading the resistance columns falls back to the
                    ' same defaults set at the top of the row. This includes a typed-row property
                    ' that throws on a DBNull field. The voltage itself is still created.
                    Try
                        resist = vRow.Resistance
                        resType = CType(vRow.GeomType, Global.ElectroFlo.GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum)
                        'for reading data query using Model access file
                        sResDataSW = CStr(vRow.ResDataSW)
                        ' When ResDataSW is 1, the resistance has its own function/table rows,
                        ' stored under the key "Voltage.Resist" rather than the row's Type. Both
                        ' FillByBC calls must run before getBCFunTabStr, which builds its string
                        ' from DTBCFunct and DTBCTable.
                        If vRow.ResDataSW = 1 Then
                            tblAdapterBCFunct.FillByBC(DTBCFunct, vRow.Name, "Voltage.Resist")
                            tblAdapterBCTable.FillByBC(DTBCTable, vRow.Name, "Voltage.Resist")
                            sResPortVelName = getBCFunTabStr(blnImport)
                        End If
                    Catch ex As Exception
                        resist = 0
                        resType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        sResDataSW = "0"
                        sResPortVelName = ""
                    End Try
                End If


                ' DataSW = 1 means the voltage is driven by function/table data. These rows are
                ' keyed by the row's own Type, so they overwrite what the resistance branch just
                ' loaded into the same shared tables.
                If vRow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, vRow.Name, vRow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, vRow.Name, vRow.Type)
                    sBlockID = getBCFunTabStr(blnImport)
                End If

                ' PlaneSW = 0 means the condition sits on solids rather than on a plane. Surface
                ' rows are written as solid.block.direction and block rows as solid or
                ' solid.block. For example, surface (S1, 2, d) plus block (S2, -1) gives "[S1.2.d
                ' S2]".
                If vRow.PlaneSW = 0 Then
                    tblAdapterBCSurf.FillByBC(DTBCSurf, vRow.Name, vRow.Type)

                    sListSolids = "["
                    For Each dRow As dsEFlo.BCSurfRow In DTBCSurf
                        Dim solName As String = dRow.SolidName()

                        'convert name to imported name if necessary 
                        'find correct import name for solid
                        If blnImport Then
                            ' dicNames keys are the type name, a space, and the original name,
                            ' e.g. "Solid Box". A solid missing from the dictionary keeps its
                            ' stored name.
                            Dim fullNameS As String = GetType(GlbGeom.Solid).Name + " " + solName
                            If dicNames.ContainsKey(fullNameS) Then solName = dicNames.Item(fullNameS)
                        End If

                        sListSolids += solName + "." + dRow.BlockID.ToString + "." + dRow.Direction + " "
                    Next

                    tblAdapterBCBlock.FillByBC(DTBCBlock, vRow.Name, vRow.Type)
                    For Each dRow As dsEFlo.BCBlockRow In DTBCBlock
                        Dim solName As String = dRow.SolidName()

                        'convert name to imported name if necessary 
                        'find correct import name for solid
                        If blnImport Then
                            Dim fullNameS As String = GetType(GlbGeom.Solid).Name + " " + solName
                            If dicNames.ContainsKey(fullNameS) Then solName = dicNames.Item(fullNameS)
                        End If

                        ' A BlockID of -1 is written as the bare solid name, without a block
                        ' suffix.
                        If dRow.BlockID = -1 Then
                            sListSolids += solName + " "
                        Else
                            sListSolids += solName + "." + dRow.BlockID.ToString + " "
                        End If
                    Next
                    sListSolids = sListSolids.TrimEnd(" ")     'remove last space character and close bracket
                    sListSolids += "]"
                End If
                v = New BCVoltage.Voltage

                aName = vRow.Name
                x1 = vRow.X1
                y1 = vRow.Y1
                z1 = vRow.Z1
                x2 = vRow.X2
                y2 = vRow.Y2
                z2 = vRow.Z2
                volt = vRow.Voltage
                ' Renaming, length conversion and voltage conversion happen only on import. Plain
                ' loads pass the stored values through unchanged.
                If blnImport Then
                    If CMod.BCVoltages.ContainsKey(aName) Then
                        ' The suffixed name is recorded under "Voltage <original>", so anything
                        ' imported later that refers to this voltage can be redirected to the new
                        ' name.
                        aName = aName & User.getNextNameIndexDict(aName, CMod.BCVoltages)
                        dicNames.Add(GetType(BCVoltage.Voltage).Name + " " + vRow.Name, aName)
                    End If

                    ConvertImportedLength(x1)
                    ConvertImportedLength(y1)
                    ConvertImportedLength(z1)
                    ConvertImportedLength(x2)
                    ConvertImportedLength(y2)
                    ConvertImportedLength(z2)

                    ' The value is offset first, then scaled. With voltCnvConst 0 and voltCnvMult
                    ' 1000, a stored 0.5 becomes 500.
                    volt = CSng((volt + voltCnvConst) * voltCnvMult)

                End If
                ' Every value is passed as a string. resType goes through CInt so the enum is sent
                ' as its number, and sListSolids is sent even when PlaneSW is nonzero.
                v.create_Voltage(aName, CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2), _
                                 CStr(vRow.PlaneSW), sListSolids, CStr(vRow.DataSW), sBlockID, vRow.Include, CStr(volt), _
                                CStr(vRow.Direction), CStr(CInt(resType)), CStr(resist), sResDataSW, sResPortVelName)
            Next
        End Sub

        ''' <summary>
        ''' Loads the Velocity table the same way as voltages, but without solid lists or a
        ''' resistance part.
        ''' </summary>
        Private Sub LoadVelocitiesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim adpVel As New dsEFloTableAdapters.VelocityTableAdapter
            adpVel.Connection = MDI3D.OleDbConnection2
            Dim dtVel As New dsEFlo.VelocityDataTable
            adpVel.Fill(dtVel)

            Dim sBlockID As String = ""
            Dim aName As String
            Dim velocity As Single
            Dim v As BCVelocity.Velocity
            Dim vRow As dsEFlo.VelocityRow
            Dim x1, x2, y1, y2, z1, z2 As Double

            For Each vRow In dtVel
                ' getBCFunTabStr needs DTBCFunct and DTBCTable filled for this row first, so the
                ' two FillByBC calls must stay ahead of it.
                If vRow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, vRow.Name, vRow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, vRow.Name, vRow.Type)

                    sBlockID = getBCFunTabStr(blnImport)
                End If

                v = New BCVelocity.Velocity

                aName = vRow.Name
                x1 = vRow.X1
                y1 = vRow.Y1
                z1 = vRow.Z1
                x2 = vRow.X2
                y2 = vRow.Y2
                z2 = vRow.Z2
                velocity = vRow.Velocity
                If blnImport Then
                    If CMod.BCVelocities.ContainsKey(aName) Then
                        aName = aName & User.getNextNameIndexDict(aName, CMod.BCVelocities)
                        dicNames.Add(GetType(BCVelocity.Velocity).Name + " " + vRow.Name, aName)
                    End If

                    ConvertImportedLength(x1)
                    ConvertImportedLength(y1)
                    ConvertImportedLength(z1)
                    ConvertImportedLength(x2)
                    ConvertImportedLength(y2)
                    ConvertImportedLength(z2)

                    ' The offset is added before scaling, as for voltages.
                    velocity = CSng((velocity + velCnvConst) * velCnvMult)

                End If
                ' XVec, YVec and ZVec are passed as stored. Only the six corner coordinates and
                ' the velocity value are converted on import.
                v.create_Velocity(aName, CStr(x1), CStr(y1), CStr(z1), _
                                  CStr(x2), CStr(y2), CStr(z2), CStr(vRow.DataSW), _
                                  sBlockID, vRow.Include, CStr(velocity), CStr(vRow.Direction) _
                                  , CStr(vRow.XVec), CStr(vRow.YVec), CStr(vRow.ZVec))
            Next
        End Sub

        ''' <summary>
        ''' Loads inlet/outlets only from files of version 4.4.5 or later. Older files create none.
        ''' </summary>
        Private Sub LoadInletOutletsFromDB(Optional ByVal blnImport As Boolean = False)
            If User.isReadInAtLeastVersion("4.4.5") Then
                'If there are entries, read in as version 4.4.5
                Dim adpInletOutlet As New dsEFloTableAdapters.InletOutletTableAdapter
                adpInletOutlet.Connection = MDI3D.OleDbConnection2
                Dim dtInletOutlet As New dsEFlo.InletOutletDataTable
                adpInletOutlet.Fill(dtInletOutlet)

                For Each vRow As dsEFlo.InletOutletRow In dtInletOutlet
                    Dim io As New BCInletOutlet.InletOutlet
                    Dim aName As String = vRow.NameInOut
                    Dim x1 As Double = vRow.X1
                    Dim y1 As Double = vRow.Y1
                    Dim z1 As Double = vRow.Z1
                    Dim x2 As Double = vRow.X2
                    Dim y2 As Double = vRow.Y2
                    Dim z2 As Double = vRow.Z2

                    ' Six corner coordinates are converted on import. InOutType, Direction,
                    ' Include and Hidden are passed as stored.
                    If blnImport Then
                        If CMod.BCInletOutlets.ContainsKey(aName) Then
                            aName = aName & User.getNextNameIndexDict(aName, CMod.BCInletOutlets)
                            dicNames.Add(GetType(BCInletOutlet.InletOutlet).Name + " " + vRow.NameInOut, aName)
                        End If

                        ConvertImportedLength(x1)
                        ConvertImportedLength(y1)
                        ConvertImportedLength(z1)
                        ConvertImportedLength(x2)
                        ConvertImportedLength(y2)
                        ConvertImportedLength(z2)
                    End If


                    io.create_inletoutlet(aName, CStr(vRow.InOutType), CStr(vRow.Direction), CStr(x1), CStr(y1), CStr(z1), CStr(x2), CStr(y2), CStr(z2), CStr(vRow.Include), CStr(vRow.Hidden))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Loads fans only from files of version 4.1.11 or later. Each fan's pressure curve comes
        ''' from Fan_QDp rows selected by the fan's name.
        ''' </summary>
        Private Sub LoadFansFromDB(Optional ByVal blnImport As Boolean = False)
            If User.isReadInAtLeastVersion("4.1.11") Then
                'if there are entries, read in as version 4.1.11 or later
                Dim adpFan As New dsEFloTableAdapters.FanTableAdapter
                Dim adpFanQDP As New dsEFloTableAdapters.Fan_QDpTableAdapter
                adpFan.Connection = MDI3D.OleDbConnection2
                adpFanQDP.Connection = MDI3D.OleDbConnection2

                Dim dtFan As New dsEFlo.FanDataTable
                Dim dtFanQDP As New dsEFlo.Fan_QDpDataTable
                adpFan.Fill(dtFan)

                For Each dRowFan As dsEFlo.FanRow In dtFan
                    ' dtFanQDP is reused for every fan and refilled by name. Curve points are
                    ' appended in the order the adapter returns them.
                    adpFanQDP.FillByName(dtFanQDP, dRowFan.Name)
                    Dim curveStr As String = ""
                    For Each dRowQDP As dsEFlo.Fan_QDpRow In dtFanQDP
                        ' Each point becomes "[Q Dp]", so points (1, 10) and (2, 5) give "[1 10][2
                        ' 5]". Q and Dp are not unit-converted on import.
                        curveStr += "[" + CStr(dRowQDP.Q) + " " + CStr(dRowQDP.Dp) + "]"
                    Next
                    Dim fan As New BCFan.Fan
                    Dim aName As String = dRowFan.Name
                    Dim blkName As String = dRowFan.Block
                    Dim x1 As Double = dRowFan.X1
                    Dim y1 As Double = dRowFan.Y1
                    Dim z1 As Double = dRowFan.Z1
                    Dim x2 As Double = dRowFan.X2
                    Dim y2 As Double = dRowFan.Y2
                    Dim z2 As Double = dRowFan.Z2
                    Dim radius As Double = dRowFan.Radius
                    Dim coff1 As Double = dRowFan.Coff1
                    Dim coff2 As Double = dRowFan.Coff2
                    Dim width1 As Double = dRowFan.Width1
                    Dim width2 As Double = dRowFan.Width2
                    ' On import, a clashing name is renamed, the block follows its renamed solid,
                    ' and the lengths are converted.
                    If blnImport Then
                        If CMod.BCFans.ContainsKey(aName) Then
                            aName = aName & User.getNextNameIndexDict(aName, CMod.BCFans)
                            dicNames.Add(GetType(BCFan.Fan).Name + " " + dRowFan.Name, aName)
                        End If
                        ' The block reference is split at the first "." and only the solid part is
                        ' looked up. If "Solid Box" maps to "Box1", then "Box.2" becomes "Box1.2".
                        If blkName <> "" Then
                            Dim str As String = GetType(GlbGeom.Solid).Name & " " & blkName.Split(".")(0)
                            If dicNames.ContainsKey(str) Then blkName = dicNames(str) & blkName.Substring(blkName.IndexOf("."))
                        End If

                        ConvertImportedLength(x1)
                        ConvertImportedLength(y1)
                        ConvertImportedLength(z1)
                        ConvertImportedLength(x2)
                        ConvertImportedLength(y2)
                        ConvertImportedLength(z2)
                        ' Besides the corners, radius, coff1, coff2, width1 and width2 are treated
                        ' as lengths and converted.
                        ConvertImportedLength(radius)
                        ConvertImportedLength(coff1)
                        ConvertImportedLength(coff2)
                        ConvertImportedLength(width1)
                        ConvertImportedLength(width2)
                    End If
                    With dRowFan
                        ' The block name is wrapped in brackets to match the list format used by
                        ' the other conditions.
                        fan.create_fan(aName, _
                                       CStr(x1), CStr(y1), CStr(z1), _
                                       CStr(x2), CStr(y2), CStr(z2), _
                                       CStr(.PlaneSW), "[" + blkName + "]", CStr(.Direction), _
                                       CStr(.blnCircular), CStr(radius), CStr(coff1), CStr(coff2), _
                                       curveStr, CStr(.Include), CStr(width1), CStr(width2))
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Loads vents only from files of version 4.4.2 or later.
        ''' </summary>
        Private Sub LoadVentsFromDB(Optional ByVal blnImport As Boolean = False)
            If User.isReadInAtLeastVersion("4.4.2") Then
                'If there are entries, read in as version 4.4.2
                Dim adpVent As New dsEFloTableAdapters.VentTableAdapter
                adpVent.Connection = MDI3D.OleDbConnection2
                Dim dtVent As New dsEFlo.VentDataTable
                adpVent.Fill(dtVent)

                For Each vRow As dsEFlo.VentRow In dtVent
                    Dim vent As New BCVent.Vent
                    Dim aName As String = vRow.Name
                    Dim blkName As String = vRow.Block
                    Dim matName As String = vRow.MatName
                    Dim x1 As Double = vRow.X1
                    Dim y1 As Double = vRow.Y1
                    Dim z1 As Double = vRow.Z1
                    Dim x2 As Double = vRow.X2
                    Dim y2 As Double = vRow.Y2
                    Dim z2 As Double = vRow.Z2
                    ' On import, the same renaming and length conversion as for fans; the
                    ' material follows its renamed copy.
                    If blnImport Then
                        If CMod.BCVents.ContainsKey(aName) Then
                            aName = aName & User.getNextNameIndexDict(aName, CMod.BCVents)
                            dicNames.Add(GetType(BCVent.Vent).Name + " " + vRow.Name, aName)
                        End If
                        If blkName <> "" Then
                            Dim str As String = GetType(GlbGeom.Solid).Name & " " & blkName.Split(".")(0)
                            If dicNames.ContainsKey(str) Then blkName = dicNames(str) & blkName.Substring(blkName.IndexOf("."))
                        End If
                        ' The material reference is swapped for its renamed copy through the
                        ' "Material <name>" key. OpenRatio and LossCoef are passed unconverted.
                        If dicNames.ContainsKey(GetType(GlbMat.Material).Name & " " & matName) Then matName = dicNames(GetType(GlbMat.Material).Name & " " & matName)

                        ConvertImportedLength(x1)
                        ConvertImportedLength(y1)
                        ConvertImportedLength(z1)
                        ConvertImportedLength(x2)
                        ConvertImportedLength(y2)
                        ConvertImportedLength(z2)
                    End If
                    With vRow
                        vent.create_vent(aName, _
                                         CStr(x1), CStr(y1), CStr(z1), _
                                         CStr(x2), CStr(y2), CStr(z2), _
                                         CStr(.PlaneSW), "[" + blkName + "]", CStr(.Direction), _
                                         CStr(.Include), CStr(.OpenRatio), CStr(.LossCoef), matName)
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Loads resistances. The solid list here is built from surface rows only, so it has no
        ''' block entries.
        ''' </summary>
        Private Sub LoadResistancesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim adpRes As New dsEFloTableAdapters.ResistanceTableAdapter
            adpRes.Connection = MDI3D.OleDbConnection2
            Dim dtRes As New dsEFlo.ResistanceDataTable
            adpRes.Fill(dtRes)

            Dim sListSolids As String = "", sBlockID As String = ""
            Dim aName As String
            Dim resist As Single
            Dim R As BCResist.Resistance
            Dim rRow As dsEFlo.ResistanceRow
            Dim x1, x2, y1, y2, z1, z2 As Double

            For Each rRow In dtRes
                If rRow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, rRow.Name, rRow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, rRow.Name, rRow.Type)
                    sBlockID = getBCFunTabStr(blnImport)
                End If

                ' Same surface format as voltages, "[solid.block.direction ...]". An empty result
                ' is "[]".
                If rRow.PlaneSW = 0 Then
                    tblAdapterBCSurf.FillByBC(DTBCSurf, rRow.Name, rRow.Type)

                    sListSolids = "["
                    For Each dRow As dsEFlo.BCSurfRow In DTBCSurf
                        Dim solName As String = dRow.SolidName()

                        'convert name to imported name if necessary 
                        'find correct import name for solid
                        If blnImport Then
                            Dim fullNameS As String = GetType(GlbGeom.Solid).Name + " " + solName
                            If dicNames.ContainsKey(fullNameS) Then solName = dicNames.Item(fullNameS)
                        End If

                        sListSolids += solName + "." + dRow.BlockID.ToString + "." + dRow.Direction + " "
                    Next
                    sListSolids = sListSolids.TrimEnd(" ")     'remove last space character and close bracket
                    sListSolids += "]"
                End If

                R = New BCResist.Resistance

                aName = rRow.Name
                x1 = rRow.X1
                y1 = rRow.Y1
                z1 = rRow.Z1
                x2 = rRow.X2
                y2 = rRow.Y2
                z2 = rRow.Z2
                resist = rRow.Resist
                If blnImport Then
                    If CMod.BCResistances.ContainsKey(aName) Then
                        aName = aName & User.getNextNameIndexDict(aName, CMod.BCResistances)
                        dicNames.Add(GetType(BCResist.Resistance).Name + " " + rRow.Name, aName)
                    End If

                    ConvertImportedLength(x1)
                    ConvertImportedLength(y1)
                    ConvertImportedLength(z1)
                    ConvertImportedLength(x2)
                    ConvertImportedLength(y2)
                    ConvertImportedLength(z2)

                    ' ThermElecSW picks the conversion pair. 0 uses resCnvConst/resCnvMult, and
                    ' any other value uses ersceCnvConst/ersceCnvMult, each offsetting before
                    ' scaling.
                    If rRow.ThermElecSW = 0 Then
                        resist = CSng((resist + resCnvConst) * resCnvMult)
                    Else
                        resist = CSng((resist + ersceCnvConst) * ersceCnvMult)
                    End If
                End If
                ' ThermElecSW is also passed on, so the created resistance knows which kind of
                ' value it holds.
                R.create_resistance(aName, CStr(x1), CStr(y1), CStr(z1), _
                                    CStr(x2), CStr(y2), CStr(z2), _
                                    CStr(rRow.PlaneSW), sListSolids, CStr(rRow.DataSW), sBlockID, rRow.Include, _
                                    CStr(resist), CStr(rRow.Direction), CStr(rRow.ThermElecSW))
            Next
        End Sub

        ''' <summary>
        ''' Loads solid resistances. Each is tied to a main solid and to a list of solids taken from
        ''' BCBlock rows.
        ''' </summary>
        Private Sub LoadSolidResistancesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim adpSolRes As New dsEFloTableAdapters.SolidResistanceTableAdapter
            adpSolRes.Connection = MDI3D.OleDbConnection2
            Dim dtSolRes As New dsEFlo.SolidResistanceDataTable
            adpSolRes.Fill(dtSolRes)

            Dim sListSolids As String = ""
            Dim R As BCResistSolid.SolidResistance
            Dim rRow As dsEFlo.SolidResistanceRow
            Dim aName As String
            Dim thk As Single
            Dim solidMain As String
            Dim surfRow As dsEFlo.BCBlockRow
            For Each rRow In dtSolRes
                tblAdapterBCBlock.FillByBC(DTBCBlock, rRow.Name, rRow.Type)
                ' The list is reset for each row and written as space-separated names without
                ' brackets, e.g. "S1 S2".
                sListSolids = ""
                For Each surfRow In DTBCBlock
                    Dim solName As String = surfRow.SolidName()

                    'convert name to imported name if necessary 
                    'find correct import name for solid
                    If blnImport Then
                        Dim fullNameS As String = GetType(GlbGeom.Solid).Name + " " + solName
                        If dicNames.ContainsKey(fullNameS) Then solName = dicNames.Item(fullNameS)
                    End If

                    sListSolids = sListSolids + solName + " "
                Next
                ' Trimming spaces leaves an empty string when the row has no block rows.
                sListSolids = sListSolids.TrimEnd(" ")     'remove last space character

                R = New BCResistSolid.SolidResistance

                aName = rRow.Name
                thk = rRow.Thickness
                solidMain = rRow.SolidMain
                If blnImport Then
                    If CMod.BCSolidResistances.ContainsKey(aName) Then
                        aName = aName & User.getNextNameIndexDict(aName, CMod.BCSolidResistances)
                        dicNames.Add(GetType(BCResistSolid.SolidResistance).Name + " " + rRow.Name, aName)
                    End If

                    ' The thickness is held as Single but converted through a Double temporary,
                    ' then narrowed back with CSng.
                    Dim thk1 As Double = thk
                    ConvertImportedLength(thk1)
                    thk = CSng(thk1)

                    ' SolidMain is redirected to its renamed solid with the same "Solid <name>"
                    ' key used for the list entries.
                    Dim solMainName As String = GetType(GlbGeom.Solid).Name + " " + rRow.SolidMain
                    If dicNames.ContainsKey(solMainName) Then solidMain = dicNames.Item(solMainName)
                End If

                ' MatName and the six face switches (XPos to ZNeg) are passed as stored, with no
                ' import renaming.
                R.create_solidresistance(aName, solidMain, sListSolids, CStr(rRow.Include), _
                                         rRow.MatName, CStr(thk), CStr(rRow.ResistToFluid), _
                                         CStr(rRow.Hidden), CStr(rRow.ResistToAllSolids), _
                                         CStr(rRow.XPos), CStr(rRow.XNeg), CStr(rRow.YPos), _
                                         CStr(rRow.YNeg), CStr(rRow.ZPos), CStr(rRow.ZNeg))
            Next
        End Sub

#End Region

    End Class

End Module
