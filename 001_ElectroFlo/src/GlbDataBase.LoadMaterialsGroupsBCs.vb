' Reads material, fluid, correlation, group, coordinate-frame and boundary-condition rows from the
' database open on MDI3D.OleDbConnection2 and turns them into model objects. Each loader fills a
' typed table through its table adapter, then walks the rows, building either a fresh set of
' objects or, when blnImport is set, merging into the current model in CMod. During a merge, a
' name that collides with an existing object is given a suffix, and the rename is recorded in the
' shared dicNames dictionary under the key "TypeName OriginalName". LoadGroupsFromDB reads
' dicNames to point group members at their renamed objects, so only renames recorded before it
' runs are applied to group lists. LoadBCsFromDB keeps its adapters and tables in fields that the
' per-condition loaders it calls then read.
Imports System.Windows.Forms
Imports System.Drawing
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbDefinition.User
Imports ElectroFlo.GlbModel



Partial Module GlbDataBase
    Partial Public Class DataBase

        'DICTIONARY TO KEEP TRACK OF NAME CHANGES
        'IF THE PROGRAM IS FORCED TO MAKE CHANGES FOR THE IMPORT


        '*******************
        '' MATERIAL TABLE
        '*******************
        Private Sub LoadMaterialsFromDB(ByVal perm As String, Optional ByVal blnImport As Boolean = False)
            '' CREATE MATERIAL ADAPTER
            Dim tblAdapterMaterial As New dsEFloTableAdapters.MaterialTableAdapter
            ' The child adapter is refilled once per material row through FillByMatName, so DTTMPD
            ' holds only the current material's temperature rows while that row is processed.
            Dim tblAdapterTempDepProp As New dsEFloTableAdapters.TempDepPropTableAdapter
            tblAdapterMaterial.Connection = MDI3D.OleDbConnection2
            tblAdapterTempDepProp.Connection = MDI3D.OleDbConnection2
            '' CREATE MATERIAL TABLE
            Dim DTMaterial As New dsEFlo.MaterialDataTable
            Dim DTTMPD As New dsEFlo.TempDepPropDataTable
            '' FILL MATERIAL TABLE
            '' FILL TABLE, BUT NO RELATIONSHIP
            tblAdapterMaterial.Fill(DTMaterial)

            ' Two paths follow: the first builds a bracketed property string for create_material
            ' and can merge into an existing model, and the second builds Material objects
            ' directly and adds them to Materials without checking names.
            If perm = 0 Then 'ECHART
                Dim RowMaterial As dsEFlo.MaterialRow
                Dim RowTMPD As dsEFlo.TempDepPropRow
                For Each RowMaterial In DTMaterial
                    Dim mat As New Material
                    Dim colName As String
                    Dim tmpStr As String
                    Dim ro As Single
                    Dim era As Single
                    Dim tref As Single
                    Dim temp As Single
                    Dim cp As Single
                    Dim kx As Single
                    Dim ky As Single
                    Dim kz As Single
                    ' Reset for every material, so one material's temperature rows never leak into
                    ' the next material's string.
                    tmpStr = ""


                    '' FILL ASSOCIATED TEMPDEPPROP TABLE
                    '' BY MATERIAL NAME
                    '' FILL MATERIAL PROPERTIES
                    tblAdapterTempDepProp.FillByMatName(DTTMPD, RowMaterial.Name)
                    For Each RowTMPD In DTTMPD
                        ''READ THE VALUES
                        temp = RowTMPD.Temp
                        cp = RowTMPD.Cp
                        kx = RowTMPD.Kx
                        ky = RowTMPD.Ky
                        kz = RowTMPD.Kz
                        '' CREATE THE TMPD STRING
                        tmpStr &= "[" & RowTMPD.Temp & " " & RowTMPD.Cp & " " & RowTMPD.Kx & " " & RowTMPD.Ky & " " & RowTMPD.Kz & "]"
                    Next RowTMPD
                    ' A material with no temperature rows still gets one all-zero entry, so
                    ' create_material always receives at least one bracketed group. With two rows
                    ' (20, 900, 200, 200, 200) and (100, 950, 210, 210, 210), the string reads
                    ' "[20 900 200 200 200][100 950 210 210 210]".
                    If tmpStr = "" Then tmpStr = "[0 0 0 0 0]"

                    colName = RowMaterial.Name

                    ' Name collisions are only looked for while importing; a normal load keeps the
                    ' database name as it is.
                    If blnImport AndAlso ObjectExistsInList(colName, CMod.Materials_Model) Then
                        'CHECK THAT ALL THE PROPERTIES ARE THE SAME
                        Dim matCur As Material
                        matCur = getObjectFromList(colName, CMod.Materials_Model)

                        'MAKE SURE ALL THE NON-TEMP DEP PROPERTIES ARE THE SAME
                        If matCur.HasSameNonTDProperties(RowMaterial.SWorth, RowMaterial.SWTmp, RowMaterial.Rho, RowMaterial.ElecRho, RowMaterial.Alpha, RowMaterial.Tref, RowMaterial.Emissivity) Then
                            Dim tol As Double
                            tol = 0.00001
                            'CHECK THAT TEMP DEP PROPS ARE THE SAME

                            If matCur.TempDepProps.Count = DTTMPD.Rows.Count Then

                                ' Rows are compared by position, so the same values stored in a
                                ' different row order are treated as a different material.
                                Dim ind As Integer
                                ind = 0
                                For Each RowTMPD In DTTMPD
                                    ' If isAtLeastAsBigAsTolerance returns True for any of the
                                    ' five fields at a given row, the comparison stops and the
                                    ' material is renamed.
                                    If isAtLeastAsBigAsTolerance(RowTMPD.Cp, matCur.TempDepProps(ind).Cp, tol) Then GoTo nextStep
                                    If isAtLeastAsBigAsTolerance(RowTMPD.Kx, matCur.TempDepProps(ind).Kx, tol) Then GoTo nextStep
                                    If isAtLeastAsBigAsTolerance(RowTMPD.Ky, matCur.TempDepProps(ind).Ky, tol) Then GoTo nextStep
                                    If isAtLeastAsBigAsTolerance(RowTMPD.Kz, matCur.TempDepProps(ind).Kz, tol) Then GoTo nextStep
                                    If isAtLeastAsBigAsTolerance(RowTMPD.Temp, matCur.TempDepProps(ind).Temp, tol) Then GoTo nextStep
                                    ind = ind + 1
                                Next RowTMPD
                                ' Every row matched, so the existing model material is reused:
                                ' this database row is skipped and no rename is recorded.
                                Continue For
                            End If
                        End If
' Reached when an imported material clashes with an existing name but its properties differ.
nextStep:
                        'DOESN'T HAVE THE SAME PROPERTIES, CREATE NEW ONE
                        colName &= getNextNameIndex(colName, CMod.Materials_Model)
                        ' The recorded key uses the original database name, which is how group
                        ' items naming "Material <old name>" are later redirected to the suffixed
                        ' name.
                        dicNames.Add(GetType(Material).Name + " " + RowMaterial.Name, colName)
                    End If

                    ro = RowMaterial.Rho
                    era = RowMaterial.ElecRho
                    tref = RowMaterial.Tref
                    '' CREATE THE MATERIAL OBJECT
                    mat.create_material(colName, RowMaterial.SWorth, RowMaterial.SWTmp, ro, era, RowMaterial.Alpha, tref, RowMaterial.Comment, perm, tmpStr, RowMaterial.ColorName, RowMaterial.Emissivity, False)

                Next RowMaterial

            Else 'NEW
                Dim RowMaterial As dsEFlo.MaterialRow
                Dim RowTMPD As dsEFlo.TempDepPropRow
                ' No import or duplicate handling on this path: every database row becomes a new
                ' Material appended to Materials.
                For Each RowMaterial In DTMaterial
                    Dim mat As New Material
                    Dim matPro As TempDepProp
                    '' FILL ASSOCIATED TEMPDEPPROP TABLE
                    '' BY MATERIAL NAME
                    tblAdapterTempDepProp.FillByMatName(DTTMPD, RowMaterial.Name)
                    '' FILL MATERIAL PROPERTIES
                    For Each RowTMPD In DTTMPD
                        matPro = New TempDepProp
                        '' READ THE VALUES
                        matPro.Cp = RowTMPD.Cp
                        matPro.Kx = RowTMPD.Kx
                        matPro.Ky = RowTMPD.Ky
                        matPro.Kz = RowTMPD.Kz
                        matPro.Temp = RowTMPD.Temp
                        ' Temperature rows are appended in the order the adapter returns them, and
                        ' that order is the index order used in the comparison above.
                        mat.TempDepProps.Add(matPro)
                    Next RowTMPD

                    '' ADD THE PROPERTIES THAT NEED TO BE READ
                    mat.Alpha = RowMaterial.Alpha
                    ' ColorName is passed through getColorFromNameOrARGB before SetColor, so the
                    ' column is read as a color name or an ARGB value, whichever that helper
                    ' accepts.
                    mat.SetColor(getColorFromNameOrARGB(RowMaterial.ColorName))
                    mat.Comment = RowMaterial.Comment
                    mat.ElecRho = RowMaterial.ElecRho
                    mat.Emissivity = RowMaterial.Emissivity
                    mat.Name = RowMaterial.Name
                    mat.Rho = RowMaterial.Rho
                    mat.SWorth = RowMaterial.SWorth
                    mat.SWTmp = RowMaterial.SWTmp
                    mat.Tref = RowMaterial.Tref
                    Materials.Add(mat)
                Next RowMaterial
            End If

        End Sub


        '*******************
        '' FLUID TABLE
        '*******************
        Private Sub LoadFluidsFromDB(ByVal perm As String)
            '' CREATE FLUID ADAPTER
            Dim tblAdapterFluid As New dsEFloTableAdapters.FluidTableAdapter
            Dim tblAdapterFluidProp As New dsEFloTableAdapters.FluidPropTableAdapter
            tblAdapterFluid.Connection = MDI3D.OleDbConnection2
            tblAdapterFluidProp.Connection = MDI3D.OleDbConnection2
            '' CREATE FLUID TABLE
            Dim DTFluid As New dsEFlo.FluidDataTable
            Dim DTFluidProp As New dsEFlo.FluidPropDataTable
            '' FILL FLUID TABLE
            '' FILL TABLE, BUT NO RELATIONSHIP
            tblAdapterFluid.Fill(DTFluid)

            ' On this path a fluid whose name is already in Fluids is not built again, so the
            ' existing object and its property rows are kept.
            If perm = 0 Then 'ECHART
                Dim RowFluid As dsEFlo.FluidRow
                Dim mat As Fluid
                Dim strName As String
                For Each RowFluid In DTFluid
                    strName = "" 'CLEAR NAME

                    '' FILL FLUIDPROPERTIES
                    '' BUT NOT THE ASSOCIATED VALUES
                    tblAdapterFluidProp.FillByFluidName(DTFluidProp, RowFluid.Name)

                    'CHECK THAT THIS DOESN'T ALREADY EXIST
                    If Not ObjectExistsInList(RowFluid.Name, Fluids) Then
                        mat = New Fluid
                        '' READ THE PROPERTIES
                        mat.Name = RowFluid.Name
                        ' UserSW is copied as stored; the check below also marks the current model
                        ' fluid.
                        mat.UserSw = RowFluid.UserSW


                        Dim matPro As FluidProp
                        Dim RowFluidProp As dsEFlo.FluidPropRow
                        ' Each FluidProp row holds one temperature point with density, specific
                        ' heat, conductivity, viscosity and expansion coefficient, appended in
                        ' adapter order.
                        For Each RowFluidProp In DTFluidProp
                            matPro = New FluidProp
                            '' READ THE VALUES
                            matPro.Temp = RowFluidProp.Temp
                            matPro.Rho = RowFluidProp.Rho
                            matPro.Cp = RowFluidProp.Cp
                            matPro.K = RowFluidProp.K
                            matPro.Mu = RowFluidProp.Mu
                            matPro.Beta = RowFluidProp.Beta
                            '' ADD TO FLUID OBJECT
                            mat.FluidProps.Add(matPro)
                        Next RowFluidProp

                        Fluids.Add(mat)
                    Else
                        ' An existing fluid is looked up so the UserSW check below can still make
                        ' it the current model fluid.
                        mat = getObjectFromList(RowFluid.Name, Fluids)
                    End If

                    ' A row flagged with UserSW = 1 sets the flag on the new or existing fluid and
                    ' calls CMod.set_current_model_fluid. If several rows are flagged, each call
                    ' is made in row order.
                    If RowFluid.UserSW = 1 Then
                        mat.UserSw = 1
                        CMod.set_current_model_fluid(mat.Name)
                    End If

                Next RowFluid

            Else 'NEW
                Dim RowFluid As dsEFlo.FluidRow
                Dim mat As Fluid
                Dim RowFluidProp As dsEFlo.FluidPropRow
                Dim matPro As FluidProp
                ' This path adds every row as a new Fluid, with no name check against Fluids.
                For Each RowFluid In DTFluid
                    mat = New Fluid
                    '' FILL FLUIDPROPERTIES
                    '' BUT NOT THE ASSOCIATED VALUES
                    tblAdapterFluidProp.FillByFluidName(DTFluidProp, RowFluid.Name)
                    '' FILL THE ASSOCIATED FLUIDPROPERTIE VALUES
                    For Each RowFluidProp In DTFluidProp
                        matPro = New FluidProp
                        '' READ THE VALUES
                        matPro.Beta = RowFluidProp.Beta
                        matPro.Cp = RowFluidProp.Cp
                        matPro.K = RowFluidProp.K
                        matPro.Mu = RowFluidProp.Mu
                        matPro.Rho = RowFluidProp.Rho
                        matPro.Temp = RowFluidProp.Temp
                        ''ADD TO FLUID OBJECT
                        mat.FluidProps.Add(matPro)
                    Next RowFluidProp
                    '' ADD FLUID TO LIST
                    mat.Name = RowFluid.Name
                    mat.UserSw = RowFluid.UserSW
                    Fluids.Add(mat)
                Next RowFluid
            End If
        End Sub

        '*******************
        '' CORRELATION TABLE
        '*******************
        Private Sub LoadCorrelationsFromDB(ByVal perm As String, Optional ByVal blnImport As Boolean = False)
            '' CREATE CORRELATION ADAPTER
            Dim tblAdapterCorrel As New dsEFloTableAdapters.CorrelationTableAdapter
            tblAdapterCorrel.Connection = MDI3D.OleDbConnection2
            '' CREATE CORRELATION TABLE
            Dim DTCorrel As New dsEFlo.CorrelationDataTable
            '' FILL CORRELATION TABLE
            '' FILL TABLE, BUT NO RELATIONSHIP
            tblAdapterCorrel.Fill(DTCorrel)

            ' This path fills CMod.BCCorrels_Model, keyed by name; the other path appends to
            ' GlbCorrels.
            If perm = 0 Then 'ECHART
                Dim corr As Correlation
                Dim RowCorrel As dsEFlo.CorrelationRow
                Dim colName As String
                For Each RowCorrel In DTCorrel
                    corr = New Correlation

                    colName = RowCorrel.Name
                    ' During an import, a correlation whose name is already a key is compared
                    ' field by field with the existing one.
                    If blnImport AndAlso CMod.BCCorrels_Model.ContainsKey(colName) Then
                        'CHECK IF PROPERTIES ARE SAME
                        Dim corCur As Correlation = CMod.BCCorrels_Model.Item(colName)
                        With RowCorrel
                            If corCur.HasSameProperties(.Type, .natC0, .natC1, .natC2, .natC3, .natC4, .natC5, .natC6, .forC0, .forC1, .forC2, .forC3, .forC4, .forC5, .forC6, .n) Then
                                ' An identical correlation is skipped and the existing entry is
                                ' used; no rename is recorded.
                                Continue For
                            End If
                        End With


                        'THEY AREN'T THE SAME SO CREATE A NEW PROPERTY
                        colName &= getNextNameIndexDict(colName, CMod.BCCorrels_Model)
                        dicNames.Add(GetType(Correlation).Name + " " + RowCorrel.Name, colName)
                    End If


                    '' ADD PROPERTIES
                    '' FORCED CONVECTION
                    corr.forC0 = RowCorrel.forC0
                    corr.forC1 = RowCorrel.forC1
                    corr.forC2 = RowCorrel.forC2
                    corr.forC3 = RowCorrel.forC3
                    corr.forC4 = RowCorrel.forC4
                    corr.forC5 = RowCorrel.forC5
                    corr.forC6 = RowCorrel.forC6
                    corr.n = RowCorrel.n

                    '' NAME
                    corr.Name = colName
                    '' NATURAL CONVECTION
                    corr.natC0 = RowCorrel.natC0
                    corr.natC1 = RowCorrel.natC1
                    corr.natC2 = RowCorrel.natC2
                    corr.natC3 = RowCorrel.natC3
                    corr.natC4 = RowCorrel.natC4
                    corr.natC5 = RowCorrel.natC5
                    corr.natC6 = RowCorrel.natC6

                    '' TYPE
                    corr.Type = RowCorrel.Type
                    '' ADD TO LIST
                    CMod.BCCorrels_Model.Add(corr.Name, corr)
                Next RowCorrel
            Else 'NEW
                Dim RowCorrel As dsEFlo.CorrelationRow
                Dim corr As Correlation
                ' Each row becomes a new Correlation appended to GlbCorrels, with no duplicate
                ' check.
                For Each RowCorrel In DTCorrel
                    corr = New Correlation
                    '' FORCED CONVECTION
                    corr.forC0 = RowCorrel.forC0
                    corr.forC1 = RowCorrel.forC1
                    corr.forC2 = RowCorrel.forC2
                    corr.forC3 = RowCorrel.forC3
                    corr.forC4 = RowCorrel.forC4
                    corr.forC5 = RowCorrel.forC5
                    corr.forC6 = RowCorrel.forC6
                    corr.n = RowCorrel.n
                    '' NAME
                    corr.Name = RowCorrel.Name
                    '' NATURAL CONVECTION
                    corr.natC0 = RowCorrel.natC0
                    corr.natC1 = RowCorrel.natC1
                    corr.natC2 = RowCorrel.natC2
                    corr.natC3 = RowCorrel.natC3
                    corr.natC4 = RowCorrel.natC4
                    corr.natC5 = RowCorrel.natC5
                    corr.natC6 = RowCorrel.natC6
                    '' TYPE
                    corr.Type = RowCorrel.Type
                    '' ADD TO LIST
                    GlbCorrels.Add(corr)
                Next RowCorrel
            End If
        End Sub


        '*******************
        '' GROUP TABLE
        '*******************
        Private Sub LoadGroupsFromDB(Optional ByVal blnImport As Boolean = False)
            '' CREATE GROUP ADAPTER
            Dim tblAdapterGroup As New dsEFloTableAdapters.GroupTableAdapter
            Dim tblAdapterGroupItem As New dsEFloTableAdapters.GroupItemTableAdapter
            tblAdapterGroup.Connection = MDI3D.OleDbConnection2
            tblAdapterGroupItem.Connection = MDI3D.OleDbConnection2
            '' CREATE GROUP TABLE
            Dim DTGroup As New dsEFlo.GroupDataTable
            Dim DTGroupItem As New dsEFlo.GroupItemDataTable
            '' FILL GROUP TABLE
            '' FILL TABLE, BUT NO RELATIONSHIP
            tblAdapterGroup.Fill(DTGroup)


            Dim RowGroup As dsEFlo.GroupRow
            Dim strList As String
            Dim RowGroupItem As dsEFlo.GroupItemRow
            Dim grp As Group
            For Each RowGroup In DTGroup
                grp = New Group

                ' strList collects this group's members as "[Type Name]" pairs and is handed to
                ' create_group once the group's items are read.
                strList = "" 'CLEAR LIST

                '' FILL CHLIST BY LOOPING THROUGH GROUP ITEMS
                tblAdapterGroupItem.FillByGrpName(DTGroupItem, RowGroup.Name)

                Dim objType As String
                Dim objName As String
                ' Items come from FillByGrpName, so only the rows belonging to the current group
                ' name are walked.
                For Each RowGroupItem In DTGroupItem
                    objType = RowGroupItem.ObjType
                    objName = RowGroupItem.ObjName

                    If blnImport Then
                        ' Any type name isSolidTypeName accepts is reduced to "Solid" before the
                        ' lookup, so dicNames keys recorded under "Solid" match every solid
                        ' subtype.
                        If isSolidTypeName(objType) Then
                            objType = "Solid"
                        End If
                        Dim fullName As String = objType + " " + objName
                        ' The lookup key has the same "Type Name" form the other loaders write.
                        ' For example, if "Material Steel" was recorded as "Steel2", the item is
                        ' written as "[Material Steel2]". Names with no recorded rename pass
                        ' through unchanged.
                        If dicNames.ContainsKey(fullName) Then
                            objName = dicNames.Item(fullName)
                        End If
                    End If
                    ' On a normal load, types and names are copied exactly as stored.
                    strList += "[" + objType + " " + objName + "]"
                Next RowGroupItem

                Dim grpNameImp As String
                grpNameImp = RowGroup.Name
                ' Group renames differ from the others: an underscore sits between the name and
                ' the index, and the index is computed for the name with "_" appended.
                If blnImport AndAlso ObjectExistsInList(grpNameImp, CMod.Groups) Then
                    Dim newName As String
                    newName = grpNameImp & "_" & getNextNameIndex(grpNameImp & "_", CMod.Groups)
                    ' The rename is recorded after this group's own items were resolved, so it
                    ' affects only groups whose items are read later in the loop.
                    dicNames.Add(GetType(Group).Name + " " + grpNameImp, newName)
                    grpNameImp = newName
                End If

                '' CREATE GROUP
                grp.create_group(grpNameImp, strList)
            Next RowGroup
        End Sub


        '*******************
        '' COORDFRAME TABLE
        '*******************
        Private Sub LoadCoordFramesFromDB(Optional ByVal blnImport As Boolean = False, Optional ByVal offSetX As Double = 0, Optional ByVal offSetY As Double = 0, Optional ByVal offSetZ As Double = 0, Optional ByVal glbXDir As String = "X+", Optional ByVal glbYDir As String = "Y+", Optional ByVal objName As String = "")
            '' CREATE COORDFRAME ADAPTER
            Dim tblAdapterCorrel As New dsEFloTableAdapters.CoordFrameTableAdapter
            tblAdapterCorrel.Connection = MDI3D.OleDbConnection2
            '' CREATE COORDFRAME TABLE
            Dim DTCorrel As New dsEFlo.CoordFrameDataTable
            '' FILL COORDFRAME TABLE
            '' FILL TABLE, BUT NO RELATIONSHIP
            tblAdapterCorrel.Fill(DTCorrel)


            Dim RowCorrel As dsEFlo.CoordFrameRow
            Dim curName As String
            Dim curX As Double
            Dim curY As Double
            Dim curZ As Double
            ' Each row becomes a CoordFrame through create_coord_frame. The XDir and YDir columns
            ' pass through unchanged on both paths.
            For Each RowCorrel In DTCorrel
                Dim CoordF As New CoordFrame


                '' NAME
                curName = RowCorrel.Name
                curX = RowCorrel.X
                curY = RowCorrel.Y
                curZ = RowCorrel.Z


                If blnImport Then
                    ' A clashing frame name gets a suffix, and "CoordFrame <old name>" is recorded
                    ' so group items can be redirected to it.
                    If ObjectExistsInList(curName, CMod.CoordFrames) Then
                        curName &= getNextNameIndex(curName, CMod.CoordFrames)
                        Me.dicNames.Add(GetType(CoordFrame).Name + " " + RowCorrel.Name, curName)
                    End If

                    'LENGTHS NEED TO BE CONVERTED TO BASE UNITS
                    Me.ConvertImportedLength(curX)
                    Me.ConvertImportedLength(curY)
                    Me.ConvertImportedLength(curZ)

                    'ALSO ADD THE OFFSET
                    curX += offSetX
                    curY += offSetY
                    curZ += offSetZ
                End If

                CoordF.create_coord_frame(curName, curX, curY, curZ, RowCorrel.XDir, RowCorrel.YDir)

            Next RowCorrel

            ' After an import, one more frame is built at the offset point with glbXDir and
            ' glbYDir. It stands for the imported database's global frame.
            If blnImport Then
                Dim GlbName As String = ""
                ' An empty objName falls back to dbName, so the new frame is named after the
                ' database unless the caller supplies a name.
                If objName = "" Then
                    GlbName = dbName 'THIS IS THE GLOBAL COORDINATE FRAME
                Else
                    GlbName = objName
                End If

                ' forceValidName runs before the duplicate check, so the suffix is added to the
                ' cleaned-up name.
                GlbName = forceValidName(GlbName)
                If ObjectExistsInList(GlbName, CMod.CoordFrames) Then
                    GlbName &= getNextNameIndex(GlbName, CMod.CoordFrames)
                End If
                ' Keyed as "CoordFrame Global", so imported references to the global frame resolve
                ' to this new frame through the same dicNames lookup used for groups.
                Me.dicNames.Add(GetType(CoordFrame).Name + " Global", GlbName)


                Dim coordG As New CoordFrame
                coordG.create_coord_frame(GlbName, offSetX, offSetY, offSetZ, glbXDir, glbYDir)
            End If
        End Sub


        '*******************
        '' BOUNDARY CONDITION TABLE
        '*******************
        Private Sub LoadBCsFromDB(Optional ByVal blnImport As Boolean = False)
            '' CREATE BOUNDARY CONDITION ADAPTERS
            Me.tblAdapterBCBlock = New dsEFloTableAdapters.BCBlockTableAdapter
            ' The adapters and tables are stored in fields and filled before any loader below
            ' runs, because those loaders read their rows from these shared tables.
            Me.tblAdapterBCBlock.Connection = MDI3D.OleDbConnection2
            Me.DTBCBlock = New dsEFlo.BCBlockDataTable

            Me.tblAdapterBCSurf = New dsEFloTableAdapters.BCSurfTableAdapter
            Me.tblAdapterBCSurf.Connection = MDI3D.OleDbConnection2
            Me.DTBCSurf = New dsEFlo.BCSurfDataTable

            Me.tblAdapterBCFunct = New dsEFloTableAdapters.BCFunctTableAdapter
            Me.tblAdapterBCFunct.Connection = MDI3D.OleDbConnection2
            Me.DTBCFunct = New dsEFlo.BCFunctDataTable

            Me.tblAdapterBCTable = New dsEFloTableAdapters.BCTableTableAdapter
            Me.tblAdapterBCTable.Connection = MDI3D.OleDbConnection2
            Me.DTBCTable = New dsEFlo.BCTableDataTable

            '' FILL TABLE, BUT NO RELATIONSHIP
            tblAdapterBCBlock.Fill(DTBCBlock)
            tblAdapterBCSurf.Fill(DTBCSurf)
            tblAdapterBCFunct.Fill(DTBCFunct)
            ' All four tables are filled in full, with no filter, so each loader below must select
            ' the rows it needs.
            tblAdapterBCTable.Fill(DTBCTable)


            '' LOAD THE NODES
            Try
                ' Loaders wrapped in Try report a failure through PrintWarn and let loading go on.
                ' Loaders called without Try pass their exceptions straight to the caller of
                ' LoadBCsFromDB.
                Me.LoadNodesFromDB(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to Load Nodes from the database.")
            End Try


            Try
                Me.LoadTemperaturesFromDB(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to Load Temperatures from the database.")
            End Try

            '' LOAD ALL OF THE CURRENT BCs
            Try
                Me.LoadCurrentsFromDB(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to Load Currents from the database.")
            End Try
            '' LOAD ALL OF THE HEATED VOLUMES
            Me.LoadHeatedVolumesFromDB(blnImport)

            '' LOAD ALL OF THE HEATFLUX BC
            Me.LoadHeatFluxesFromDB(blnImport)

            '' LOAD ALL OF THE POINT SOURCES
            Try
                ' The loader name carries its own suffix and is called the same way as the others,
                ' with blnImport.
                Me.LoadPointSourcesFromDB_4_4(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to Load Point Sources from the database.")
            End Try

            Me.LoadRadiationsFromDB(blnImport)

            Me.LoadResistancesFromDB(blnImport)

            Me.LoadVelocitiesFromDB(blnImport)


            Try
                Me.LoadVoltagesFromDB(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to Load Voltages from the database.")
            End Try


            '' LOAD ALL OF THE CONVECTIONS
            Me.LoadConvectionsFromDB(blnImport)

            '' LOAD ALL OF THE CONVECTION REGIONS
            Me.LoadConvectionRegionsFromDB(blnImport)

            ' The radiation network is rebuilt only on a normal load; an import skips it.
            If blnImport = False Then
                '' ALSO SET THE RADIATION NETWORK
                '' SO THAT DATA IS NOT A SIMULTANEOUS EQUATION
                Me.LoadRadiationNetworkFromDB()
            End If


            '' LOAD THE HEAT EXCHANGER OBJECT
            Me.LoadHeatExchangersFromDB(blnImport)


            Try
                Me.LoadFansFromDB(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to Load Fans from the database.")
            End Try

            '' LOAD THE VENTS
            Try
                ' Fans, vents and inlet/outlets each have their own handler, so one failing does
                ' not stop the next.
                Me.LoadVentsFromDB(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to Load Vents from the database.")
            End Try

            '' LOAD INLET AND OUTLETS
            Try
                Me.LoadInletOutletsFromDB(blnImport)
            Catch ex As Exception
                PrintWarn("Unable to load Inlet/Outlets from the database.")
            End Try

            '' LOAD SOLID RESISTANCES
            Try
                ' Solid resistances are read only when isReadInAtLeastVersion accepts the
                ' database's version. For older files the step is skipped quietly, and any
                ' exception inside is reported through PrintWarn.
                If isReadInAtLeastVersion("4.4.12") Then
                    Me.LoadSolidResistancesFromDB(blnImport)
                End If
            Catch ex As Exception
                PrintWarn("Unable to load Solid Resistances from the database.")
            End Try

        End Sub

    End Class

End Module
