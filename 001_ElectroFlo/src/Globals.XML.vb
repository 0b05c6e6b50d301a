' Rebuilds in-memory model objects from a DBModel record: fluids, boundary correlations,
' coordinate frames, variable functions, tables, and solids with their blocks. With blnImport set,
' loaders rename any object whose name clashes by appending an index and record the mapping in
' dicNames under the key "TypeName oldName". The same import path converts values: lengths go
' through ConvertImportedLength or (v + lngCnvConst) * lngCnvMult, and temperatures through (v +
' tmpCnvConst) * tmpCnvMult. LoadSolidsFromDB reads dicNames entries for coordinate frames,
' materials, parts and assemblies, so those renames must be recorded before solids load.
Imports System.IO
Imports System.ComponentModel
Partial Public Module GlbXML

#Region "Declarations"
#End Region

#Region "Loading from DB"
    ''' <summary>
    ''' Gets the model's current fluid, reusing an existing entry in Fluids with the same name
    ''' instead of adding a second one.
    ''' </summary>
    Public Sub LoadCurrentFluidFromDB(ByVal dbMod As DBModel)
        Dim dbFld = dbMod.currentFluid
        Dim currentFluid As GlbMat.FluidE
        ' Property rows are copied only when the fluid is new; an existing fluid of that name
        ' keeps its own FluidProps and ignores the DB rows.
        If Not User.ObjectExistsInList(dbFld.name, Fluids) Then
            currentFluid = New GlbMat.FluidE With {.Name = dbFld.name, .UserSw = dbFld.userSW}
            For Each prop In dbFld.fProps
                Dim newProp As New GlbMat.FluidEProp With {.Temp = prop.temp, .Rho = prop.rho, .Cp = prop.cp, .K = prop.k,
                                               .Mu = prop.mu, .Beta = prop.beta}
                currentFluid.FluidProps.Add(newProp)
            Next
            Fluids.Add(currentFluid)
        Else
            ' The cast assumes whatever getObjectFromList returns for this name is a FluidE.
            currentFluid = CType(User.getObjectFromList(dbFld.name, Fluids), GlbMat.FluidE)
        End If
        ' The DB flag can only switch UserSw on here, even on a reused fluid; a value other than 1
        ' leaves the existing flag and the model's current fluid unchanged.
        If dbFld.userSW = 1 Then
            currentFluid.UserSw = 1
            EMod.set_current_model_fluid(currentFluid.Name)
        End If
    End Sub

    ''' <summary>
    ''' Appends every DB fluid to Fluids with its property rows in DB order. Unlike
    ''' LoadCurrentFluidFromDB, it makes no name check, so a fluid already in Fluids is added again.
    ''' </summary>
    Public Sub LoadFluidsFromDB(ByVal flds_ As List(Of DBModel.DBFluid))
        For Each fld In flds_
            Dim newFluid As New GlbMat.FluidE
            For Each prop In fld.fProps
                Dim newProp As New GlbMat.FluidEProp
                With prop
                    newProp.Beta = .beta
                    newProp.Cp = .cp
                    newProp.K = .k
                    newProp.Mu = .mu
                    newProp.Rho = .rho
                    newProp.Temp = .temp
                End With
                newFluid.FluidProps.Add(newProp)
            Next
            newFluid.Name = fld.name
            newFluid.UserSw = fld.userSW
            Fluids.Add(newFluid)
        Next
    End Sub

    ''' <summary>
    ''' Copies DB correlations either into the model's name-keyed BCCorrels_Model dictionary (perm =
    ''' 0) or into the GlbCorrels list (any other value).
    ''' </summary>
    Public Sub LoadCorrelationsFromDB(ByVal perm As String, ByVal corrs_ As List(Of DBModel.DBCorrelation), ByVal blnImport As Boolean)
        If perm = 0 Then
            For Each corrItem In corrs_
                Dim newCorr As New GlbBC.Correlation
                Dim name As String = corrItem.name
                ' Renaming and de-duplication apply only to imports; a plain load adds under the
                ' DB name as is.
                If blnImport AndAlso EMod.BCCorrels_Model.ContainsKey(name) Then
                    ' An imported correlation whose type and all sixteen coefficients match the
                    ' existing one of that name is skipped entirely. No dicNames entry is written,
                    ' so references to that name resolve to the model's existing correlation.
                    If EMod.BCCorrels_Model(name).HasSameProperties(corrItem.type, corrItem.natC0, corrItem.natC1, _
                                                                    corrItem.natC2, corrItem.natC3, corrItem.natC4, _
                                                                    corrItem.natC5, corrItem.natC6, corrItem.forC0, _
                                                                    corrItem.forC1, corrItem.forC2, corrItem.forC3, _
                                                                    corrItem.forC4, corrItem.forC5, corrItem.forC6, corrItem.n) Then
                        Continue For
                    End If
                    ' Clash with different properties: the name gets the next free index and the
                    ' old-to-new mapping is recorded so later lookups follow the rename.
                    name &= User.getNextNameIndexDict(name, EMod.BCCorrels_Model)
                    dicNames.Add(GetType(GlbBC.Correlation).Name & " " & corrItem.name, name)
                End If
                newCorr.forC0 = corrItem.forC0
                newCorr.forC1 = corrItem.forC1
                newCorr.forC2 = corrItem.forC2
                newCorr.forC3 = corrItem.forC3
                newCorr.forC4 = corrItem.forC4
                newCorr.forC5 = corrItem.forC5
                newCorr.forC6 = corrItem.forC6
                newCorr.n = corrItem.n
                newCorr.Name = name
                newCorr.natC0 = corrItem.natC0
                newCorr.natC1 = corrItem.natC1
                newCorr.natC2 = corrItem.natC2
                newCorr.natC3 = corrItem.natC3
                newCorr.natC4 = corrItem.natC4
                newCorr.natC5 = corrItem.natC5
                newCorr.natC6 = corrItem.natC6
                newCorr.Type = corrItem.type
                EMod.BCCorrels_Model.Add(newCorr.Name, newCorr)
            Next
        Else
            ' This branch makes no name checks or renames and ignores blnImport; every DB
            ' correlation is appended to GlbCorrels.
            For Each corrItem In corrs_
                Dim newCorr As New GlbBC.Correlation
                newCorr.forC0 = corrItem.forC0
                newCorr.forC1 = corrItem.forC1
                newCorr.forC2 = corrItem.forC2
                newCorr.forC3 = corrItem.forC3
                newCorr.forC4 = corrItem.forC4
                newCorr.forC5 = corrItem.forC5
                newCorr.forC6 = corrItem.forC6
                newCorr.n = corrItem.n
                newCorr.Name = corrItem.name
                newCorr.natC0 = corrItem.natC0
                newCorr.natC1 = corrItem.natC1
                newCorr.natC2 = corrItem.natC2
                newCorr.natC3 = corrItem.natC3
                newCorr.natC4 = corrItem.natC4
                newCorr.natC5 = corrItem.natC5
                newCorr.natC6 = corrItem.natC6
                newCorr.Type = corrItem.type
                GlbCorrels.Add(newCorr)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Creates each DB coordinate frame, then, on import only, one extra frame that places the
    ''' whole imported model. The offsets and the glbXDir/glbYDir axes describe where the imported
    ''' content sits in the current model.
    ''' </summary>
    Public Sub LoadCoordFramesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean, _
                                     Optional ByVal offSetX As Double = 0, Optional ByVal offSetY As Double = 0, _
                                     Optional ByVal offSetZ As Double = 0, Optional ByVal glbXDir As String = "X+", _
                                     Optional ByVal glbYDir As String = "Y+", Optional ByVal objName As String = "")
        For Each frame In dbMod.coordFrames
            Dim newFrame As New GlbBlk.CoordFrame
            Dim name As String = frame.name
            Dim x As Double = frame.x
            Dim y As Double = frame.y
            Dim z As Double = frame.z
            ' On import, origins are converted to model length units first, then shifted by the
            ' offsets. The order matters because the offsets are already in model units. For
            ' example, with offSetX = 5 and a converted x of 2, the frame lands at 7.
            If blnImport Then
                If User.ObjectExistsInList(name, EMod.CoordFrames) Then
                    name &= User.getNextNameIndex(name, EMod.CoordFrames)
                    dicNames.Add(GetType(GlbBlk.CoordFrame).Name & " " & frame.name, name)
                End If
                ConvertImportedLength(x)
                ConvertImportedLength(y)
                ConvertImportedLength(z)
                x += offSetX
                y += offSetY
                z += offSetZ
            End If
            newFrame.create_coord_frame(name, x, y, z, frame.xDir, frame.yDir, _
                                        frame.hidden)
        Next
        ' The placement frame is named after objName, or dbName when objName is empty. It is
        ' forced into a valid name and de-duplicated like the others.
        If blnImport Then
            Dim globalName As String = ""
            If objName = "" Then
                globalName = dbName
            Else
                globalName = objName
            End If
            globalName = User.forceValidName(globalName)
            If User.ObjectExistsInList(globalName, EMod.CoordFrames) Then
                globalName &= User.getNextNameIndex(globalName, EMod.CoordFrames)
            End If
            ' Stored under the fixed key "CoordFrame Global" rather than an old name, so other
            ' loaders can find the frame that represents the imported model.
            dicNames.Add(GetType(GlbBlk.CoordFrame).Name & " Global", globalName)
            Dim newCF As New GlbBlk.CoordFrame
            ' The placement frame is created with its hidden flag set to "True".
            newCF.create_coord_frame(globalName, offSetX, offSetY, offSetZ, glbXDir, glbYDir, "True")
        End If
    End Sub

    ''' <summary>
    ''' Builds variable functions from DB rows. varsString is a comma list of override values that
    ''' can replace the C0 coefficient of functions named VAR&lt;n&gt; during import.
    ''' </summary>
    Public Sub LoadFunctionsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean, Optional ByVal varsString As String = "")
        ' Splitting an empty varsString yields one empty element, which IsNumeric rejects, so no
        ' override applies.
        Dim vars = varsString.Split(CType(",", Char))
        For Each func In dbMod.functions
            Dim coeffString = ""
            Dim newFunc As New GlbBC.VarFunct
            Dim name As String = func.name
            Dim indVar As GlbBC.VarFunct.FuncEnum = CType(func.IndVar, GlbBC.VarFunct.FuncEnum)
            Dim x As Double = func.X
            Dim y As Double = func.Y
            Dim z As Double = func.Z
            Dim tLow As Single = func.TLow
            Dim tHigh As Single = func.THigh
            Dim blnWasVar As Boolean = False
            Dim varVal As Single = 0
            ' Only the digits right after a leading "VAR" (any case) are read. For "Var12a" with
            ' varsString "3.5,x,7", varNum is "12"; 12 exceeds the three values, so C0 is kept.
            ' For "VAR3", vars(2) = "7" is used. For "VAR2", "x" is not numeric, so C0 is kept.
            If blnImport AndAlso name.ToUpper.StartsWith("VAR") Then
                Dim indexStart As Integer = "VAR".Length
                Dim varNum = ""
                While indexStart < name.Length AndAlso IsNumeric(name(indexStart))
                    varNum &= name(indexStart)
                    indexStart += 1
                End While
                If IsNumeric(varNum) Then
                    Dim varIndex As Integer = CInt(varNum)
                    If varIndex > 0 AndAlso vars.Length >= varIndex Then
                        Dim value = vars(varIndex - 1)
                        If IsNumeric(value) Then
                            blnWasVar = True
                            varVal = CSng(value)
                        End If
                    End If
                End If
            End If
            ' Each property row becomes one bracket, "[iv1 iv2 C0 C1 C2 C3 C4 iv0]", concatenated
            ' in row order. Two rows give, e.g., "[0 10 5 1 0 0 0 0][10 20 6 1 0 0 0 0]". C0 is
            ' replaced by varVal when an override was found.
            For Each fProp In func.fprops
                Dim iv1 = fProp.IV1
                Dim iv2 = fProp.IV2
                Dim iv0 = fProp.IV0
                ' Time breakpoints are never converted. Temperature breakpoints use the
                ' temperature formula, and any other independent variable is treated as a length.
                If blnImport AndAlso indVar <> GlbBC.VarFunct.FuncEnum.Time Then
                    If indVar = GlbBC.VarFunct.FuncEnum.Temp Then
                        iv1 = (iv1 + tmpCnvConst) * tmpCnvMult
                        iv2 = (iv2 + tmpCnvConst) * tmpCnvMult
                        iv0 = (iv0 + tmpCnvConst) * tmpCnvMult
                    Else
                        ConvertImportedLength(iv1)
                        ConvertImportedLength(iv2)
                        ConvertImportedLength(iv0)
                    End If
                End If
                If Not blnWasVar Then
                    varVal = fProp.C0
                End If
                ' The values are joined with the current culture's number formatting, and
                ' create_function receives this string as is.
                coeffString &= "[" & iv1 & " " & iv2 & " " & varVal & " " & fProp.C1 & " " & fProp.C2 & " " & fProp.C3 & " " & fProp.C4 & " " & iv0 & "]"
            Next
            If blnImport Then
                ' The part suffix is appended before the clash check, so uniqueness is tested on
                ' the suffixed name.
                name &= PaRtE.GetPartSuffix(EMod.currentPart)
                If User.ObjectExistsInList(name, EMod.Functions) Then
                    User.PrintWarn("Function with name < " & name & " > already exists. This may corrupt component listview usage.", MsgBoxStyle.Exclamation)
                    name &= User.getNextNameIndex(name, EMod.Functions)
                End If
                ' Unlike tables and frames, a function mapping is recorded on every import, even
                ' when only the part suffix changed.
                dicNames.Add(GetType(GlbBC.VarFunct).Name & " " & func.name, name)
                ConvertImportedLength(x)
                ConvertImportedLength(y)
                ConvertImportedLength(z)
                ' tLow and tHigh are treated as temperatures and converted like the temperature
                ' breakpoints.
                tLow = (tLow + tmpCnvConst) * tmpCnvMult
                tHigh = (tHigh + tmpCnvConst) * tmpCnvMult
            End If
            newFunc.create_function(name, func.Type, func.IndVar, coeffString, func.Periodic, _
                                    func.Inverse, func.ThermOn, x, y, z, tLow, tHigh)
        Next
    End Sub

    ''' <summary>
    ''' Builds tables as "[iv1 iv2 value]" brackets, one per DB row. IV1 of the table selects the
    ''' independent variable kind, which decides how imported breakpoints are converted.
    ''' </summary>
    Public Sub LoadTablesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each tbl In dbMod.tables
            Dim TableStringsString = ""
            Dim newTbl As New GlbBC.VarTable
            Dim name As String = tbl.name
            Dim indVar As GlbBC.VarTable.TableEnum = CType(tbl.IV1, GlbBC.VarTable.TableEnum)
            Dim indvarTic As Double = tbl.IV2
            For Each prop In tbl.tblProps
                Dim iv1 = prop.IV1
                Dim iv2 = prop.IV2
                If blnImport AndAlso indVar <> GlbBC.VarTable.TableEnum.Time Then
                    If indVar = GlbBC.VarTable.TableEnum.Temp Then
                        iv1 = (iv1 + tmpCnvConst) * tmpCnvMult
                        iv2 = (iv2 + tmpCnvConst) * tmpCnvMult
                    Else
                        ConvertImportedLength(iv1)
                        ConvertImportedLength(iv2)
                    End If
                End If
                TableStringsString &= "[" & iv1 & " " & iv2 & " " & prop.value & "]"
            Next
            ' Only a renamed table gets a dicNames entry; a non-clashing import is referenced by
            ' its original name.
            If blnImport AndAlso User.ObjectExistsInList(name, EMod.Tables) Then
                name &= User.getNextNameIndex(name, EMod.Tables)
                dicNames.Add(GetType(GlbBC.VarTable).Name & " " & tbl.name, name)
            End If
            ' create_table receives the raw tbl.IV1 and tbl.IV2, not the local indVar and
            ' indvarTic copies.
            newTbl.create_table(name, tbl.IV1, tbl.IV2, TableStringsString, tbl.periodic, tbl.stepFunction)
        Next
    End Sub

    ''' <summary>
    ''' Creates solids of five recognised type names with their blocks. On import, nameConcat is
    ''' prefixed to each name, and a non-empty glbPartName forces every solid into that part and the
    ''' current part's assembly.
    ''' </summary>
    Public Sub LoadSolidsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean, Optional ByVal nameConcat As String = "", Optional ByVal glbPartName As String = "")
        Dim uniqueSolids = New DBModel.DBSolidComparer
        ' Sorts dbMod.solids in place with DBSolidComparer, so the caller's list order changes and
        ' solids are created in the comparer's order.
        dbMod.solids.Sort(uniqueSolids)
        For Each solid In dbMod.solids
            ' Each solid is wrapped in its own Try, so an exception for one solid is reported and
            ' the loop continues with the next.
            Try
                Dim newSolid As GlbGeom.Solid = Nothing
                Dim _overwrite As Boolean = False
                Try
                    _overwrite = solid.overwrite
                Catch ex As Exception
                    'overwrite is not there in old db
                End Try
                Dim _name As String = solid.name
                Dim _coord As String = solid.coord
                Dim _mat As String = solid.matName
                Dim _part As String = solid.partName
                Dim _asm As String = solid.asmName
                Dim _x1 As Double = solid.x1
                Dim _y1 As Double = solid.y1
                Dim _z1 As Double = solid.z1
                Dim _x2, _y2, _z2 As Double
                ' Second-corner coordinates are read only for box-shaped types; for other types
                ' they stay 0 and are not used.
                If solid.typeName = "Cuboid" OrElse solid.typeName = "Enclosure" Then
                    _x2 = solid.x2
                    _y2 = solid.y2
                    _z2 = solid.z2
                End If
                Dim _crit As Single = solid.critTemp
                Dim _warn As Single = solid.warnTemp
                Dim _importFilePath As String = ""
                Try
                    _importFilePath = solid.importedFilePath
                Catch ex As Exception

                End Try
                ' Import renaming and unit conversion happen before construction, so constructors
                ' only ever see final names and model units.
                If blnImport Then
                    _name = nameConcat & _name
                    If EMod.Solid_Exists(_name) Then
                        ' Solid clashes get an underscore-separated index, e.g. "Heater" becomes
                        ' "Heater_" plus the next free index from Solids_Dict.
                        _name &= "_" & User.getNextNameIndexDict(_name & "_", EMod.Solids_Dict)
                        dicNames.Add(GetType(GlbGeom.Solid).Name & " " & solid.name, _name)
                    Else
                        ' A prefixed but non-clashing name is still recorded, because the stored
                        ' name differs from the DB name.
                        If nameConcat <> "" Then
                            dicNames.Add(GetType(GlbGeom.Solid).Name & " " & solid.name, _name)
                        End If
                    End If
                    ' Cross-references are remapped through dicNames using the same "TypeName
                    ' oldName" keys the other loaders write. A name with no entry is kept
                    ' unchanged.
                    Dim coordName = GetType(GlbBlk.CoordFrame).Name & " " & _coord
                    If dicNames.ContainsKey(coordName) Then
                        _coord = dicNames(coordName)
                    End If
                    Dim matName = GetType(GlbMat.MaterialE).Name & " " & _mat
                    If dicNames.ContainsKey(matName) Then
                        _mat = dicNames(matName)
                    End If
                    If glbPartName = "" Then
                        Dim partName = GetType(GlbAssembly.PaRtE).Name & " " & _part
                        If dicNames.ContainsKey(partName) Then
                            _part = dicNames(partName)
                        End If
                        Dim asmName = GetType(GlbAssembly.Assembly).Name & " " & _asm
                        If dicNames.ContainsKey(asmName) Then
                            _asm = dicNames(asmName)
                        End If
                    Else
                        ' Assumes EMod.currentPart and its AssemblyPtr are set when a part name is
                        ' forced.
                        _part = glbPartName
                        _asm = EMod.currentPart.AssemblyPtr.Name
                    End If
                    ' Solid coordinates are converted inline with the length constant and
                    ' multiplier, not through ConvertImportedLength.
                    _x1 = (_x1 + lngCnvConst) * lngCnvMult
                    _y1 = (_y1 + lngCnvConst) * lngCnvMult
                    _z1 = (_z1 + lngCnvConst) * lngCnvMult
                    If solid.typeName = "Cuboid" OrElse solid.typeName = "Enclosure" Then
                        _x2 = (_x2 + lngCnvConst) * lngCnvMult
                        _y2 = (_y2 + lngCnvConst) * lngCnvMult
                        _z2 = (_z2 + lngCnvConst) * lngCnvMult
                    End If
                    ' Critical and warning temperatures are always converted on import, though
                    ' they are applied to the solid only when the matching isCritTemp or
                    ' isWarnTemp flag is set.
                    _crit = (_crit + tmpCnvConst) * tmpCnvMult
                    _warn = (_warn + tmpCnvConst) * tmpCnvMult
                End If
                ' The literal type name picks the concrete class. Each class is given the same
                ' base arguments and then its own extra fields, and the empty-string argument is
                ' fixed for all types.
                If solid.typeName = "Cuboid" Then
                    Dim newCuboid As New GlbGeom.Cuboid
                    newCuboid.Create_solid_helper(_name, _coord, _mat, _part, solid.colorName, _asm, _
                                       solid.include, solid.hidden, _x1, _y1, _z1, _
                                       _overwrite, "", _importFilePath, solid.is2D)
                    newCuboid.dimType = solid.dimType
                    newCuboid.X2 = _x2
                    newCuboid.Y2 = _y2
                    newCuboid.Z2 = _z2
                    newCuboid.thickness2D = solid.thick2D
                    newCuboid.thicknessDir = CType(solid.direction2D, GlbGeom.Direction2DEnum)
                    newSolid = newCuboid
                ElseIf solid.typeName = "Enclosure" Then
                    Dim encl As New GlbGeom.Enclosure
                    encl.Create_solid_helper(_name, _coord, _mat, _part, solid.colorName, _asm, _
                                       solid.include, solid.hidden, _x1, _y1, _z1, _
                                       _overwrite, "", _importFilePath, solid.is2D)
                    encl.dimType = solid.dimType
                    encl.X2 = _x2
                    encl.Y2 = _y2
                    encl.Z2 = _z2
                    encl.EncThick = solid.encThick
                    ' Enclosure wall thickness is converted on import as a length.
                    If blnImport Then
                        encl.EncThick = (encl.EncThick + lngCnvConst) * lngCnvMult
                    End If
                    newSolid = encl
                ElseIf solid.typeName = "Prism" Then
                    Dim pris = New GlbGeom.Prism
                    pris.Create_solid_helper(_name, _coord, _mat, _part, solid.colorName, _asm, _
                                       solid.include, solid.hidden, _x1, _y1, _z1, _
                                       _overwrite, "", _importFilePath, solid.is2D)
                    pris.ExtDir = CType(solid.ExtDir, GlbGeom.Solid_Complex.ExtDirEnum)
                    pris.ExtDist = solid.ExtDist
                    pris.CrossType = solid.CrossType
                    pris.BestApprox = solid.BestApprox
                    pris.Tolerance = solid.Tolerance
                    pris.L1 = solid.L1
                    pris.L1Scale = solid.L1Scale
                    pris.L2 = solid.L2
                    pris.L2Scale = solid.L2Scale
                    ' Extrusion distance, tolerance and both cross-section lengths are converted
                    ' as lengths; L1Scale and L2Scale are copied unchanged.
                    If blnImport Then
                        pris.ExtDist = (pris.ExtDist + lngCnvConst) * lngCnvMult
                        pris.Tolerance = (pris.Tolerance + lngCnvConst) * lngCnvMult
                        pris.L1 = (pris.L1 + lngCnvConst) * lngCnvMult
                        pris.L2 = (pris.L2 + lngCnvConst) * lngCnvMult
                    End If
                    newSolid = pris
                ElseIf solid.typeName = "Solid_UserDefined" Then
                    Dim usrDef = New GlbGeom.Solid_UserDefined
                    usrDef.Create_solid_helper(_name, _coord, _mat, _part, solid.colorName, _asm, _
                                       solid.include, solid.hidden, _x1, _y1, _z1, _
                                       _overwrite, "", _importFilePath, solid.is2D)
                    usrDef.ExtDir = CType(solid.ExtDir, GlbGeom.Solid_Complex.ExtDirEnum)
                    usrDef.ExtDist = solid.ExtDist
                    usrDef.CrossType = solid.CrossType
                    usrDef.BestApprox = solid.BestApprox
                    usrDef.Tolerance = solid.Tolerance
                    If blnImport Then
                        usrDef.ExtDist = (usrDef.ExtDist + lngCnvConst) * lngCnvMult
                        usrDef.Tolerance = (usrDef.Tolerance + lngCnvConst) * lngCnvMult
                    End If
                    ' User-defined outline points keep DB order, and each X and Y is converted as
                    ' a length on import.
                    For Each userPts In solid.lstUserPts
                        Dim newPoint As New GlbGeom.Point_XY
                        newPoint.X = userPts.x
                        newPoint.Y = userPts.y
                        If blnImport Then
                            newPoint.X = (newPoint.X + lngCnvConst) * lngCnvMult
                            newPoint.Y = (newPoint.Y + lngCnvConst) * lngCnvMult
                        End If
                        usrDef.UserXY.Add(newPoint)
                    Next
                    newSolid = usrDef
                ElseIf solid.typeName = "Solid_Imported" Then
                    Dim impSolid As New GlbGeom.Solid_Imported
                    impSolid.Create_solid_helper(_name, _coord, _mat, _part, solid.colorName, _asm, _
                                       solid.include, solid.hidden, _x1, _y1, _z1, _
                                       _overwrite, "", _importFilePath, solid.is2D)
                    newSolid = impSolid
                End If
                ' A type name outside the five handled here leaves newSolid as Nothing, so no
                ' blocks are built and a warning is printed instead.
                If newSolid IsNot Nothing Then
                    If solid.isCritTemp Then newSolid.CritTemp = _crit
                    If solid.isWarnTemp Then newSolid.WarnTemp = _warn
                    ' Blocks are attached to the newly created solid. Their corners and thickness
                    ' are converted the same way as the solid's coordinates.
                    For Each block In solid.blocks
                        Dim newBlock As New GlbBlk.Block
                        Dim _x1Bl As Double = block.x1
                        Dim _y1Bl As Double = block.y1
                        Dim _z1Bl As Double = block.z1
                        Dim _x2Bl As Double = block.x2
                        Dim _y2Bl As Double = block.y2
                        Dim _z2Bl As Double = block.z2
                        Dim _thkBl As Double = block.thickness
                        If blnImport Then
                            _x1Bl = (_x1Bl + lngCnvConst) * lngCnvMult
                            _y1Bl = (_y1Bl + lngCnvConst) * lngCnvMult
                            _z1Bl = (_z1Bl + lngCnvConst) * lngCnvMult
                            _x2Bl = (_x2Bl + lngCnvConst) * lngCnvMult
                            _y2Bl = (_y2Bl + lngCnvConst) * lngCnvMult
                            _z2Bl = (_z2Bl + lngCnvConst) * lngCnvMult
                            _thkBl = (_thkBl + lngCnvConst) * lngCnvMult
                        End If
                        Dim _initTemp As String = ""
                        _initTemp = block.strInitTemp
                        ' Blocks are always created in the "Global" frame with their DB id. The
                        ' initial temperature is passed as the stored string, without temperature
                        ' conversion.
                        newBlock.Create(newSolid, block.id, _x1Bl, _y1Bl, _z1Bl, _
                                        _x2Bl, _y2Bl, _z2Bl, CStr(block.cutOut), _
                                        "Global", _initTemp, CType(block.direction2D, _
                                        GlbGeom.Direction2DEnum), _thkBl)
                        newBlock.transparent = block.transparent
                        newBlock.wireframe = block.wireframe
                    Next
                Else
                    ' This message is printed when the type name is not recognised, not when the
                    ' block list is empty.
                    User.PrintWarn(solid.name & " does not have any blocks")
                End If
            Catch ex As Exception
                'Exception can occur for eg. when organic solids are modified from original orientation (diagonalized)
                'in the CAD or if blocks do not fit inside the the original orientation of the parent solid
                User.PrintErr(ex, False, "")
            End Try
        Next
    End Sub

#End Region

End Module
