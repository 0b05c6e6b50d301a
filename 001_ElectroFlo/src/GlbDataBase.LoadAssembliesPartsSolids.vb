' Loads functions, assemblies, parts and solids with their blocks from the database on
' MDI3D.OleDbConnection2 into the in-memory model. Each loader fills a typed table through a table
' adapter, walks its rows and calls the matching create method on a new model object. When
' blnImport is set, a name that clashes with an existing one gets an index suffix, and the change
' is stored in dicNames under the key "<type name> <original name>". Later loaders read those keys
' to redirect references, so assemblies must be loaded before parts, and parts, materials and
' coordinate frames before solids. Import also converts lengths and temperatures with the module's
' conversion constants and multipliers.
Partial Module GlbDataBase
    Partial Public Class DataBase
        ' Dictionary for storing the names of imported items. (old name, new name)

        Private Sub LoadFunctsFromDB_old(Optional ByVal blnImport As Boolean = False)
            'code to inject MDB info into DataSet
            Dim Functtable As New dsEFloTableAdapters.FunctionTableAdapter
            ' One property adapter serves every function; it is refilled by function name inside
            ' the loop.
            Dim FunctProp As New dsEFloTableAdapters.FunctPropTableAdapter
            Functtable.Connection = MDI3D.OleDbConnection2
            FunctProp.Connection = MDI3D.OleDbConnection2
            Dim Funct_dt As New dsEFlo.FunctionDataTable
            Dim funcProp_dt As New dsEFlo.FunctPropDataTable

            ' Every function row is read at once; the property rows are fetched per function
            ' further down.
            Functtable.Fill(Funct_dt)

            Dim strContent As String
            Dim enmType As GlbBC.VarFunct.FuncEnum
            Dim IV0, IV1, IV2 As Single
            Dim tlow, thigh As Single
            Dim x, y, z As Double
            Dim strName As String
            For Each Functrow As dsEFlo.FunctionRow In Funct_dt
                ' strContent collects one bracketed segment per property row, so it must start
                ' empty for each function.
                strContent = ""
                Dim funct As New GlbBC.VarFunct
                strName = Functrow.Name
                ' The stored integer type decides below which import conversion the property
                ' values get.
                enmType = CType(Functrow.Type, GlbBC.VarFunct.FuncEnum)
                x = Functrow.X
                y = Functrow.Y
                z = Functrow.Z
                tlow = Functrow.TLow
                thigh = Functrow.THigh
                ' Loads this function's property rows into funcProp_dt, the same table object for
                ' every function.
                FunctProp.FillByFuncName(funcProp_dt, strName)
                For Each FunctPropRow As dsEFlo.FunctPropRow In funcProp_dt
                    IV1 = FunctPropRow.IV1
                    IV2 = FunctPropRow.IV2
                    IV0 = FunctPropRow.IV0
                    ' On import, Time values stay as they are, Temp values become (v +
                    ' tmpCnvConst) * tmpCnvMult, and every other type goes through
                    ' ConvertImportedLength. For example, with a constant of 0 and a multiplier of
                    ' 2, a temperature of 10 becomes 20.
                    If blnImport Then
                        If enmType <> GlbBC.VarFunct.FuncEnum.Time Then
                            If enmType = GlbBC.VarFunct.FuncEnum.Temp Then
                                IV1 = (IV1 + tmpCnvConst) * tmpCnvMult
                                IV2 = (IV2 + tmpCnvConst) * tmpCnvMult
                                IV0 = (IV0 + tmpCnvConst) * tmpCnvMult
                            Else
                                ConvertImportedLength(IV1)
                                ConvertImportedLength(IV2)
                                ConvertImportedLength(IV0)
                            End If
                        End If
                    End If

                    ' Each property row adds one segment "[IV1 IV2 C0 C1 C2 C3 C4 IV0]" with no
                    ' separator between segments. IV0 is written last even though it is read
                    ' first. For example, IV1=0, IV2=10, C0..C4=1 0 0 0 0 and IV0=5 give "[0 10 1
                    ' 0 0 0 0 5]".
                    strContent = strContent & "[" & IV1 & " " & IV2 & " " & _
                    FunctPropRow.C0 & " " & FunctPropRow.C1 & " " & _
                    FunctPropRow.C2 & " " & FunctPropRow.C3 & " " & _
                    FunctPropRow.C4 & " " & IV0 & "]"
                Next

                If blnImport Then
                    ' A clashing name gets the suffix from getNextNameIndex, and the rename is
                    ' stored under "VarFunct <original name>". A second row with the same original
                    ' name would make Dictionary.Add throw.
                    If User.ObjectExistsInList(strName, CMod.Functions) = True Then
                        strName = strName & User.getNextNameIndex(strName, CMod.Functions)
                        dicNames.Add(GetType(GlbBC.VarFunct).Name & " " & Functrow.Name, strName)
                    End If

                    ' The reference point is converted as a length. tlow and thigh always get the
                    ' temperature conversion, whatever the function type.
                    ConvertImportedLength(x)
                    ConvertImportedLength(y)
                    ConvertImportedLength(z)
                    tlow = (tlow + tmpCnvConst) * tmpCnvMult
                    thigh = (thigh + tmpCnvConst) * tmpCnvMult
                End If

                ' The enum is passed as the text of its integer value, so a type stored as 2 is
                ' passed as "2".
                funct.create_function(strName, _
                CStr(CInt(enmType)), _
                Functrow.IndVar, _
                strContent, _
                Functrow.Periodic, _
                Functrow.Inverse, _
                Functrow.ThermOn, _
                x, y, z, tlow, thigh)
            Next
        End Sub

        ''' <summary>
        ''' Creates one assembly per row. On import it records renamed assemblies so that
        ''' LoadPartsFromDB and LoadSolidsFromDB can point their references at the new names.
        ''' </summary>
        Private Sub LoadAssembliesFromDB(Optional ByVal blnImport As Boolean = False)
            'Load the Assemblies for the selected model
            Dim Assemblytable As New dsEFloTableAdapters.AssemblyTableAdapter
            Assemblytable.Connection = MDI3D.OleDbConnection2
            Dim Assembly_dt As New dsEFlo.AssemblyDataTable
            Assemblytable.Fill(Assembly_dt)

            Dim tmpAsm As GlbAssembly.Assembly
            Dim tmpStr As String
            For Each Assemblyrow As dsEFlo.AssemblyRow In Assembly_dt
                tmpAsm = New GlbAssembly.Assembly
                tmpStr = Assemblyrow.Name

                If blnImport Then
                    ' The rename key is "Assembly <original name>", which is the form the part and
                    ' solid loaders look up.
                    If User.ObjectExistsInList(tmpStr, CMod.Assemblies) = True Then
                        tmpStr = tmpStr & User.getNextNameIndex(tmpStr, CMod.Assemblies)
                        dicNames.Add(GetType(GlbAssembly.Assembly).Name & " " & Assemblyrow.Name, tmpStr)
                    End If
                End If

                ' The colour name is passed through unchanged; no conversion applies to
                ' assemblies.
                tmpAsm.create_assembly(tmpStr, Assemblyrow.ColorName)
            Next
        End Sub

        Private Sub LoadPartsFromDB(Optional ByVal blnImport As Boolean = False)
            Dim partId As String
            Dim strPartName, strAssemblyName As String
            'Load the parts for the selected model
            Dim Parttable As New dsEFloTableAdapters.PartTableAdapter
            Parttable.Connection = MDI3D.OleDbConnection2
            Dim part_dt As New dsEFlo.PartDataTable
            ' The first query reads the Current column. If it fails, FillWithoutCurrent loads the
            ' rows without it, and reading partrow.Current later throws; the inner Try below
            ' absorbs that.
            Try
                Parttable.Fill(part_dt)
            Catch ex As Exception
                'if we're importing a model, then this version of ElectroFlo never put the Current part field in the parts table
                'just fillback up without looking here for the current part field
                Parttable.FillWithoutCurrent(part_dt)
            End Try

            Dim tmpPt As GlbAssembly.PaRt
            Dim strKey As String

            For Each partrow As dsEFlo.PartRow In part_dt
                tmpPt = New GlbAssembly.PaRt
                Try
                    strPartName = partrow.Name
                    strAssemblyName = partrow.AsmName

                    If blnImport Then
                        ' On a clash, the name gets an index suffix and the rename is stored under
                        ' "PaRt <original name>" for the solid loader.
                        If User.ObjectExistsInList(strPartName, CMod.Assemblies) Then
                            strPartName &= User.getNextNameIndex(strPartName, CMod.Assemblies)
                            dicNames.Add(GetType(GlbAssembly.PaRt).Name & " " & partrow.Name, strPartName)
                        End If
                        ' The part's assembly reference is redirected if LoadAssembliesFromDB
                        ' renamed that assembly during this same import.
                        strKey = GetType(GlbAssembly.Assembly).Name & " " & strAssemblyName
                        If dicNames.ContainsKey(strKey) = True Then
                            strAssemblyName = dicNames(strKey)
                        End If
                    End If

                    tmpPt.create_part(strPartName, strAssemblyName, partrow.ColorName)
                    ' Reading Current throws when the column was not filled; swallowing it leaves
                    ' the part created but not current. If several rows are marked current, the
                    ' last one wins.
                    Try
                        If partrow.Current Then
                            CMod.CurrentPart = tmpPt
                        End If
                    Catch ex As Exception

                    End Try
                Catch argEx As ArgumentException
                    ' Only an ArgumentException is logged here so the remaining parts still load;
                    ' any other exception type ends the whole method.
                    User.PrintErr(argEx, False)
                End Try
            Next
        End Sub

        ''' <summary>
        ''' nameConcat is appended to every imported solid name. A non-empty glbPartName puts every
        ''' imported solid into that part and into the assembly of CMod.CurrentPart.
        ''' </summary>
        Private Sub LoadSolidsFromDB(Optional ByVal blnImport As Boolean = False, Optional ByVal nameConcat As String = "", Optional ByVal glbPartName As String = "")
            'code to inject MDB info into DataSet
            Dim solidtable As New dsEFloTableAdapters.SolidTableAdapter
            Dim blocktable As New dsEFloTableAdapters.BlockTableAdapter
            Dim solidUserPtTable As New dsEFloTableAdapters.Solid_UserTableTableAdapter
            solidtable.Connection = MDI3D.OleDbConnection2
            blocktable.Connection = MDI3D.OleDbConnection2
            solidUserPtTable.Connection = MDI3D.OleDbConnection2
            Dim solid_dt As New dsEFlo.SolidDataTable
            Dim block_dt As New dsEFlo.BlockDataTable
            Dim solidUsrPt_dt As New dsEFlo.Solid_UserTableDataTable

            ' Fill by priority
            Try
                ' Each fallback query reads fewer columns, so files without ImportedFilePath or
                ' Overwrite still load. Those missing fields are read later inside their own Try
                ' blocks and fall back to defaults.
                solidtable.FillByPriority(solid_dt)     ' # Test 0 (works 2/8/2012 from 4.4.34.0)
            Catch exErr As Exception
                Try             ' # Test 1 (based off of 4.4.29.0Beta failure but doesn't currently work from 4.4.31.0)
                    solidtable.FillByPriorityWOimpFilePath(solid_dt)
                Catch exErr2 As Exception   ' # Test 2
                    solidtable.FillByPriorityWOoverwrite(solid_dt)
                End Try
            End Try

            ' for importing files
            Dim tmp_solid_dt As New Dictionary(Of String, List(Of dsEFlo.BlockRow))   ' added because now blocks require a solid and the solids table is filled last
            ' For files older than 4.4.0 the block table is read without the initial temperature
            ' column, and each block then gets an empty initTemp.
            Dim blnInitTempNotStored As Boolean = False
            If User.isReadInAtLeastVersion("4.4.0") = True Then
                blocktable.Fill(block_dt)       ' could use this instead BlockTableAdapter.FillByWithOutTimeColumn to avoid updating filling in initTemp column, but wanted to test it out
            Else
                blnInitTempNotStored = True
                blocktable.FillByWOinitTemp(block_dt)
            End If

            ' Groups blocks by their SolidName so each solid finds its blocks with one lookup. For
            ' example, three block rows naming "A" give tmp_solid_dt("A") a list of three rows.
            For Each blkrow As dsEFlo.BlockRow In block_dt
                If tmp_solid_dt.ContainsKey(blkrow.SolidName) = True Then
                    tmp_solid_dt(blkrow.SolidName).Add(blkrow)
                Else
                    Dim tmpList As New List(Of dsEFlo.BlockRow)
                    tmpList.Add(blkrow)
                    tmp_solid_dt.Add(blkrow.SolidName, tmpList)
                End If
            Next

            ' Each solid sits in its own Try, so a failing row is logged and the next solid still
            ' loads.
            For Each solidrow As dsEFlo.SolidRow In solid_dt
                Try
                    Dim strName As String
                    Dim strCoord As String
                    Dim strMat As String
                    Dim strAsm As String
                    Dim strPart As String
                    Dim x1, y1, z1, x2, y2, z2 As Double
                    Dim tmpSolid As GlbGeom.Solid = Nothing
                    Dim overWrite As Boolean = False
                    ' Overwrite stays False when the column was not filled by the fallback query.
                    Try
                        overWrite = solidrow.Overwrite
                    Catch ex As Exception   'occurs when reopening an older file or importing a model
                    End Try
                    strName = solidrow.Name
                    strCoord = solidrow.Coord
                    strMat = solidrow.mat
                    strPart = solidrow.PartName
                    strAsm = solidrow.AsmName
                    x1 = solidrow.X1
                    y1 = solidrow.Y1
                    z1 = solidrow.Z1
                    ' Only cuboids and enclosures have a second corner.
                    If solidrow.TypeName = "Cuboid" OrElse solidrow.TypeName = "Enclosure" Then
                        x2 = solidrow.X2
                        y2 = solidrow.Y2
                        z2 = solidrow.Z2
                    End If

                    If blnImport Then
                        'Perform all necessary renaming
                        strName &= nameConcat       'nameConcat is added to names when include is enabled, but for import we want it to always be added for any solid regardless of if we are allowed to overwrite the solid or not
                        ' With a non-empty nameConcat the index suffix is always added; otherwise
                        ' it is added only on a clash. For example, "Box" with nameConcat "_inc"
                        ' becomes "Box_inc" plus its index. The rename is stored under "Solid
                        ' <original name>".
                        If CMod.Solid_Exists(strName) OrElse nameConcat <> "" Then
                            strName &= User.getNextNameIndexDict(strName, CMod.Solids_Dict)
                            dicNames.Add(GetType(GlbGeom.Solid).Name & " " & solidrow.Name, strName)
                        End If
                        ' References to coordinate frames and materials renamed by their own
                        ' loaders are redirected through the "CoordFrame" and "Material" keys.
                        Dim strKey As String = GetType(GlbBlk.CoordFrame).Name & " " & strCoord
                        If dicNames.ContainsKey(strKey) = True Then
                            strCoord = dicNames(strKey)
                        End If
                        strKey = GetType(GlbMat.Material).Name & " " & strMat
                        If dicNames.ContainsKey(strKey) = True Then
                            strMat = dicNames(strKey)
                        End If
                        ' Without a forced part, the part and assembly names are remapped through
                        ' the keys recorded by the earlier loaders. With a forced part,
                        ' CMod.CurrentPart must already be set or the next lines throw and the
                        ' solid is skipped.
                        If glbPartName = "" Then
                            strKey = GetType(GlbAssembly.PaRt).Name & " " & strPart
                            If dicNames.ContainsKey(strKey) = True Then
                                strPart = dicNames(strKey)
                            End If
                            strKey = GetType(GlbAssembly.Assembly).Name & " " & strAsm
                            If dicNames.ContainsKey(strKey) = True Then
                                strAsm = dicNames(strKey)
                            End If
                        Else
                            strPart = glbPartName
                            strAsm = CMod.CurrentPart.AssemblyPtr.Name
                        End If

                        'Length requires conversion and therefore done here.
                        x1 = (x1 + lngCnvConst) * lngCnvMult
                        ' Each length becomes (v + lngCnvConst) * lngCnvMult. For example, with a
                        ' constant of 0 and a multiplier of 10, a coordinate of 2 becomes 20.
                        y1 = (y1 + lngCnvConst) * lngCnvMult
                        z1 = (z1 + lngCnvConst) * lngCnvMult

                        If solidrow.TypeName = "Cuboid" OrElse solidrow.TypeName = "Enclosure" Then
                            x2 = (x2 + lngCnvConst) * lngCnvMult
                            y2 = (y2 + lngCnvConst) * lngCnvMult
                            z2 = (z2 + lngCnvConst) * lngCnvMult
                        End If
                    End If

                    ' Dispatches on TypeName. An unmatched type name leaves tmpSolid as Nothing,
                    ' so that solid gets no blocks and no warning.
                    If solidrow.TypeName = "Cuboid" Then
                        Dim tmpCuboid As New GlbGeom.Cuboid
                        ' The second corner and dimType are set after Create_solid_helper, on the
                        ' object it has already set up.
                        tmpCuboid.Create_solid_helper(strName, strCoord, strMat, strPart, solidrow.ColorName, _
                                                      strAsm, solidrow.Include, solidrow.Hidden, x1, y1, z1, overWrite, "", "", False)
                        tmpCuboid.dimType = solidrow.dimType
                        tmpCuboid.X2 = x2
                        tmpCuboid.Y2 = y2
                        tmpCuboid.Z2 = z2
                        tmpSolid = tmpCuboid
                    ElseIf solidrow.TypeName = "Enclosure" Then
                        Dim tmpEnclosure As New GlbGeom.Enclosure
                        tmpEnclosure.Create_solid_helper(strName, strCoord, strMat, strPart, solidrow.ColorName, _
                                                         strAsm, solidrow.Include, solidrow.Hidden, x1, y1, z1, overWrite, "", "", False)
                        'Cuboid
                        tmpEnclosure.dimType = solidrow.dimType
                        tmpEnclosure.X2 = x2
                        tmpEnclosure.Y2 = y2
                        tmpEnclosure.Z2 = z2

                        'Enclosure
                        tmpEnclosure.EncThick = solidrow.EncThick
                        ' The wall thickness gets the same length conversion as the corners.
                        If blnImport Then
                            'Length requires conversion and therefore done here.
                            tmpEnclosure.EncThick = (tmpEnclosure.EncThick + lngCnvConst) * lngCnvMult
                        End If

                        tmpSolid = tmpEnclosure
                    ElseIf solidrow.TypeName = "Prism" Then
                        Dim tmpPrism As New GlbGeom.Prism
                        tmpPrism.Create_solid_helper(strName, strCoord, strMat, strPart, solidrow.ColorName, _
                                                     strAsm, solidrow.Include, solidrow.Hidden, x1, y1, z1, overWrite, "", "", False)

                        'Prism
                        tmpPrism.ExtDir = CType(solidrow.ExtDir, GlbGeom.Solid_Complex.ExtDirEnum)
                        tmpPrism.ExtDist = solidrow.ExtDist
                        tmpPrism.CrossType = solidrow.CrossType
                        tmpPrism.BestApprox = solidrow.BestApprox
                        tmpPrism.Tolerance = solidrow.Tolerance
                        tmpPrism.L1 = solidrow.L1
                        tmpPrism.L1Scale = solidrow.L1Scale
                        tmpPrism.L2 = solidrow.L2
                        tmpPrism.L2Scale = solidrow.L2Scale

                        ' ExtDist, Tolerance, L1 and L2 are converted as lengths; L1Scale and
                        ' L2Scale are left unchanged.
                        If blnImport Then
                            'Length requires conversion and therefore done here.
                            tmpPrism.ExtDist = (tmpPrism.ExtDist + lngCnvConst) * lngCnvMult
                            tmpPrism.Tolerance = (tmpPrism.Tolerance + lngCnvConst) * lngCnvMult
                            tmpPrism.L1 = (tmpPrism.L1 + lngCnvConst) * lngCnvMult
                            tmpPrism.L2 = (tmpPrism.L2 + lngCnvConst) * lngCnvMult
                        End If

                        tmpSolid = tmpPrism
                    ElseIf solidrow.TypeName = "Solid_UserDefined" Then
                        Dim tmpSolidUser As New GlbGeom.Solid_UserDefined
                        tmpSolidUser.Create_solid_helper(strName, strCoord, strMat, strPart, solidrow.ColorName, _
                                                         strAsm, solidrow.Include, solidrow.Hidden, x1, y1, z1, overWrite, "", "", False)

                        'Required for solid_Userdefined
                        tmpSolidUser.ExtDir = CType(solidrow.ExtDir, GlbGeom.Solid_Complex.ExtDirEnum)
                        tmpSolidUser.ExtDist = solidrow.ExtDist
                        tmpSolidUser.CrossType = solidrow.CrossType
                        tmpSolidUser.BestApprox = solidrow.BestApprox
                        tmpSolidUser.Tolerance = solidrow.Tolerance

                        If blnImport Then
                            'Length requires conversion and therefore done here.
                            tmpSolidUser.ExtDist = (tmpSolidUser.ExtDist + lngCnvConst) * lngCnvMult
                            tmpSolidUser.Tolerance = (tmpSolidUser.Tolerance + lngCnvConst) * lngCnvMult
                        End If

                        Dim tmpSolidUserPt As GlbGeom.Point_XY
                        ' The outline points are looked up by the name stored in the file, not the
                        ' renamed strName, because the point rows carry the original solid name.
                        solidUserPtTable.FillBySolidName(solidUsrPt_dt, solidrow.Name)
                        For Each usrptrow As dsEFlo.Solid_UserTableRow In solidUsrPt_dt
                            tmpSolidUserPt = New GlbGeom.Point_XY
                            tmpSolidUserPt.X = usrptrow.X
                            tmpSolidUserPt.Y = usrptrow.Y

                            If blnImport Then
                                'Length requires conversion and therefore done here.
                                tmpSolidUserPt.X = (tmpSolidUserPt.X + lngCnvConst) * lngCnvMult
                                tmpSolidUserPt.Y = (tmpSolidUserPt.Y + lngCnvConst) * lngCnvMult
                            End If

                            ' Points are appended in the order the query returns them, and that
                            ' order forms the user-defined cross-section.
                            tmpSolidUser.UserXY.Add(tmpSolidUserPt)
                        Next

                        tmpSolid = tmpSolidUser
                    ElseIf solidrow.TypeName = "Solid_Imported" Then
                        Dim tmpSolidImported As New GlbGeom.Solid_Imported
                        Dim tmpStr As String = ""
                        ' ImportedFilePath is missing when the fallback query was used; the path
                        ' then stays empty.
                        Try
                            'attempt to load file address even if SW is disabled, e.g. View -> Solid Models, exists even with no cursor there
                            tmpStr = solidrow.ImportedFilePath
                        Catch ex As Exception

                        End Try
                        tmpSolidImported.Create_solid_helper(strName, strCoord, strMat, strPart, solidrow.ColorName, _
                                                             strAsm, solidrow.Include, solidrow.Hidden, x1, y1, z1, overWrite, "", tmpStr, False)

                        tmpSolid = tmpSolidImported
                    End If

                    'Create the Blocks for this Solid
                    If tmpSolid Is Nothing = False Then
                        ' Blocks are also found by the original solid name, matching the SolidName
                        ' column they were grouped by.
                        If tmp_solid_dt.ContainsKey(solidrow.Name) = True Then
                            For Each row As dsEFlo.BlockRow In tmp_solid_dt.Item(solidrow.Name)
                                Dim tmpBlock As New GlbBlk.Block
                                Dim XX1 As Double = row.X1
                                Dim YY1 As Double = row.Y1
                                Dim ZZ1 As Double = row.Z1
                                Dim XX2 As Double = row.X2
                                Dim YY2 As Double = row.Y2
                                Dim ZZ2 As Double = row.Z2

                                If blnImport Then
                                    ' Both block corners get the same length conversion as the
                                    ' solid.
                                    XX1 = (XX1 + lngCnvConst) * lngCnvMult
                                    YY1 = (YY1 + lngCnvConst) * lngCnvMult
                                    ZZ1 = (ZZ1 + lngCnvConst) * lngCnvMult

                                    XX2 = (XX2 + lngCnvConst) * lngCnvMult
                                    YY2 = (YY2 + lngCnvConst) * lngCnvMult
                                    ZZ2 = (ZZ2 + lngCnvConst) * lngCnvMult
                                End If

                                Dim initTemp As String = ""
                                ' The initial temperature is read only when the column was filled,
                                ' which means files of version 4.4.0 or later.
                                If blnInitTempNotStored = False Then
                                    initTemp = row.strInitTemp          'do not get if coming from earlier than 4.4.0 because doesn't exist
                                End If

                                ' The ID and CutOut values are passed as text, and every block is
                                ' created in the "Global" frame as a three-dimensional block with
                                ' 0.0 as the last argument.
                                tmpBlock.Create(tmpSolid, CStr(row.ID), XX1, YY1, ZZ1, XX2, YY2, ZZ2, CStr(row.CutOut), "Global", initTemp, GlbGeom.Direction2DEnum.ThreeD, 0.0)
                            Next
                        Else
                            ' A created solid with no block rows only triggers a warning; the
                            ' solid itself is kept.
                            User.PrintWarn(solidrow.Name & " does not have any blocks")
                        End If
                    End If

                Catch ex As Exception
                    ' The error is printed without stopping, and loading continues with the next
                    ' solid row.
                    User.PrintErr(ex, False)
                End Try
            Next
        End Sub

    End Class
End Module
