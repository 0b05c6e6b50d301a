' Reads radiation boundary conditions, radiation-network planes, point sources and heat fluxes
' from the model database and rebuilds them as model objects. Each loader fills its own typed
' table over MDI3D.OleDbConnection2. For each row, it refills the shared child tables (functions,
' tables, surfaces, blocks), filtered by that row's Name and Type, and folds the matching child
' rows into bracketed, space-separated strings that the row's create_ method receives. When
' blnImport is True, a name that clashes with the CMod collection gets a suffix, which is recorded
' in dicNames; references to solids, functions and tables are looked up in dicNames; and lengths
' and values pass through the conversion constants. The radiation-network loader ignores import,
' replaces its list and traps its own errors.
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Math

Partial Module GlbDataBase
    Partial Public Class DataBase

        ''' <summary>
        ''' Builds one BCRadiation.Radiation per Radiation row, passing it three optional lists:
        ''' thermal functions and tables, view-factor functions and tables, and surfaces. With
        ''' blnImport, a name that clashes with CMod.BCRadiations is given a suffix. Renamed
        ''' references are found only if their entries are already in dicNames, so solids, functions
        ''' and tables must be loaded before this runs for their new names to be used.
        ''' </summary>
        Private Sub LoadRadiationsFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterBCrad As New ElectroFlo.dsEFloTableAdapters.RadiationTableAdapter

            ' The adapter uses the shared MDI3D.OleDbConnection2, so all loaders here read from
            ' the same open database.
            tblAdapterBCrad.Connection = MDI3D.OleDbConnection2

            Dim DTBCrad As New dsEFlo.RadiationDataTable
            ' Loads every radiation row at once. The loop below then queries the child tables once
            ' per row and per list it needs.
            tblAdapterBCrad.Fill(DTBCrad)
            ' The three list strings are declared once, outside the row loop. Each one is rebuilt
            ' only inside the branch whose switch selects it.
            Dim strSurfList As String = ""
            Dim strFacID As String = ""

            Dim strFunctList As String = ""
            For Each rrow As dsEFlo.RadiationRow In DTBCrad

                ' A DataSW of 1 makes the row take its data from thermal functions and tables.
                If rrow.DataSW = 1 Then
                    ' FillByBC reloads the module-level DTBCFunct and DTBCTable with the child
                    ' rows for this row's Name and Type. The loops below read those shared tables
                    ' straight afterwards.
                    tblAdapterBCFunct.FillByBC(DTBCFunct, rrow.Name, rrow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, rrow.Name, rrow.Type)
                    strFunctList = "["
                    For Each dFunctrow As dsEFlo.BCFunctRow In DTBCFunct
                        ' Only thermal-type functions belong in this list. View-factor functions
                        ' attached to the same row are gathered separately under DataVFSW.
                        If dFunctrow.FunType = GlbBC.VarFunct.Thermal Then
                            Dim FunctName = dFunctrow.FunctionName
                            If blnImport Then
                                'if this object exists in the dictionary, get the updated name
                                Dim strObjName As String = GetType(GlbBC.VarFunct).Name & " " & FunctName
                                If dicNames.ContainsKey(strObjName) Then
                                    FunctName = dicNames(strObjName)
                                End If
                            End If
                            strFunctList += FunctName & " "
                        End If
                    Next
                    For Each eETraw As dsEFlo.BCTableRow In DTBCTable
                        ' Thermal tables are appended after all thermal functions, so the
                        ' functions always come first. Functions f1 and f2 with table t1 give "[f1
                        ' f2 t1 ".
                        If eETraw.TabType = GlbBC.VarTable.Thermal Then
                            Dim TableName = eETraw.TableName

                            If blnImport Then
                                'if this object exists in the dictionary, get the updated name
                                Dim strObjName As String = GetType(GlbBC.VarTable).Name & " " & TableName
                                If dicNames.ContainsKey(strObjName) Then
                                    TableName = dicNames(strObjName)
                                End If
                            End If
                            strFunctList += TableName & " "
                        End If
                    Next
                    ' The trailing space is removed before the bracket is closed. "[f1 t1 "
                    ' becomes "[f1 t1]", and a row with no thermal children gives "[]".
                    strFunctList = strFunctList.TrimEnd(" "c)
                    strFunctList += "]"
                End If

                ' A DataVFSW of 1 gives a second list of view-factor functions and tables. The
                ' child tables are refilled for the same Name and Type, even if the thermal branch
                ' already filled them.
                If rrow.DataVFSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, rrow.Name, rrow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, rrow.Name, rrow.Type)
                    strFacID = "["
                    For Each Functrow As dsEFlo.BCFunctRow In DTBCFunct
                        ' This branch follows the same steps as the thermal list but keeps only
                        ' RadViewFac functions and tables. The result is passed to
                        ' create_radiation as its last argument.
                        If Functrow.FunType = GlbBC.VarFunct.RadViewFac Then
                            Dim FunctName = Functrow.FunctionName
                            If blnImport Then
                                'if this object exists in the dictionary, get the updated name
                                Dim strObjName As String = GetType(GlbBC.VarFunct).Name & " " & FunctName
                                If dicNames.ContainsKey(strObjName) Then
                                    FunctName = dicNames(strObjName)
                                End If
                            End If
                            strFacID += FunctName & " "
                        End If
                    Next
                    For Each Functrow As dsEFlo.BCTableRow In DTBCTable
                        If Functrow.TabType = GlbBC.VarTable.RadViewFac Then
                            Dim Tablename = Functrow.TableName
                            If blnImport Then
                                'if this object exists in the dictionary, get the updated name
                                Dim strObjName As String = GetType(GlbBC.VarTable).Name & " " & Tablename
                                If dicNames.ContainsKey(strObjName) Then
                                    Tablename = dicNames(strObjName)
                                End If
                            End If
                            strFacID += Tablename & " "
                        End If
                    Next
                    strFacID = strFacID.TrimEnd(" "c)
                    strFacID += "]"
                End If

                ' A PlaneSW of 0 means the radiation is applied to solid surfaces rather than to
                ' the X1..Z2 box. The surface list is built from the BCSurf child rows.
                If rrow.PlaneSW = 0 Then
                    tblAdapterBCSurf.FillByBC(DTBCSurf, rrow.Name, rrow.Type)
                    strSurfList = "["
                    For Each nrow As dsEFlo.BCSurfRow In DTBCSurf
                        Dim Surfname = nrow.SolidName
                        If blnImport Then
                            'if this object exists in the dictionary, get the updated label
                            Dim strObjName As String = GetType(GlbGeom.Solid).Name & " " & Surfname
                            If dicNames.ContainsKey(strObjName) Then
                                Surfname = dicNames(strObjName)
                            End If
                        End If
                        ' Each surface is written as solid name, block ID and direction, joined by
                        ' dots. Solid Box with BlockID 2 gives "Box.2." followed by that row's
                        ' Direction value.
                        strSurfList = strSurfList & Surfname & "." & _
                        CStr(nrow.BlockID) & "." & nrow.Direction & " "
                    Next
                    strSurfList = strSurfList.TrimEnd(" "c)
                    strSurfList += "]"
                End If

                Dim TmpSurf As New BCRadiation.Radiation
                Dim strName As String = rrow.Name
                Dim dx1 As Double = rrow.X1
                Dim dy1 As Double = rrow.Y1
                Dim dz1 As Double = rrow.Z1
                Dim dx2 As Double = rrow.X2
                Dim dy2 As Double = rrow.Y2
                Dim dz2 As Double = rrow.Z2
                ' Tambient is held in a Single, so the converted temperature below is stored at
                ' single precision.
                Dim dtmp As Single = rrow.Tambient

                If blnImport Then
                    ' check if object name exists in dictionary. if so, get the new number suffix
                    If CMod.BCRadiations.ContainsKey(strName) Then
                        ' The suffix comes from getNextNameIndexDict over CMod.BCRadiations. The
                        ' old-to-new mapping is added under "Radiation " plus the stored name, so
                        ' later loaders can follow the rename.
                        strName &= User.getNextNameIndexDict(strName, CMod.BCRadiations)
                        'add the new label to dicNames
                        dicNames.Add(GetType(BCRadiation.Radiation).Name & " " & rrow.Name, strName)
                    End If
                    ' All six corner coordinates go through the same length conversion, so the box
                    ' keeps its shape in the imported units.
                    ConvertImportedLength(dx1)
                    ConvertImportedLength(dy1)
                    ConvertImportedLength(dz1)
                    ConvertImportedLength(dx2)
                    ConvertImportedLength(dy2)
                    ConvertImportedLength(dz2)
                    ' The ambient temperature is offset first and scaled after. With a constant of
                    ' 10 and a multiplier of 2, a stored 5 becomes (5 + 10) * 2 = 30.
                    dtmp = (dtmp + tmpCnvConst) * tmpCnvMult
                End If
                ' Arguments go in corner order X1, Y1, Z1, X2, Y2, Z2. They are followed by the
                ' surface list, the thermal list and the view-factor list built above, in the
                ' positions create_radiation expects.
                TmpSurf.create_radiation(strName, dx1, dy1, dz1, dx2, dy2, dz2, rrow.PlaneSW, strSurfList, _
                rrow.DataSW, strFunctList, rrow.Include, rrow.Emissivity, rrow.Direction, dtmp, rrow.ViewFactor, rrow.DataVFSW, strFacID)

            Next
        End Sub

        ''' <summary>
        ''' Rebuilds CMod.BCRadiationNetworkPlanes, one GlbBC.PlaneMatEms per RadiationNetwork row:
        ''' a plane, an emissivity and a material. No import conversion or renaming is done here.
        ''' </summary>
        Private Sub LoadRadiationNetworkFromDB()
            ' The outer Try covers the whole load. Any failure prints one warning and stops the
            ' loop, and the planes added before the failure stay in the list.
            Try
                Dim tblAdapterRadNet As New ElectroFlo.dsEFloTableAdapters.RadiationNetworkTableAdapter
                tblAdapterRadNet.Connection = MDI3D.OleDbConnection2
                Dim dtRadNet As New dsEFlo.RadiationNetworkDataTable

                tblAdapterRadNet.Fill(dtRadNet)

                ' The list is cleared before rows are added, so each call replaces the planes
                ' instead of appending to them.
                CMod.BCRadiationNetworkPlanes.Clear()
                For Each rowRadNet As dsEFlo.RadiationNetworkRow In dtRadNet
                    Dim Surface As dsEFlo.RadiationNetworkRow = rowRadNet
                    ' The stored Direction integer is cast directly to PlnDirEnum. This cast
                    ' decides which plane type is built below.
                    Dim blcDir As GlbGeom.PlnDirEnum = CType(rowRadNet.Direction, GlbGeom.PlnDirEnum)
                    Dim dx2, dx1, dy1, dy2, dz1, dz2 As Double
                    Dim Emiss As Single
                    Dim MatName As String
                    dx1 = Surface.X1
                    dx2 = Surface.X2
                    dy1 = Surface.Y1
                    dy2 = Surface.Y2
                    dz1 = Surface.Z1
                    dz2 = Surface.Z2
                    Emiss = Surface.Emissivity
                    MatName = Surface.MatName
                    Dim Rad As New GlbBC.PlaneMatEms
                    ' Only the first coordinate along the plane's normal is used as its position.
                    ' An X plane takes X1 and ignores X2, and the Y and Z cases do the same with
                    ' Y1 and Z1.
                    Select Case blcDir
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            Dim Plane As New GlbSurface.XPlane
                            Plane.X = dx1
                            Plane.Y1 = dy1
                            Plane.Y2 = dy2
                            Plane.Z1 = dz1
                            Plane.Z2 = dz2
                            Plane.Direction = blcDir
                            Rad.Pln = Plane
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            Dim Plane As New GlbSurface.YPlane
                            Plane.Y = dy1
                            Plane.X1 = dx1
                            Plane.X2 = dx2
                            Plane.Z1 = dz1
                            Plane.Z2 = dz2
                            Plane.Direction = blcDir
                            Rad.Pln = Plane
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            Dim Plane As New GlbSurface.ZPlane
                            Plane.Z = dz1
                            Plane.X1 = dx1
                            Plane.X2 = dx2
                            Plane.Y1 = dy1
                            Plane.Y2 = dy2
                            Plane.Direction = blcDir
                            Rad.Pln = Plane
                    End Select
                    ' A direction that matches none of the cases leaves Rad.Pln as PlaneMatEms
                    ' creates it. The emissivity and material are still set, and the entry is
                    ' still added.
                    Rad.Emiss = Emiss
                    ' If the material lookup throws, a warning is printed unless the stored name is
                    ' empty (a plane saved without a material), and the plane is added without one.
                    Try
                        Rad.Mat = CType(User.getObjectFromList(MatName, CMod.Materials_Model), GlbMat.Material)
                    Catch ex As Exception
                        If MatName <> "" Then User.PrintWarn("Radiation Network plane material not found: " & MatName)
                    End Try
                    ' Each row adds exactly one entry, whether or not its material was found.
                    CMod.BCRadiationNetworkPlanes.Add(Rad)
                Next
            Catch ex As Exception
                ' This warning does not say which row failed. Rows after the failing one are not
                ' loaded.
                User.PrintWarn("Radiation Network not loaded correctly")
            End Try
        End Sub

        ''' <summary>
        ''' Reads the PointSource rows and converts each one, by its SourceSW, into another
        ''' boundary-condition type. Current, temperature and voltage sources become BCCurrent,
        ''' BCTemp and BCVoltage objects named with a "_Pnt" suffix. A heat source prints a warning
        ''' and is still created as a BCPointSource. A SourceSW value outside these four cases
        ''' creates nothing.
        ''' </summary>
        Private Sub LoadPointSourcesFromDB_4_4(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterPSrc As New ElectroFlo.dsEFloTableAdapters.PointSourceTableAdapter
            tblAdapterPSrc.Connection = MDI3D.OleDbConnection2
            Dim DTPSrc As New dsEFlo.PointSourceDataTable
            tblAdapterPSrc.Fill(DTPSrc)
            Dim strBlockList As String = ""
            Dim strFunctList As String = ""
            Dim strNodeList As String = ""
            For Each prow As dsEFlo.PointSourceRow In DTPSrc

                If prow.DataSW = 1 Then       ' 1 if BC functions are used 
                    tblAdapterBCFunct.FillByBC(DTBCFunct, prow.Name, prow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, prow.Name, prow.Type)
                    ' getBCFunTabStr is given only blnImport. It builds the function list from the
                    ' DTBCFunct and DTBCTable contents just filled for this row, so the two
                    ' FillByBC calls must come first.
                    strFunctList = getBCFunTabStr(blnImport)
                End If

                If prow.PlaneSW = 0 Then            ' 0 if point source is inside a block 
                    tblAdapterBCBlock.FillByBC(DTBCBlock, prow.Name, prow.Type)
                    strBlockList = "["
                    For Each nrow As dsEFlo.BCBlockRow In DTBCBlock
                        Dim Blockname = nrow.SolidName
                        If blnImport Then
                            'if this object exists in the dictionary, get the updated label
                            Dim strObjName As String = GetType(GlbGeom.Solid).Name & " " & Blockname
                            If dicNames.ContainsKey(strObjName) Then
                                Blockname = dicNames(strObjName)
                            End If
                        End If
                        ' Block entries hold only solid name and block ID. Solid Chip with BlockID
                        ' 4 gives "Chip.4"; unlike surface lists, there is no direction part.
                        strBlockList = strBlockList & Blockname & "." & CStr(nrow.BlockID) & " "
                    Next
                    strBlockList = strBlockList.TrimEnd(" "c)
                    strBlockList += "]"
                ElseIf prow.PlaneSW = 2 Then        ' 2 if point source is a node on the PC board
                    ' The node name is taken as stored. In this method it reaches an object only
                    ' in the Heat case, as the last argument of create_PointSource.
                    strNodeList = prow.Node
                End If

                Dim ptsrc As New BCPointSource.PointSource
                Dim strData As String = prow.Name
                Dim dx As Double = prow.X1
                Dim dy As Double = prow.Y1
                Dim dz As Double = prow.Z1
                Dim dval As Single = prow.PointSource
                ' The SourceSW cast is done once and is used both for the value conversion and for
                ' the dispatch below.
                Dim ptsrctype As BCPointSource.PSrcTypeEnum = CType(prow.SourceSW, BCPointSource.PSrcTypeEnum)

                'convert the point x, y, z and value based on the type of imported model and set the new name in dicNames
                If blnImport Then
                    ' check if object name exists in dictionary. if so, get the new number suffix
                    If CMod.BCPointSources.ContainsKey(strData) Then
                        strData &= User.getNextNameIndexDict(strData, CMod.BCPointSources)
                        'add the new label to dicNames
                        dicNames.Add(GetType(BCPointSource.PointSource).Name & " " & prow.Name, strData)
                    End If
                    'convert length and value by type
                    ConvertImportedLength(dx)
                    ConvertImportedLength(dy)
                    ConvertImportedLength(dz)
                    ' Each physical quantity has its own offset and multiplier, applied as (value
                    ' + constant) * multiplier. A type outside the four cases keeps its stored
                    ' value.
                    Select Case ptsrctype
                        Case BCPointSource.PSrcTypeEnum.Current
                            dval = ((dval + currCnvConst) * currCnvMult)
                        Case BCPointSource.PSrcTypeEnum.Heat
                            dval = ((dval + powCnvConst) * powCnvMult)
                        Case BCPointSource.PSrcTypeEnum.Temperature
                            dval = (dval + tmpCnvConst) * tmpCnvMult
                        Case BCPointSource.PSrcTypeEnum.Voltage
                            dval = ((dval + voltCnvConst) * voltCnvMult)
                        Case Else
                    End Select
                End If

                ' The dispatch also runs when blnImport is False, so every load converts current,
                ' temperature and voltage point sources into the other boundary-condition types.
                Select Case ptsrctype
                    Case BCPointSource.PSrcTypeEnum.Current
                        Dim TmpCurr As New BCCurrent.Current
                        ' The point becomes both corners of the new object's region. Its
                        ' second-corner arguments are the string "0", and the converted value is
                        ' passed where create_Current takes it.
                        TmpCurr.create_Current(strData & "_Pnt", _
                                        dx, _
                                        dy, _
                                        dz, _
                                        "0", _
                                        "0", _
                                        "0", _
                                        prow.PlaneSW, _
                                        strBlockList, _
                                        prow.DataSW, _
                                        strFunctList, _
                                        prow.Include, _
                                        dval, _
                                        "0", _
                                        0)
                    Case BCPointSource.PSrcTypeEnum.Heat
                        ' The information warning is printed once for each heat row. The source is
                        ' then created exactly as LoadPointSourcesFromDB would create it.
                        User.PrintWarn("Heat Point Source is no longer available.", MsgBoxStyle.Information)
                        ptsrc.create_PointSource(strData, _
                                                       dx, _
                                                       dy, _
                                                       dz, _
                                                       prow.PlaneSW, _
                                                       strBlockList, _
                                                       prow.DataSW, _
                                                       strFunctList, _
                                                       prow.Include, _
                                                       dval, _
                                                       prow.SourceSW, _
                                                       strNodeList)
                    Case BCPointSource.PSrcTypeEnum.Temperature
                        Dim TmpTemp As New BCTemp.Temperature
                        ' The argument list follows the same pattern as create_Current but has
                        ' extra trailing "0" and empty-string arguments required by
                        ' create_temperature.
                        TmpTemp.create_temperature(strData & "_Pnt", _
                                       dx, _
                                       dy, _
                                       dz, _
                                       "0", _
                                       "0", _
                                       "0", _
                                       prow.PlaneSW, _
                                       strBlockList, _
                                       prow.DataSW, _
                                       strFunctList, _
                                       prow.Include, _
                                       dval, _
                                       "0", _
                                       "0", _
                                       0, _
                                       "0", _
                                       "0", _
                                       "")
                    Case BCPointSource.PSrcTypeEnum.Voltage
                        Dim TmpVolt As New BCVoltage.Voltage
                        ' create_Voltage receives the same leading arguments as the other two
                        ' cases, followed by its own trailing "0", 0 and empty-string arguments.
                        TmpVolt.create_Voltage(strData & "_Pnt", _
                                        dx, _
                                        dy, _
                                        dz, _
                                        "0", _
                                        "0", _
                                        "0", _
                                        prow.PlaneSW, _
                                        strBlockList, _
                                        prow.DataSW, _
                                        strFunctList, _
                                        prow.Include, _
                                        dval, _
                                        "0", _
                                        0, _
                                        "0", _
                                        "0", _
                                        "")
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Creates one BCPointSource.PointSource per PointSource row and keeps its SourceSW type
        ''' unchanged, unlike the _4_4 loader. Block lists, node names, renaming and value
        ''' conversion follow the same rules as that method.
        ''' </summary>
        Private Sub LoadPointSourcesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterPSrc As New ElectroFlo.dsEFloTableAdapters.PointSourceTableAdapter
            tblAdapterPSrc.Connection = MDI3D.OleDbConnection2
            Dim DTPSrc As New dsEFlo.PointSourceDataTable
            tblAdapterPSrc.Fill(DTPSrc)
            Dim strBlockList As String = ""
            Dim strFunctList As String = ""
            Dim strNodeList As String = ""
            For Each prow As dsEFlo.PointSourceRow In DTPSrc

                If prow.DataSW = 1 Then       ' 1 if BC functions are used 
                    tblAdapterBCFunct.FillByBC(DTBCFunct, prow.Name, prow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, prow.Name, prow.Type)
                    strFunctList = getBCFunTabStr(blnImport)
                End If

                If prow.PlaneSW = 0 Then            ' 0 if point source is inside a block 
                    tblAdapterBCBlock.FillByBC(DTBCBlock, prow.Name, prow.Type)
                    strBlockList = "["
                    For Each nrow As dsEFlo.BCBlockRow In DTBCBlock
                        Dim Blockname = nrow.SolidName
                        If blnImport Then
                            'if this object exists in the dictionary, get the updated label
                            Dim strObjName As String = GetType(GlbGeom.Solid).Name & " " & Blockname
                            If dicNames.ContainsKey(strObjName) Then
                                Blockname = dicNames(strObjName)
                            End If
                        End If
                        strBlockList = strBlockList & Blockname & "." & CStr(nrow.BlockID) & " "
                    Next
                    strBlockList = strBlockList.TrimEnd(" "c)
                    strBlockList += "]"
                ElseIf prow.PlaneSW = 2 Then        ' 2 if point source is a node on the PC board
                    ' With PlaneSW 2, the source is tied to a named node instead of a block list.
                    strNodeList = prow.Node
                End If

                Dim ptsrc As New BCPointSource.PointSource
                Dim strData As String = prow.Name
                Dim dx As Double = prow.X1
                Dim dy As Double = prow.Y1
                Dim dz As Double = prow.Z1
                Dim dval As Single = prow.PointSource

                'convert the point x, y, z and value based on the type of imported model and set the new name in dicNames
                If blnImport Then
                    ' check if object name exists in dictionary. if so, get the new number suffix
                    If CMod.BCPointSources.ContainsKey(strData) Then
                        strData &= User.getNextNameIndexDict(strData, CMod.BCPointSources)
                        'add the new label to dicNames
                        dicNames.Add(GetType(BCPointSource.PointSource).Name & " " & prow.Name, strData)
                    End If
                    'convert length and value by type
                    ConvertImportedLength(dx)
                    ConvertImportedLength(dy)
                    ConvertImportedLength(dz)
                    ' The value conversion depends on the row's own SourceSW. A current source
                    ' uses the current constants, a voltage source uses the voltage constants, and
                    ' so on.
                    Select Case CType(prow.SourceSW, BCPointSource.PSrcTypeEnum)
                        Case BCPointSource.PSrcTypeEnum.Current
                            dval = ((dval + currCnvConst) * currCnvMult)
                        Case BCPointSource.PSrcTypeEnum.Heat
                            dval = ((dval + powCnvConst) * powCnvMult)
                        Case BCPointSource.PSrcTypeEnum.Temperature
                            dval = (dval + tmpCnvConst) * tmpCnvMult
                        Case BCPointSource.PSrcTypeEnum.Voltage
                            dval = ((dval + voltCnvConst) * voltCnvMult)
                        Case Else
                    End Select
                End If

                ' SourceSW is passed through as stored, so the created point source keeps its
                ' original type.
                ptsrc.create_PointSource(strData, _
                                                dx, _
                                                dy, _
                                                dz, _
                                                prow.PlaneSW, _
                                                strBlockList, _
                                                prow.DataSW, _
                                                strFunctList, _
                                                prow.Include, _
                                                dval, _
                                                prow.SourceSW, _
                                                strNodeList)

            Next
        End Sub

        ''' <summary>
        ''' Builds one BCHeatFlux.HeatFlux per HeatFlux row, with an optional function list and an
        ''' optional surface list. The flux value is converted with the heat-flux constants when
        ''' importing.
        ''' </summary>
        Private Sub LoadHeatFluxesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tblAdapterHeatF As New ElectroFlo.dsEFloTableAdapters.HeatFluxTableAdapter
            tblAdapterHeatF.Connection = MDI3D.OleDbConnection2
            Dim DTHeatF As New dsEFlo.HeatFluxDataTable
            tblAdapterHeatF.Fill(DTHeatF)
            Dim strSurfList As String = ""
            Dim strFunctList As String = ""
            For Each hrow As dsEFlo.HeatFluxRow In DTHeatF

                If hrow.DataSW = 1 Then
                    tblAdapterBCFunct.FillByBC(DTBCFunct, hrow.Name, hrow.Type)
                    tblAdapterBCTable.FillByBC(DTBCTable, hrow.Name, hrow.Type)
                    strFunctList = getBCFunTabStr(blnImport)
                End If
                ' A PlaneSW of 0 takes the surfaces from BCSurf. Each entry is written as solid,
                ' block ID and direction, the same format the radiation loader uses.
                If hrow.PlaneSW = 0 Then
                    tblAdapterBCSurf.FillByBC(DTBCSurf, hrow.Name, hrow.Type)
                    strSurfList = "["
                    For Each nrow As dsEFlo.BCSurfRow In DTBCSurf
                        Dim Surfname = nrow.SolidName
                        If blnImport Then
                            'if this object exists in the dictionary, get the updated label
                            Dim strObjName As String = GetType(GlbGeom.Solid).Name & " " & Surfname
                            If dicNames.ContainsKey(strObjName) Then
                                Surfname = dicNames(strObjName)
                            End If
                        End If
                        strSurfList = strSurfList & Surfname & "." & _
                        CStr(nrow.BlockID) & "." & nrow.Direction & " "
                    Next
                    strSurfList = strSurfList.TrimEnd(" "c)
                    strSurfList = strSurfList & "]"
                End If

                Dim TmpHeat As New BCHeatFlux.HeatFlux
                Dim strName As String = hrow.Name
                Dim dx1 As Double = hrow.X1
                ' These local names do not match their columns, but they are passed to
                ' create_heatflux in declaration order. The call therefore still receives X1, Y1,
                ' Z1, X2, Y2, Z2, the same corner order as create_radiation.
                Dim dx2 As Double = hrow.Y1
                Dim dy1 As Double = hrow.Z1
                Dim dy2 As Double = hrow.X2
                Dim dz1 As Double = hrow.Y2
                Dim dz2 As Double = hrow.Z2
                Dim dHFlux As Single = hrow.HFlux
                If blnImport Then
                    ' check if object name exists in dictionary. if so, get the new number suffix
                    If CMod.BCHeatFluxes.ContainsKey(strName) Then
                        strName &= User.getNextNameIndexDict(strName, CMod.BCHeatFluxes)
                        'add the new label to dicNames
                        dicNames.Add(GetType(BCHeatFlux.HeatFlux).Name & " " & hrow.Name, strName)
                    End If
                    ' All six values get the same length conversion, so the column-to-variable
                    ' naming has no effect on the result.
                    ConvertImportedLength(dx1)
                    ConvertImportedLength(dx2)
                    ConvertImportedLength(dy1)
                    ConvertImportedLength(dy2)
                    ConvertImportedLength(dz1)
                    ConvertImportedLength(dz2)
                    ' The flux uses the same offset-then-scale rule as the other quantities. With
                    ' a constant of 0 and a multiplier of 3, a stored 4 becomes 12.
                    dHFlux = ((dHFlux + hfluxCnvConst) * hfluxCnvMult)
                End If
                ' Direction is passed last, after the Include flag and the converted flux.
                TmpHeat.create_heatflux(strName, dx1, dx2, dy1, _
                dy2, dz1, dz2, hrow.PlaneSW, strSurfList, hrow.DataSW, strFunctList, _
                hrow.Include, dHFlux, hrow.Direction)
            Next
        End Sub

    End Class

End Module
