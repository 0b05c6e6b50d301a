' Reads nodes, sensors, user keys, key-point mesh settings and units from the open OleDb
' connection MDI3D.OleDbConnection2 and turns each table row into a model object through that
' object's create_* method. When blnImport is set, a node or spatial sensor whose name clashes
' with one already in CMod gets an index suffix, and the rename is recorded in dicNames under the
' key "TypeName oldName". Later references to frames, materials, solids, parts, assemblies and
' nodes are remapped through that dictionary, so a remap only happens if the entry was added
' before the lookup runs. Boundary-condition strings come from the shared adapters
' tblAdapterBCFunct and tblAdapterBCTable, which must be filled for a name and quantity before
' getBCFunTabStr is called.
Imports System.Data.OleDb
Imports ElectroFlo.GlbDefinition
Partial Module GlbDataBase
    Partial Public Class DataBase
        ''' <summary>
        ''' Loads every node row, choosing a fill query that matches the columns the file was saved
        ''' with. The rep* flags record which column groups that query leaves out, so those values
        ''' keep their defaults.
        ''' </summary>
        Private Sub LoadNodesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim crnttemp As Single
            Dim curSW As Byte
            Dim tempSW As Boolean
            Dim heattemp As Single
            Dim heatDataSw As Byte
            Dim mass As Single, spht As Single, temtemp As Single
            Dim tempDataSw As Byte
            Dim volmatSW As Boolean
            Dim volsourcetemp As Single
            Dim volDataSw As Byte
            Dim volume As Single
            Dim NodeTbl As New dsEFloTableAdapters.NodeTableAdapter
            NodeTbl.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.NodeDataTable
            ' True means the chosen query returns no temperature, current/data-switch or external
            ' columns respectively, and the row loop must not read them.
            Dim repTemp As Boolean = False
            Dim repCurrent As Boolean = False
            Dim repExternal As Boolean = False

            ' Files read in below 4.2.5 lack all three groups. Files from 4.2.5 up to 4.4.0 have
            ' temperature and heat but no current or data-switch columns. Files from 4.4.0 up to
            ' 4.4.10 lack only the external columns. For example, a file read in at 4.3.0 takes
            ' the FillWOdataSW branch, so Fixed_Temperature, Temperature and Heat are read, but no
            ' BC strings or electrical values are.
            If User.isReadInAtLeastVersion("4.2.5") Then
                If User.isReadInAtLeastVersion("4.4.0") Then
                    Try
                        If User.isReadInAtLeastVersion("4.4.10") Then
                            NodeTbl.Fill(DT)
                        Else
                            NodeTbl.FillByWOexternal(DT)
                            repExternal = True
                        End If
                    Catch
                        repTemp = True
                        repCurrent = True
                        repExternal = True
                        NodeTbl.FillWOTemp(DT)
                    End Try
                Else
                    repCurrent = True
                    repExternal = True
                    NodeTbl.FillWOdataSW(DT)
                End If
            Else
                repTemp = True
                repExternal = True
                repCurrent = True
                NodeTbl.FillWOTemp(DT)
            End If

            ' The per-row string defaults below are what create_node receives for every group a
            ' rep* flag marks as absent.
            For Each r As dsEFlo.NodeRow In DT
                Dim CurNode As New Node
                Dim name As String = r.Name
                Dim frmN As String = r.CrdFrmName
                Dim volmatN As String = ""
                Dim specHeatBCF As String = ""
                Dim CrntBCF As String = ""
                Dim CrntBlnElec As Boolean = False
                Dim CrntBlnVcal As Boolean = False
                Dim volBCF As String = ""
                Dim tempBCF As String = ""
                Dim externalSW As String = "False"
                Dim externalID As String = "0"

                ' When repTemp is set, tempSW and temtemp are never assigned, so every node is
                ' treated as not fixed, with temperature 0.
                If Not repTemp Then
                    tempSW = r.Fixed_Temperature
                    temtemp = r.Temperature
                End If

                If Not repCurrent Then
                    tempDataSw = r.TempDataSW
                    ' A data switch of 1 means the quantity is given by a BC function or table.
                    ' Both adapters are filled with this node's rows for the key "Node.Temp", and
                    ' getBCFunTabStr then builds the string from them, so the two fills must come
                    ' first.
                    If tempDataSw = 1 Then
                        tblAdapterBCFunct.FillByBC(DTBCFunct, r.Name, "Node.Temp")
                        tblAdapterBCTable.FillByBC(DTBCTable, r.Name, "Node.Temp")
                        tempBCF = getBCFunTabStr(blnImport)
                    End If

                    CrntBlnElec = r.blnElectrical
                    CrntBlnVcal = r.blnVoltage
                    crnttemp = r.Current
                    curSW = r.CurrentDataSW
                    volsourcetemp = r.Voltage
                    volDataSw = r.VoltageDataSW

                    ' Same fill-then-build sequence as for temperature, keyed on "Node.Current".
                    If curSW = 1 Then
                        tblAdapterBCFunct.FillByBC(DTBCFunct, r.Name, "Node.Current")
                        tblAdapterBCTable.FillByBC(DTBCTable, r.Name, "Node.Current")
                        CrntBCF = getBCFunTabStr(blnImport)
                    End If

                    ' Same sequence keyed on "Node.Voltage".
                    If volDataSw = 1 Then
                        tblAdapterBCFunct.FillByBC(DTBCFunct, r.Name, "Node.Voltage")
                        tblAdapterBCTable.FillByBC(DTBCTable, r.Name, "Node.Voltage")
                        volBCF = getBCFunTabStr(blnImport)
                    End If

                End If

                ' Reset on every row so that a fixed-temperature node, or a row without heat
                ' columns, passes zero heat and no heat BC instead of the previous row's values.
                heattemp = 0
                heatDataSw = 0
                ' Capacitance and heat are read only for nodes that are not fixed-temperature.
                If Not tempSW Then
                    ' Capacitance is described either by a material plus volume or by mass plus
                    ' specific heat, selected by VolumeMaterialSW.
                    If r.CapacitanceSW Then
                        volmatSW = r.VolumeMaterialSW
                        If volmatSW Then
                            volmatN = r.MatName
                            volume = r.Volume
                        Else
                            mass = r.Mass
                            spht = r.SpecificHeat
                        End If
                    End If
                    If Not repTemp Then
                        heattemp = r.Heat
                    End If

                    If Not repCurrent Then
                        heatDataSw = r.HeatDataSW
                        ' Heat BC uses the same fill-then-build sequence, keyed on "Node.Heat",
                        ' and is only reachable for non-fixed nodes.
                        If heatDataSw = 1 Then
                            tblAdapterBCFunct.FillByBC(DTBCFunct, r.Name, "Node.Heat")
                            tblAdapterBCTable.FillByBC(DTBCTable, r.Name, "Node.Heat")
                            specHeatBCF = getBCFunTabStr(blnImport)
                        End If

                    End If
                End If

                If Not repExternal Then
                    ' externalSW is a String, so the Boolean column arrives as its text form,
                    ' matching the "False" default.
                    externalSW = r.blnExternal
                    externalID = r.ExternalID
                End If

                Dim Partname As String = r.PartName
                Dim asmname As String = r.AsmName

                Dim xcor = r.X
                Dim ycor = r.Y
                Dim zcor = r.Z

                ' On import, if node "N1" already exists, getNextNameIndex's suffix is appended
                ' and "Node N1" is mapped to the new name. Sensors of type Node use that mapping
                ' below. dicNames.Add throws if the same key was already recorded.
                If blnImport Then
                    If User.ObjectExistsInList(name, CMod.Nodes) Then
                        name &= User.getNextNameIndex(name, CMod.Nodes)
                        dicNames.Add(GetType(Node).Name & " " & r.Name, name)
                    End If
                    ' The frame and material references are rewritten only if those objects were
                    ' renamed earlier in the same import.
                    Dim frmNstr As String = GetType(CoordFrame).Name & " " & frmN
                    If dicNames.ContainsKey(frmNstr) Then
                        frmN = dicNames(frmNstr)
                    End If

                    Dim volmatNstr As String = GetType(Material).Name & " " & volmatN
                    If dicNames.ContainsKey(volmatNstr) Then
                        volmatN = dicNames(volmatNstr)
                    End If

                    ' Imported nodes are placed in the current part and its assembly, whatever
                    ' part and assembly names the row holds.
                    Partname = CMod.CurrentPart.Name
                    asmname = CMod.CurrentPart.AssemblyPtr.Name

                    ' Coordinates are passed through the import length conversion only on import.
                    ' A normal load uses the stored values as they are.
                    ConvertImportedLength(xcor)
                    ConvertImportedLength(ycor)
                    ConvertImportedLength(zcor)
                End If

                With r
                    CurNode.create_node(name, xcor, ycor, zcor, .Hidden, _
                    frmN, .CapacitanceSW, volmatSW, mass, spht, volume, _
                    volmatN, asmname, Partname, tempSW, temtemp, heattemp, tempDataSw, tempBCF, _
                    heatDataSw, specHeatBCF, CrntBlnElec, CrntBlnVcal, crnttemp, curSW, CrntBCF, volsourcetemp, volDataSw, volBCF, externalSW, externalID)

                End With

            Next

        End Sub

        ''' <summary>
        ''' Loads sensors. The full query is tried first, and any exception switches to the query
        ''' without the temperature columns.
        ''' </summary>
        Private Sub LoadSensorsFromDB(Optional ByVal blnImport As Boolean = False)
            ' Declared outside the loop and assigned only when a row's blnTemp is True.
            Dim critTemp As Single, warnTemp As Single
            Dim SensorTbl As New dsEFloTableAdapters.SensorTableAdapter
            SensorTbl.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.SensorDataTable
            Try
                SensorTbl.Fill(DT)
            Catch ex As Exception
                SensorTbl.FillBySensorWOtemp(DT)
            End Try

            For Each row As dsEFlo.SensorRow In DT
                Dim CurSensor As New Sensor
                With row
                    Dim sType As Sensor.STypeEnum = .Type

                    Dim blnTemp As Boolean = False
                    ' Any exception while reading the temperature fields is swallowed, leaving
                    ' blnTemp False for that row.
                    Try
                        blnTemp = .blnTemp
                        If blnTemp Then
                            critTemp = .CritTemp
                            warnTemp = .WarnTemp
                        End If
                    Catch ex As Exception

                    End Try
                    ' Plane, point and region sensors are defined by two corner points and get the
                    ' same clash renaming and length conversion as nodes.
                    If sType = Sensor.STypeEnum.Plane _
                    Or sType = Sensor.STypeEnum.Point _
                    Or sType = Sensor.STypeEnum.Region Then
                        Dim name As String = row.Name
                        Dim x1 = .X1
                        Dim y1 = .Y1
                        Dim z1 = .Z1
                        Dim x2 = .X2
                        Dim y2 = .Y2
                        Dim z2 = .Z2
                        If blnImport Then
                            If User.ObjectExistsInList(name, CMod.SensorSpatials) Then
                                name &= User.getNextNameIndex(name, CMod.SensorSpatials)
                                dicNames.Add(GetType(Sensor).Name & " " & row.Name, name)
                            End If
                            ConvertImportedLength(x1)
                            ConvertImportedLength(y1)
                            ConvertImportedLength(z1)
                            ConvertImportedLength(x2)
                            ConvertImportedLength(y2)
                            ConvertImportedLength(z2)
                        End If
                        CurSensor.create_sensor(.Type, name, x1, y1, z1, x2, y2, z2, _
                                                blnTemp, critTemp, warnTemp)
                    Else
                        ' Every other type names the object it is attached to, so on import only
                        ' that target name is remapped through dicNames, never renamed for a
                        ' clash.
                        Dim Sname As String = .Name
                        If blnImport Then
                            Select Case sType
                                Case Sensor.STypeEnum.Assembly
                                    Dim newASMName As String = GetType(GlbAssembly.Assembly).Name & " " & Sname
                                    If dicNames.ContainsKey(newASMName) Then
                                        Sname = dicNames(newASMName)
                                    End If
                                Case Sensor.STypeEnum.Block, Sensor.STypeEnum.BlockCenter
                                    ' Block names have the form "solid.sensor", and only the solid
                                    ' part is remapped. A name without a dot makes field(1) throw
                                    ' IndexOutOfRangeException.
                                    Dim field() = row.Name.Split(".")
                                    Dim solidName As String = field(0)
                                    Dim sensorName As String = field(1)
                                    Dim newSolidName As String = GetType(Solid).Name & " " & solidName
                                    If dicNames.ContainsKey(newSolidName) Then
                                        solidName = dicNames(newSolidName)
                                    End If
                                    Sname = solidName & "." & sensorName
                                Case Sensor.STypeEnum.Node
                                    Dim newNodeName As String = GetType(Node).Name & " " & Sname
                                    If dicNames.ContainsKey(newNodeName) Then
                                        Sname = dicNames(newNodeName)
                                    End If
                                Case Sensor.STypeEnum.Part
                                    Dim newPaRtName As String = GetType(GlbAssembly.PaRt).Name & " " & Sname
                                    If dicNames.ContainsKey(newPaRtName) Then
                                        Sname = dicNames(newPaRtName)
                                    End If
                                Case Sensor.STypeEnum.Solid
                                    Dim newSolidName As String = GetType(Solid).Name & " " & Sname
                                    If dicNames.ContainsKey(newSolidName) Then
                                        Sname = dicNames(newSolidName)
                                    End If
                                Case Sensor.STypeEnum.Surface, Sensor.STypeEnum.SurfaceCenter
                                    ' Surface names have the form "solid.wall.sensor" and need at
                                    ' least two dots. For example, if "Solid Box" maps to "Box2",
                                    ' then "Box.Top.T1" becomes "Box2.Top.T1".
                                    Dim field() = row.Name.Split(".")
                                    Dim solidName As String = field(0)
                                    Dim wall As String = field(1)
                                    Dim sensorName As String = field(2)
                                    Dim newSolidName As String = GetType(Solid).Name & " " & solidName
                                    If dicNames.ContainsKey(newSolidName) Then
                                        solidName = dicNames(newSolidName)
                                    End If
                                    Sname = solidName & "." & wall & "." & sensorName
                            End Select
                        End If
                        ' Attached sensors carry no geometry of their own, so all six coordinates
                        ' are passed as "0".
                        CurSensor.create_sensor(.Type, Sname, "0", "0", "0", "0", "0", "0", blnTemp, critTemp, warnTemp)
                    End If
                End With
            Next
        End Sub


        ''' <summary>
        ''' Loads user keys as stored. Unlike nodes and sensors, there is no import handling of
        ''' names, parts or coordinates here.
        ''' </summary>
        Private Sub LoadUserKeysFromDB()
            Dim UserKeyTbl As New dsEFloTableAdapters.UserKeyTableAdapter
            UserKeyTbl.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.UserKeyDataTable
            UserKeyTbl.Fill(DT)
            For Each row As dsEFlo.UserKeyRow In DT
                Dim UsrKey As New UserKey

                UsrKey.create_userkey(row.Direction, row.Val, row.PartName, row.AsmName)

            Next
        End Sub

        ''' <summary>
        ''' Applies stored per-key-point mesh settings. Nothing is done unless KeyPntsX already
        ''' holds entries.
        ''' </summary>
        Private Sub LoadKeyPtMeshFromDB()
            Dim KeyPtTbl As New dsEFloTableAdapters.KeyPointMeshTableAdapter
            KeyPtTbl.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.KeyPointMeshDataTable
            KeyPtTbl.Fill(DT)
            If CMod.MeshProperties.KeyPntsX.Count > 0 Then
                CMod.Block_Priority()

                ' The global mesh is created from the model's Dxlo, Dxhi, Dxmx and Grade before
                ' any stored overrides are applied.
                CMod.MeshProperties.Create_Mesh(CMod.MeshProperties.Dxlo, CMod.MeshProperties.Dxhi, _
                    CMod.MeshProperties.Dxmx, CMod.MeshProperties.Grade)

                ' Each row is matched to a key point by its position in the X, Y or Z list as it
                ' stands after Create_Mesh. Rows whose Index is past the end of the list are
                ' skipped.
                For Each row As dsEFlo.KeyPointMeshRow In DT
                    Dim KeyPt As Key = Nothing
                    With row
                        If .Direction = "X" Then
                            If .Index <= CMod.MeshProperties.KeyPntsX.Count - 1 Then
                                KeyPt = CMod.MeshProperties.KeyPntsX.Item(.Index)
                            End If
                        ElseIf .Direction = "Y" Then
                            If .Index <= CMod.MeshProperties.KeyPntsY.Count - 1 Then
                                KeyPt = CMod.MeshProperties.KeyPntsY.Item(.Index)
                            End If
                        ElseIf .Direction = "Z" Then
                            If .Index <= CMod.MeshProperties.KeyPntsZ.Count - 1 Then
                                KeyPt = CMod.MeshProperties.KeyPntsZ.Item(.Index)
                            End If
                        End If
                        If KeyPt IsNot Nothing Then
                            KeyPt.Modified = True
                            KeyPt.MshTp = .Method
                            ' Method 1 stores maximum size, left and right grades, thicknesses and
                            ' cell count. Methods 2 and 3 store only the ratio and count. Any
                            ' other method only sets Modified and MshTp.
                            If KeyPt.MshTp = 1 Then
                                KeyPt.Dxmx = .DxMax
                                KeyPt.Grdl = .GradeL
                                KeyPt.Grdr = .GradeR
                                KeyPt.Dxl = .ThickL
                                KeyPt.Dxr = .ThickR
                                KeyPt.Ncv = .NumCVs
                            ElseIf KeyPt.MshTp = 2 Or KeyPt.MshTp = 3 Then
                                KeyPt.Rfl = .Ratio
                                KeyPt.Ncv = .NumCVs
                            End If
                        End If
                    End With
                Next
                ' The mesh is rebuilt once, after all the overrides are in place.
                CMod.MeshProperties.mesh()
            End If
        End Sub

        ''' <summary>
        ''' Loads units. An error in one row skips only that unit with a warning, while a failure of
        ''' the table as a whole falls back to defaults.
        ''' </summary>
        Private Sub LoadUnitsFromDB()
            Try
                Dim unitTbl As New dsEFloTableAdapters.UnitTableAdapter
                unitTbl.Connection = MDI3D.OleDbConnection2
                Dim dtunitTable As New dsEFlo.UnitDataTable
                unitTbl.Fill(dtunitTable)
                For Each row As dsEFlo.UnitRow In dtunitTable
                    With row
                        Dim newUnit As New Unit
                        Dim name As String = ""
                        Dim typ As String = ""
                        ' Defaults used when a column is missing: multiplier 1, constant 0, no
                        ' comment, not used in the model.
                        Dim cmult As String = "1"
                        Dim cconst As String = "0"
                        Dim com As String = ""
                        Dim used As String = "False"
                        Try
                            name = .Name
                            typ = .TypeName
                            cmult = .ConversionMult
                            ' These three columns are read in order inside one Try. If UsedInModel
                            ' fails, ConversionConst and Comment keep their defaults even when
                            ' they exist.
                            Try
                                used = .UsedInModel
                                cconst = .ConversionConst
                                com = .Comment
                            Catch ex As Exception
                            End Try
                            newUnit.create_unit(name, typ, cmult, cconst, com, used)
                        Catch ex As Exception
                            User.PrintWarn("Unit " & name & " not loaded")
                        End Try
                    End With
                Next
            Catch ex As Exception
                User.PrintWarn("Error encountered loading units from the database. Defaults used.")
            Finally
                ' Runs even after a failure, so the default units are ensured and UnitChange is
                ' set from the length unit's multiplier. The latter needs CMod.LengthUnit to exist
                ' at that point.
                User.CreateDefaultUnitsIfNeeded()
                CMod.UnitChange = CMod.LengthUnit.ConversionMult
            End Try

        End Sub


    End Class 'DataBase Class

End Module
