' Reads heated-volume, current, temperature and convection boundary-condition rows from the model
' database over MDI3D.OleDbConnection2 and rebuilds each one as a model object through its create_
' method. Each loader follows the same path. It fills a typed table, then for each row fills the
' class-level function, table, block and surface tables filtered by that row's Name and Type. It
' turns those into bracketed, space-separated reference strings and passes them, with the row's
' coordinates and values, to the constructor call. getBCFunTabStr is shared by all four loaders
' and reads whatever DTBCFunct and DTBCTable currently hold, so each FillByBC pair must run just
' before it. With blnImport set, clashing names get an index suffix and are recorded in dicNames,
' referenced names are swapped through dicNames, and lengths and physical values are rescaled as
' (value + constant) * multiplier.
Option Strict Off
Option Explicit On

Partial Module GlbDataBase

    Partial Class DataBase

        'declaration

        'dictionary of solid/blk names (previous, changed)

#Region "New Methods for Reading DataBase"
        ''' <summary>
        ''' Builds one BCHeatedVolume.HeatedVolume per row of the HeatedVolume table. Pass blnImport
        ''' = True when merging a database into an already loaded model: names are then checked
        ''' against GlbModel.CMod.BCHeatedVolumes and values are converted. With False, the stored
        ''' names and values are used as they are.
        ''' </summary>
        Private Sub LoadHeatedVolumesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterHeatedVol As New dsEFloTableAdapters.HeatedVolumeTableAdapter
            tblAdapterHeatedVol.Connection = MDI3D.OleDbConnection2

            Dim DTHeatedVolume As New dsEFlo.HeatedVolumeDataTable
            ' The full Fill is tried first. If it throws for any reason, the alternative query
            ' FillByHVolwoDistBlks loads the same table instead. The Try blocks further down cope
            ' with rows whose blnBlocks or blnDistribute can't be read.
            Try
                tblAdapterHeatedVol.Fill(DTHeatedVolume)
            Catch ex As Exception
                tblAdapterHeatedVol.FillByHVolwoDistBlks(DTHeatedVolume)
            End Try
            Dim vsString As String = ""
            Dim vfsString As String = ""
            For Each dataRow As dsEFlo.HeatedVolumeRow In DTHeatedVolume

                ' Functions and tables are looked up only when DataSW is 1. The two FillByBC calls
                ' load those linked to this row's Name and Type into the shared tables that
                ' getBCFunTabStr reads, giving a string such as "[Ramp Tab1]".
                If dataRow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, dataRow.Name, dataRow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, dataRow.Name, dataRow.Type)
                    vfsString = getBCFunTabStr(blnImport)
                End If

                ' blnBlocks defaults to True. If reading it throws, as a typed dataset row does
                ' for a DBNull column, the default is kept, and block IDs are written into the
                ' reference string.
                Dim intVarDistrbl As Boolean = True
                Try
                    intVarDistrbl = dataRow.blnBlocks
                Catch ex As Exception
                End Try

                ' blnDistribute defaults to False and follows the same rule: a value that can't be
                ' read leaves the default in place.
                Dim intDistribute As Boolean = False
                Try
                    intDistribute = dataRow.blnDistribute
                Catch ex As Exception
                End Try


                ' The block list is loaded and turned into a reference string only for PlaneSW =
                ' 0. The X1..Z2 coordinates are passed to the constructor in every case.
                If dataRow.PlaneSW = 0 Then
                    tblAdapterBCBlock.FillByBC(DTBCBlock, dataRow.Name, dataRow.Type)
                    vsString = "["

                    ' With intVarDistrbl True, each entry is Solid.BlockID; for example, solid
                    ' Box1 with block 3 gives "Box1.3". With False, only the solid name is
                    ' written, so several block rows of one solid repeat that name, e.g. "[Box1
                    ' Box1]".
                    If intVarDistrbl Then
                        For Each dataBlock As dsEFlo.BCBlockRow In DTBCBlock
                            Dim strSolidName As String = dataBlock.SolidName
                            ' On import, the solid name is looked up under the key "Solid <name>"
                            ' (the type name, a space, then the name). A hit writes the name
                            ' recorded in dicNames instead, so the reference follows a solid
                            ' renamed during an earlier import step.
                            If blnImport Then
                                Dim str As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                                '# do the name replacement if the external
                                If dicNames.ContainsKey(str) Then strSolidName = dicNames(str)
                            End If
                            vsString = vsString & strSolidName & "." & dataBlock.BlockID & " "
                        Next
                    Else
                        For Each dataBlock As dsEFlo.BCBlockRow In DTBCBlock
                            Dim strSolidName As String = dataBlock.SolidName
                            If blnImport Then
                                Dim str As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                                '# do the name replacement if the external
                                If dicNames.ContainsKey(str) Then strSolidName = dicNames(str)
                            End If
                            vsString = vsString & strSolidName & " "
                        Next
                    End If

                    ' Dropping the trailing space before closing the bracket gives "[Box1.3
                    ' Box2.1]". With no block rows the result is "[]", because TrimEnd leaves the
                    ' lone "[" untouched.
                    vsString = vsString.TrimEnd(" ")
                    vsString = vsString & "]"
                End If

                Dim newHeatedVolume As New BCHeatedVolume.HeatedVolume
                Dim strName As String = dataRow.Name
                Dim sngX1 As Double = dataRow.X1
                Dim sngY1 As Double = dataRow.Y1
                Dim sngZ1 As Double = dataRow.Z1
                Dim sngX2 As Double = dataRow.X2
                Dim sngY2 As Double = dataRow.Y2
                Dim sngZ2 As Double = dataRow.Z2
                Dim sngHeat As Single = dataRow.Heat
                ' If the name already exists in BCHeatedVolumes, getNextNameIndexDict supplies a
                ' suffix that is appended to it. The pair "HeatedVolume <old name>" -> new name
                ' then goes into dicNames so that later references can be redirected. Names that
                ' don't clash are kept and not recorded.
                If blnImport Then
                    If GlbModel.CMod.BCHeatedVolumes.ContainsKey(strName) Then
                        strName = strName & GlbDefinition.User.getNextNameIndexDict(strName, GlbModel.CMod.BCHeatedVolumes)
                        '# Add the name to the dictionary so that block and solid names
                        '# that reference this BC can be replaced with the current name.
                        dicNames.Add(GetType(BCHeatedVolume.HeatedVolume).Name & " " & dataRow.Name, strName)
                    End If
                    ' Each coordinate goes through ConvertImportedLength. Heat uses the power
                    ' constants; for example, with powCnvConst 0 and powCnvMult 1000, a stored 2.5
                    ' becomes 2500.
                    ConvertImportedLength(sngX1)
                    ConvertImportedLength(sngY1)
                    ConvertImportedLength(sngZ1)
                    ConvertImportedLength(sngX2)
                    ConvertImportedLength(sngY2)
                    ConvertImportedLength(sngZ2)
                    '# Heat is a powerflow.
                    sngHeat = (sngHeat + powCnvConst) * powCnvMult
                End If

                ' References reach create_HeatedVolume as text (vsString, vfsString), not as
                ' resolved objects, together with the raw PlaneSW, DataSW, Include and TotVolSW
                ' columns and both Boolean flags.
                newHeatedVolume.create_HeatedVolume(strName, sngX1, sngY1, sngZ1,
                                                    sngX2, sngY2, sngZ2, dataRow.PlaneSW,
                                                    vsString, dataRow.DataSW, vfsString,
                                                    dataRow.Include, sngHeat, dataRow.TotVolSW,
                                                    intVarDistrbl, intDistribute)
            Next
        End Sub

        ''' <summary>
        ''' Concatenates the function names in DTBCFunct, then the table names in DTBCTable, into
        ''' one bracketed list. For example, functions Ramp and Step plus table Tab1 give "[Ramp
        ''' Step Tab1]", and two empty tables give "[]". It reads only the current contents of those
        ''' shared tables, so the caller must fill both with the same Name and Type first. On
        ''' import, each name is swapped through dicNames under the key "VarFunct &lt;name&gt;" or
        ''' "VarTable &lt;name&gt;".
        ''' </summary>
        Private Function getBCFunTabStr(ByVal blnImport As Boolean) As String
            Dim varFun As GlbBC.VarFunct = Nothing, varTab As GlbBC.VarTable = Nothing
            getBCFunTabStr = "["
            For Each dataBlock As dsEFlo.BCFunctRow In DTBCFunct
                Dim strFunctName As String = dataBlock.FunctionName
                If blnImport Then
                    Dim str As String = GetType(GlbBC.VarFunct).Name & " " & strFunctName
                    '# do the name replacement if the external
                    If dicNames.ContainsKey(str) Then strFunctName = dicNames(str)
                End If
                getBCFunTabStr = getBCFunTabStr & strFunctName & " "
            Next
            For Each dataBlock As dsEFlo.BCTableRow In DTBCTable
                Dim strTableName As String = dataBlock.TableName
                If blnImport Then
                    Dim str As String = GetType(GlbBC.VarTable).Name & " " & strTableName
                    '# do the name replacement if the external
                    If dicNames.ContainsKey(str) Then strTableName = dicNames(str)
                End If
                getBCFunTabStr = getBCFunTabStr & strTableName & " "
            Next
            getBCFunTabStr = getBCFunTabStr.TrimEnd(" ")
            getBCFunTabStr = getBCFunTabStr & "]"
        End Function

        ''' <summary>
        ''' Builds one BCCurrent.Current per row of the Current table. It uses the same
        ''' function/table, rename and unit-conversion steps as the heated-volume loader, but its
        ''' reference list holds surfaces as well as blocks, and it passes a geometry type.
        ''' </summary>
        Private Sub LoadCurrentsFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterCurrent As New dsEFloTableAdapters.CurrentTableAdapter
            tblAdapterCurrent.Connection = MDI3D.OleDbConnection2
            Dim DTCurrent As New dsEFlo.CurrentDataTable
            Dim blnBeforeVr4_4_0 As Boolean = False
            ' Data read in from a version before 4.4.0 is loaded with FillByWOgtype.
            ' blnBeforeVr4_4_0 then stops GeomType from being read, so the geometry type stays
            ' Region_2D for every such row.
            If GlbDefinition.User.isReadInAtLeastVersion("4.4.0") Then
                tblAdapterCurrent.Fill(DTCurrent)
            Else
                tblAdapterCurrent.FillByWOgtype(DTCurrent)
                blnBeforeVr4_4_0 = True
            End If
            Dim vsString As String = ""
            Dim vfsString As String = ""
            For Each dataRow As dsEFlo.CurrentRow In DTCurrent
                If dataRow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, dataRow.Name, dataRow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, dataRow.Name, dataRow.Type)
                    vfsString = getBCFunTabStr(blnImport)
                End If
                If dataRow.PlaneSW = 0 Then
                    tblAdapterBCSurf.FillByBC(DTBCSurf, dataRow.Name, dataRow.Type)
                    vsString = "["
                    ' Surface rows come first, each written as Solid.BlockID.Direction, e.g.
                    ' "Box1.2.1". Block rows follow in the same bracket.
                    For Each dataBlock As dsEFlo.BCSurfRow In DTBCSurf
                        Dim strSolidName As String = dataBlock.SolidName
                        If blnImport Then
                            Dim str As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                            '# do the name replacement if the external
                            If dicNames.ContainsKey(str) Then strSolidName = dicNames(str)
                        End If
                        vsString = vsString & strSolidName & "." & dataBlock.BlockID & "." & dataBlock.Direction & " "
                    Next
                    tblAdapterBCBlock.FillByBC(DTBCBlock, dataRow.Name, dataRow.Type)
                    For Each dataBlock As dsEFlo.BCBlockRow In DTBCBlock
                        Dim strSolidName As String = dataBlock.SolidName
                        If blnImport Then
                            Dim str As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                            '# do the name replacement if the external
                            If dicNames.ContainsKey(str) Then strSolidName = dicNames(str)
                        End If
                        ' A BlockID of -1 drops the block part and leaves only the solid name, so
                        ' a mixed list reads "[Box1.2.1 Box1 Box2.4]".
                        If dataBlock.BlockID = -1 Then vsString = vsString & strSolidName & " " Else vsString = vsString & strSolidName & "." & dataBlock.BlockID & " "
                    Next
                    vsString = vsString.TrimEnd(" ")
                    vsString = vsString & "]"
                End If
                Dim newCurrent As New BCCurrent.Current
                Dim strName As String = dataRow.Name
                Dim sngX1 As Double = dataRow.X1
                Dim sngY1 As Double = dataRow.Y1
                Dim sngZ1 As Double = dataRow.Z1
                Dim sngX2 As Double = dataRow.X2
                Dim sngY2 As Double = dataRow.Y2
                Dim sngZ2 As Double = dataRow.Z2
                Dim sngCurrent As Single = dataRow.Current
                Dim sngGType As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                If Not blnBeforeVr4_4_0 Then sngGType = dataRow.GeomType
                If blnImport Then
                    If GlbModel.CMod.BCCurrents.ContainsKey(strName) Then
                        strName = strName & GlbDefinition.User.getNextNameIndexDict(strName, GlbModel.CMod.BCCurrents)
                        '# Add the name to the dictionary so that block and solid names
                        '# that reference this BC can be replaced with the current name.
                        dicNames.Add(GetType(BCCurrent.Current).Name & " " & dataRow.Name, strName)
                    End If
                    ConvertImportedLength(sngX1)
                    ConvertImportedLength(sngY1)
                    ConvertImportedLength(sngZ1)
                    ConvertImportedLength(sngX2)
                    ConvertImportedLength(sngY2)
                    ConvertImportedLength(sngZ2)
                    ' The current value uses the same (value + constant) * multiplier form; for
                    ' example, constant 0 and multiplier 0.001 turn 500 into 0.5.
                    sngCurrent = (sngCurrent + currCnvConst) * currCnvMult
                End If
                newCurrent.create_Current(strName, sngX1, sngY1, sngZ1,
                                          sngX2, sngY2, sngZ2, dataRow.PlaneSW, vsString,
                                          dataRow.DataSW, vfsString, dataRow.Include, sngCurrent,
                                          dataRow.Direction, sngGType)

            Next
        End Sub

        ''' <summary>
        ''' Builds BCTemp.Temperature objects, with one exception. In pre-4.4.0 data, a row whose
        ''' Fixed is "False" creates no BC; its temperature is instead written as the initial
        ''' temperature of each listed block.
        ''' </summary>
        Private Sub LoadTemperaturesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterTemperature As New dsEFloTableAdapters.TemperatureTableAdapter
            tblAdapterTemperature.Connection = MDI3D.OleDbConnection2
            Dim DTTemperature As New dsEFlo.TemperatureDataTable
            Dim blnBeforeVr4_4_0 As Boolean = False
            ' Pre-4.4.0 data is filled with FillByWOgtypeCoef. That flag also decides below
            ' whether the coefficient columns are read, which branch a row takes, and how the
            ' geometry type is found.
            If GlbDefinition.User.isReadInAtLeastVersion("4.4.0") Then
                tblAdapterTemperature.Fill(DTTemperature)
            Else
                tblAdapterTemperature.FillByWOgtypeCoef(DTTemperature)
                blnBeforeVr4_4_0 = True
            End If
            Dim vsString As String = "", vfsString As String = ""
            Dim vsTCString As String = ""
            ' vrootStr and vFilmStr start at "0" before the loop and are overwritten only by
            ' CondSW and CondDataSW of 4.4.0+ rows.
            Dim vrootStr As String = "0", vFilmStr As String = "0"
            For Each dataRow As dsEFlo.TemperatureRow In DTTemperature
                '# geom type default is 2D (for old - just need things to work).
                Dim sngGType As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                Dim sngThermCoef As Single
                If Not blnBeforeVr4_4_0 Then
                    ' All four reads share one Try, so an exception on any of them skips the reads
                    ' after it. The variables still unread keep their defaults, such as Region_2D
                    ' for the geometry type.
                    Try
                        sngThermCoef = dataRow.ThermCoef
                        sngGType = dataRow.GeomType
                        vrootStr = dataRow.CondSW
                        vFilmStr = dataRow.CondDataSW
                    Catch ex As Exception
                    End Try
                End If
                '# apply BC in database
                If blnBeforeVr4_4_0 AndAlso dataRow.Fixed = "False" Then
                    ' For old-format non-fixed rows, the temperature is kept as text. For PlaneSW
                    ' = 0 only, it is assigned to strInitTemp of each block that getBlockFromName
                    ' finds under "Solid.BlockID", e.g. "Box1.3". Other PlaneSW values do nothing
                    ' for such a row.
                    Dim str As String = dataRow.Temperature
                    If dataRow.PlaneSW = 0 Then
                        '# BC on BLOCKS
                        tblAdapterBCBlock.FillByBC(DTBCBlock, dataRow.Name, dataRow.Type)
                        For Each dataBlock As dsEFlo.BCBlockRow In DTBCBlock
                            Dim strSolidName As String = dataBlock.SolidName
                            If blnImport Then
                                Dim str2 As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                                '# do the name replacement if the external
                                If dicNames.ContainsKey(str2) Then strSolidName = dicNames(str2)
                            End If
                            Dim blk As GlbBlk.Block = GlbDefinition.User.getBlockFromName(strSolidName & "." & dataBlock.BlockID)
                            blk.strInitTemp = str
                        Next
                    End If
                Else
                    If dataRow.DataSW = 1 Then
                        tblAdapterBCFunct.FillByBC(DTBCFunct, dataRow.Name, dataRow.Type)
                        tblAdapterBCTable.FillByBC(DTBCTable, dataRow.Name, dataRow.Type)
                        vfsString = getBCFunTabStr(blnImport)
                    End If
                    ' Conductance functions and tables exist only for 4.4.0+ rows with CondDataSW
                    ' = 1. They are stored under Type & ".Cond", and the string built from them
                    ' becomes vsTCString.
                    If Not blnBeforeVr4_4_0 Then
                        If dataRow.CondDataSW = 1 Then
                            tblAdapterBCFunct.FillByBC(DTBCFunct, dataRow.Name, dataRow.Type & ".Cond")
                            tblAdapterBCTable.FillByBC(DTBCTable, dataRow.Name, dataRow.Type & ".Cond")
                            vsTCString = getBCFunTabStr(blnImport)
                        End If
                    End If
                    ' The reference list uses the same format as for currents: surfaces as
                    ' Solid.BlockID.Direction, then blocks, with a BlockID of -1 giving the bare
                    ' solid name.
                    If dataRow.PlaneSW = 0 Then
                        vsString = "["
                        tblAdapterBCSurf.FillByBC(DTBCSurf, dataRow.Name, dataRow.Type)
                        For Each dataBlock As dsEFlo.BCSurfRow In DTBCSurf
                            Dim strSolidName As String = dataBlock.SolidName
                            If blnImport Then
                                Dim str As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                                '# do the name replacement if the external
                                If dicNames.ContainsKey(str) Then strSolidName = dicNames(str)
                            End If
                            vsString = vsString & strSolidName & "." & dataBlock.BlockID & "." & dataBlock.Direction & " "
                        Next
                        tblAdapterBCBlock.FillByBC(DTBCBlock, dataRow.Name, dataRow.Type)
                        For Each dataBlock As dsEFlo.BCBlockRow In DTBCBlock
                            Dim strSolidName As String = dataBlock.SolidName
                            If blnImport Then
                                Dim str As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                                '# do the name replacement if the external
                                If dicNames.ContainsKey(str) Then strSolidName = dicNames(str)
                            End If
                            If dataBlock.BlockID = -1 Then vsString = vsString & strSolidName & " " Else vsString = vsString & strSolidName & "." & dataBlock.BlockID & " "
                        Next
                        vsString = vsString.TrimEnd(" ")
                        vsString = vsString & "]"
                    End If
                    Dim newTemperature As New BCTemp.Temperature
                    Dim strName As String = dataRow.Name
                    Dim sngX1 As Double = dataRow.X1
                    Dim sngY1 As Double = dataRow.Y1
                    Dim sngZ1 As Double = dataRow.Z1
                    Dim sngX2 As Double = dataRow.X2
                    Dim sngY2 As Double = dataRow.Y2
                    Dim sngZ2 As Double = dataRow.Z2
                    Dim sngTemp As Single = dataRow.Temperature
                    ' For pre-4.4.0 rows, getGTypeForOldTemp derives the geometry type from the
                    ' reference string just built and from PlaneSW. Newer rows keep the type read
                    ' from GeomType.
                    If blnBeforeVr4_4_0 Then
                        sngGType = BCTemp.Temperature.getGTypeForOldTemp(vsString, dataRow.PlaneSW)
                    End If
                    If blnImport Then
                        If GlbModel.CMod.BCTemperatures.ContainsKey(strName) Then
                            strName = strName & GlbDefinition.User.getNextNameIndexDict(strName, GlbModel.CMod.BCTemperatures)
                            '# Add the name to the dictionary so that block and solid names
                            '# that reference this BC can be replaced with the current name.
                            dicNames.Add(GetType(BCTemp.Temperature).Name & " " & dataRow.Name, strName)
                        End If
                        ' Coordinates are converted as lengths, and the temperature uses the
                        ' temperature constants; for example, constant 10 and multiplier 2 turn 20
                        ' into 60.
                        ConvertImportedLength(sngX1)
                        ConvertImportedLength(sngY1)
                        ConvertImportedLength(sngZ1)
                        ConvertImportedLength(sngX2)
                        ConvertImportedLength(sngY2)
                        ConvertImportedLength(sngZ2)
                        '# Temperature requires convStr
                        sngTemp = (sngTemp + tmpCnvConst) * tmpCnvMult
                        ' The thermal coefficient's conversion depends on geometry type. Region_3D
                        ' and Point use the conductance constants, Region_2D uses the
                        ' convection-coefficient constants, and any other type leaves it
                        ' unchanged. Pre-4.4.0 rows skip this step.
                        If Not blnBeforeVr4_4_0 Then
                            ' point or volume and cond func of temp
                            If sngGType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D OrElse sngGType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
                                sngThermCoef = (sngThermCoef + condanceCnvConst) * condanceCnvMult
                            ElseIf sngGType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                                sngThermCoef = (sngThermCoef + convCnvConst) * convCnvMult
                            End If
                        End If
                    End If
                    ' sngThermCoef, vsTCString, vrootStr and vFilmStr go to create_temperature for
                    ' every row that reaches this point, including pre-4.4.0 rows for which none
                    ' of them was read.
                    newTemperature.create_temperature(strName, sngX1, sngY1, sngZ1,
                                                      sngX2, sngY2, sngZ2, dataRow.PlaneSW, vsString,
                                                      dataRow.DataSW, vfsString, dataRow.Include, sngTemp,
                                                      dataRow.Direction, vrootStr, sngGType, vFilmStr,
                                                      sngThermCoef, vsTCString)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Builds one BCConvection.Convection per row. The table is filled with a single query and
        ''' no version fallback, and the reference list holds surfaces only.
        ''' </summary>
        Private Sub LoadConvectionsFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterConvection As New dsEFloTableAdapters.ConvectionTableAdapter
            tblAdapterConvection.Connection = MDI3D.OleDbConnection2
            Dim DTConvection As New dsEFlo.ConvectionDataTable
            tblAdapterConvection.Fill(DTConvection)
            Dim vsString As String = ""
            Dim vfsString As String = ""
            Dim vtambStr As String = ""
            For Each dataRow As dsEFlo.ConvectionRow In DTConvection

                ' Multiplier functions and tables are linked under Type & ".CnvMult", and
                ' ambient-temperature ones under Type & ".Tamb". Each pair is loaded into the
                ' shared tables just before its getBCFunTabStr call, so the ".Tamb" fill replaces
                ' their contents only after vfsString has already been built.
                If dataRow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, dataRow.Name, dataRow.Type & ".CnvMult")
                    tblAdapterBCTable.FillByBC(DTBCTable, dataRow.Name, dataRow.Type & ".CnvMult")
                    vfsString = getBCFunTabStr(blnImport)
                End If

                If dataRow.TambSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, dataRow.Name, dataRow.Type & ".Tamb")
                    tblAdapterBCTable.FillByBC(DTBCTable, dataRow.Name, dataRow.Type & ".Tamb")
                    vtambStr = getBCFunTabStr(blnImport)
                End If

                If dataRow.PlaneSW = 0 Then
                    tblAdapterBCSurf.FillByBC(DTBCSurf, dataRow.Name, dataRow.Type)
                    vsString = "["
                    For Each dataBlock As dsEFlo.BCSurfRow In DTBCSurf
                        Dim strSolidName As String = dataBlock.SolidName
                        If blnImport Then
                            Dim str As String = GetType(GlbGeom.Solid).Name & " " & strSolidName
                            '# do the name replacement if the external
                            If dicNames.ContainsKey(str) Then strSolidName = dicNames(str)
                        End If
                        ' Each surface is written as Solid.BlockID.Direction, e.g. "[Box1.2.1
                        ' Box1.2.4]". A row with no surface rows gives "[]".
                        vsString = vsString & strSolidName & "." & dataBlock.BlockID & "." & dataBlock.Direction & " "
                    Next
                    vsString = vsString.TrimEnd(" ")
                    vsString = vsString & "]"
                End If

                Dim newConvection As New BCConvection.Convection
                Dim strName As String = dataRow.Name
                Dim sngX1 As Double = dataRow.X1
                Dim sngY1 As Double = dataRow.Y1
                Dim sngZ1 As Double = dataRow.Z1
                Dim sngX2 As Double = dataRow.X2
                Dim sngY2 As Double = dataRow.Y2
                Dim sngZ2 As Double = dataRow.Z2
                Dim sngHvalue As Single = dataRow.Hvalue
                Dim sngTambient As Single = dataRow.Tambient
                Dim sngVelocity As Single = dataRow.Velocity
                Dim sngCharLength As Single = dataRow.CharLength
                Dim correlName As String = dataRow.CorrelName
                ' Besides the rename and the length conversion of coordinates, each value gets its
                ' own constants: the h value uses the convection-coefficient pair, ambient
                ' temperature the temperature pair, velocity the velocity pair, and the
                ' characteristic length goes through ConvertImportedLength.
                If blnImport Then
                    If GlbModel.CMod.BCConvections.ContainsKey(strName) Then
                        strName = strName & GlbDefinition.User.getNextNameIndexDict(strName, GlbModel.CMod.BCConvections)
                        '# Add the name to the dictionary so that block and solid names
                        '# that reference this BC can be replaced with the current name.
                        dicNames.Add(GetType(BCConvection.Convection).Name & " " & dataRow.Name, strName)
                    End If
                    ConvertImportedLength(sngX1)
                    ConvertImportedLength(sngY1)
                    ConvertImportedLength(sngZ1)
                    ConvertImportedLength(sngX2)
                    ConvertImportedLength(sngY2)
                    ConvertImportedLength(sngZ2)
                    '# Convection coefs requires convLength
                    sngHvalue = (sngHvalue + convCnvConst) * convCnvMult
                    '# Temp requires convStr
                    sngTambient = (sngTambient + tmpCnvConst) * tmpCnvMult
                    '# Speeds    requires convVel
                    sngVelocity = (sngVelocity + velCnvConst) * velCnvMult
                    '# Length requires convLength
                    ConvertImportedLength(sngCharLength)
                    '# correlation - just need to set the name (store as variable)
                    Dim str As String = GetType(GlbBC.Correlation).Name & " " & correlName
                    ' The correlation name is swapped through dicNames under "Correlation <name>",
                    ' so the convection refers to whatever name the correlation received on
                    ' import.
                    If dicNames.ContainsKey(str) Then correlName = dicNames(str)
                End If

                ' TNodeName, CorrSW, TambSW and Direction are passed through unchanged in both
                ' modes. vtambStr carries the ambient-temperature function and table list.
                newConvection.Create_Convection(strName, sngX1, sngY1, sngZ1,
                                                sngX2, sngY2, sngZ2, dataRow.PlaneSW, vsString,
                                                dataRow.DataSW, vfsString, dataRow.Include, sngHvalue,
                                                sngCharLength, correlName, dataRow.Direction,
                                                dataRow.TambSW, sngTambient, dataRow.TNodeName,
                                                dataRow.CorrSW, sngVelocity, vtambStr)

            Next
        End Sub
#End Region
    End Class

End Module
