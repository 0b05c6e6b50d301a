' Rebuilds parts of the in-memory model (`GlbModelE.EMod`) from a deserialized `DBModel`: mesh key
' points, board layer stacks, display colors, Paraview selections, flow bars, nodes, convections
' and convection regions. Each loader walks one collection of `dbMod` and either sets model
' properties directly or passes the values to the matching create routine. When `blnImport` is
' true, loaders look up renamed objects in the shared `dicNames` map under keys of the form
' "TypeName originalName". Nodes and convections also add to that map when they are renamed.
' Imported lengths, heat transfer coefficients, temperatures and velocities are converted to the
' current units before use, so items that refer to solids, materials, frames or correlations are
' only remapped correctly if those were loaded first.
Imports System.IO
Imports System.Xml.Serialization
Partial Public Module GlbXML

    ''' <summary>
    ''' Reapplies saved per-key-point mesh settings. Key points come from the current
    ''' `MeshProperties`, and each stored record is matched to one by direction and index, or by
    ''' location. Nothing is done unless X key points already exist.
    ''' </summary>
    Public Sub LoadKeyPtMeshFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        If GlbModelE.EMod.MeshProperties.KeyPntsX.Count > 0 Then
            ' `Block_Priority` runs and the default mesh is rebuilt from the global spacing and
            ' grade before any stored setting is applied, so the index lookups below refer to the
            ' freshly created key point lists.
            GlbModelE.EMod.Block_Priority()
            'setup mesh
            GlbModelE.EMod.MeshProperties.Create_Mesh(GlbModelE.EMod.MeshProperties.Dxlo, _
                                                      GlbModelE.EMod.MeshProperties.Dxhi, _
                                                      GlbModelE.EMod.MeshProperties.Dxmx, _
                                                      GlbModelE.EMod.MeshProperties.Grade, _
                                                      0)
            ' Files of version 4.5.4 or later are checked by location; older files are matched by
            ' index alone.
            Dim blnCheckLocation As Boolean = True
            If GlbDefinition.User.isReadInAtLeastVersion("4.5.4") Then
                blnCheckLocation = True
            Else
                blnCheckLocation = False
            End If

            ' `kptX` holds the matched key point for every direction, not only X. If it stays
            ' Nothing, the record is skipped without notice.
            For Each dbKeyPoint As DBModel.DBKeyPtMesh In dbMod.keyPointMesh
                Dim kptX As Key = Nothing
                With dbKeyPoint
                    If .direction = "X" Then
                        ' If the stored index is in range, the key point at that index is used
                        ' first. It is replaced only when its coordinate `XK` differs from the
                        ' stored value by more than a tenth of the model tolerance. For example,
                        ' with a tolerance of 0.01, a point at 1.000 stored as 1.0005 is kept, but
                        ' one stored as 1.002 is looked up by location.
                        If .index <= GlbModelE.EMod.MeshProperties.KeyPntsX.Count - 1 Then
                            kptX = GlbModelE.EMod.MeshProperties.KeyPntsX(.index)
                            If blnCheckLocation Then
                                If GlbDefinition.User.isBiggerThanTolerance( _
                                    kptX.XK, .value, GlbModelE.EMod.Tolerance * 0.1) Then
                                    ' If the location lookup throws, a warning is printed and
                                    ' `kptX` keeps the key point found by index.
                                    Try
                                        kptX = GlbDefinition.User.getKeyPtOfLocation( _
                                            .value, GlbModelE.EMod.MeshProperties.KeyPntsX)
                                    Catch ex As Exception
                                        GlbDefinition.User.PrintWarn(ex.Message)
                                    End Try
                                End If
                            End If
                        Else
                            ' The index is out of range here. Only newer files fall back to a
                            ' location search; for older files, or if the search throws, `kptX`
                            ' stays Nothing and the record is dropped.
                            If blnCheckLocation Then
                                Try
                                    kptX = GlbDefinition.User.getKeyPtOfLocation( _
                                        .value, GlbModelE.EMod.MeshProperties.KeyPntsX)
                                Catch ex As Exception
                                    GlbDefinition.User.PrintWarn(ex.Message)
                                End Try
                            End If
                        End If
                    ElseIf .direction = "Y" Then
                        If .index <= GlbModelE.EMod.MeshProperties.KeyPntsY.Count - 1 Then
                            kptX = GlbModelE.EMod.MeshProperties.KeyPntsY(.index)
                            If blnCheckLocation Then
                                If GlbDefinition.User.isBiggerThanTolerance( _
                                    kptX.XK, .value, GlbModelE.EMod.Tolerance * 0.1) Then
                                    Try
                                        kptX = GlbDefinition.User.getKeyPtOfLocation( _
                                            .value, GlbModelE.EMod.MeshProperties.KeyPntsY)
                                    Catch ex As Exception
                                        GlbDefinition.User.PrintWarn(ex.Message)
                                    End Try
                                End If
                            End If
                        Else
                            If blnCheckLocation Then
                                Try
                                    kptX = GlbDefinition.User.getKeyPtOfLocation( _
                                        .value, GlbModelE.EMod.MeshProperties.KeyPntsY)
                                Catch ex As Exception
                                    GlbDefinition.User.PrintWarn(ex.Message)
                                End Try
                            End If
                        End If
                    ElseIf .direction = "Z" Then
                        If .index <= GlbModelE.EMod.MeshProperties.KeyPntsZ.Count - 1 Then

                            kptX = GlbModelE.EMod.MeshProperties.KeyPntsZ(.index)
                            If blnCheckLocation Then
                                If GlbDefinition.User.isBiggerThanTolerance( _
                                    kptX.XK, .value, GlbModelE.EMod.Tolerance * 0.1) Then
                                    Try
                                        kptX = GlbDefinition.User.getKeyPtOfLocation( _
                                            .value, GlbModelE.EMod.MeshProperties.KeyPntsZ)
                                    Catch ex As Exception
                                        GlbDefinition.User.PrintWarn(ex.Message)
                                    End Try
                                End If
                            End If
                        Else
                            If blnCheckLocation Then
                                Try
                                    kptX = GlbDefinition.User.getKeyPtOfLocation( _
                                        .value, GlbModelE.EMod.MeshProperties.KeyPntsZ)
                                Catch ex As Exception
                                    GlbDefinition.User.PrintWarn(ex.Message)
                                End Try
                            End If
                        End If

                    End If
                    ' `Modified` and `MshTp` are set for any matched key point. Method 1 also
                    ' takes the maximum spacing, left and right grades, end thicknesses and cell
                    ' count. Methods 2 and 3 take only the ratio and cell count. Any other method
                    ' value copies no spacing data.
                    If kptX IsNot Nothing Then
                        kptX.Modified = True
                        kptX.MshTp = .method
                        If kptX.MshTp = 1 Then
                            kptX.Dxmx = .dxMax
                            kptX.Grdl = .gradeL
                            kptX.Grdr = .gradeR
                            kptX.Dxl = .thickL
                            kptX.Dxr = .thickR
                            kptX.Ncv = .numCVs
                        ElseIf kptX.MshTp = 2 Or kptX.MshTp = 3 Then
                            kptX.Rfl = .ratio
                            kptX.Ncv = .numCVs
                        End If
                    End If
                End With
            Next
            ' The mesh is regenerated once, after all key point changes are in place, so the edits
            ' take effect together.
            GlbModelE.EMod.MeshProperties.mesh()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds one `BoardLayers` entry per stored board and registers it in `lstBoardsLayers`
    ''' under the board name. On import, that name is the possibly renamed solid name.
    ''' </summary>
    Public Sub LoadBoardLayersFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each dbBoardLayer As DBModel.DBBoardLayers In dbMod.boardLayers
            With dbBoardLayer
                Dim brdLayers As BoardLayers = New BoardLayers
                Dim boardName As String = .boardName
                ' Imported boards may have been renamed when their solid was loaded. The "Solid
                ' name" key in `dicNames` gives the name to use. If there is no entry, the stored
                ' name is used as it is.
                If blnImport Then
                    Dim solidName As String = GetType(Solid).Name & " " & boardName
                    If dicNames.ContainsKey(solidName) Then
                        boardName = dicNames(solidName)
                    End If
                End If
                brdLayers.Board = GlbModelE.EMod.Solid_GetByName(boardName)
                brdLayers.IncludeAllLayers = .includeAllLayers
                brdLayers.SpecifyDimension = .specifyDimension
                brdLayers.TopOfBoardIsLayer = .topOfBoardIsLayer
                brdLayers.RecreateMatAtRun = .recreateMatAtRun
                ' Layers are added in stored order. Thickness and minimum area are converted only
                ' on import. The material is resolved by name from `Materials_Model` and cast to
                ' `MaterialE`.
                For Each dbLayer As DBModel.DBBoardLayers.DBLayer In dbBoardLayer.layers
                    With dbLayer
                        Dim lyr As New Layer
                        Dim thickness As Double = .thickness
                        Dim amin As Double = .aMin
                        If blnImport Then
                            ConvertImportedLength(thickness)
                            ConvertImportedLength(amin)
                        End If
                        lyr.Create(thickness, .ozCopper, .inOzCu, amin, _
                                   CType(GlbDefinition.User.getObjectFromList(.matName, _
                                   GlbModelE.EMod.Materials_Model), MaterialE))
                        ' A real solid is attached to the layer only when the board includes all
                        ' layers and the layer names one. The name is remapped on import just like
                        ' the board name.
                        If brdLayers.IncludeAllLayers AndAlso .realSolidName <> "" Then
                            Dim realSolidName As String = .realSolidName
                            If blnImport Then
                                Dim solidName As String = GetType(Solid).Name & " " & realSolidName
                                If dicNames.ContainsKey(solidName) Then
                                    realSolidName = dicNames(solidName)
                                End If
                            End If
                            lyr.realSolid = GlbModelE.EMod.Solid_GetByName(realSolidName)
                        End If
                        brdLayers.lstLayers.Add(lyr)
                    End With
                Next
                GlbModelE.EMod.lstBoardsLayers.Add(boardName, brdLayers)
                ' The board's layers are rebuilt from the layer string only when not all layers
                ' are included and recreation at run time is requested. This happens after the
                ' entry is registered under `boardName`.
                If .includeAllLayers = False Then
                    If .recreateMatAtRun Then
                        brdLayers.modify_board_layers(boardName, .specifyDimension, .includeAllLayers, .topOfBoardIsLayer, brdLayers.getLayerStr, .recreateMatAtRun)
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Sets every display color in the model from its stored string via `getColorFromNameOrARGB`,
    ''' which accepts a color name or an ARGB value. It then asks the 3D view to apply the
    ''' background color.
    ''' </summary>
    Public Sub LoadColorsFromDB(ByVal dbMod As DBModel)
        With dbMod.colors
            GlbModelE.EMod.TemperatureColor = GlbDefinition.User.getColorFromNameOrARGB(.temperature)
            GlbModelE.EMod.HeatFluxColor = GlbDefinition.User.getColorFromNameOrARGB(.heatFlux)
            GlbModelE.EMod.HeatedVolumeColor = GlbDefinition.User.getColorFromNameOrARGB(.heatedVolume)
            GlbModelE.EMod.ConvectionColor = GlbDefinition.User.getColorFromNameOrARGB(.convection)
            GlbModelE.EMod.RadiationColor = GlbDefinition.User.getColorFromNameOrARGB(.radiation)
            GlbModelE.EMod.PointSourceColor = GlbDefinition.User.getColorFromNameOrARGB(.pointSource)
            GlbModelE.EMod.VelocityColor = GlbDefinition.User.getColorFromNameOrARGB(.velocity)
            GlbModelE.EMod.ResistanceColor = GlbDefinition.User.getColorFromNameOrARGB(.resistance)
            GlbModelE.EMod.VoltageColor = GlbDefinition.User.getColorFromNameOrARGB(.voltage)
            GlbModelE.EMod.CurrentColor = GlbDefinition.User.getColorFromNameOrARGB(.current)
            GlbModelE.EMod.LinkThermalColor = GlbDefinition.User.getColorFromNameOrARGB(.linkThermal)
            GlbModelE.EMod.LinkElectricalColor = GlbDefinition.User.getColorFromNameOrARGB(.linkElectrical)
            GlbModelE.EMod.LinkThermElectricColor = GlbDefinition.User.getColorFromNameOrARGB(.linkThermElectric)
            GlbModelE.EMod.ViaColor = GlbDefinition.User.getColorFromNameOrARGB(.via)
            GlbModelE.EMod.NodeColor = GlbDefinition.User.getColorFromNameOrARGB(.node)
            GlbModelE.EMod.HighlightColor = GlbDefinition.User.getColorFromNameOrARGB(.highlight)
            GlbModelE.EMod.MouseOverColor = GlbDefinition.User.getColorFromNameOrARGB(.mouseOver)
            GlbModelE.EMod.BackgroundColor = GlbDefinition.User.getColorFromNameOrARGB(.background)
            GlbModelE.EMod.CoordFrameColor = GlbDefinition.User.getColorFromNameOrARGB(.coordFrame)
            GlbModelE.EMod.MeshColor = GlbDefinition.User.getColorFromNameOrARGB(.mesh)
            GlbModelE.EMod.KeyPlaneColor = GlbDefinition.User.getColorFromNameOrARGB(.keyPlane)
            GlbModelE.EMod.PorosityColor = GlbDefinition.User.getColorFromNameOrARGB(.porosity)
        End With

        ' The background color is pushed to the OpenGL control. Any exception is discarded, so a
        ' failure to refresh the view does not stop the load after the colors are set.
        Try
            GlbFormDeclaration.frmDraw3D.OGLControl.SetBackGroundColor()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the objects chosen for Paraview output by adding each one to the group, assembly or
    ''' part list that matches its stored type.
    ''' </summary>
    Public Sub LoadParaviewObjectsFromDB(ByVal dbMod As DBModel)
        For Each dbParaScene As DBModel.DBParaviewObject In dbMod.paraviewObjects
            With dbParaScene
                ' The type is lowercased before matching, so the case of "Group", "ASSEMBLY" and
                ' so on does not matter. Any type other than group, assembly or part is skipped.
                Select Case .objType.ToLower
                    Case "group"
                        ' Groups and assemblies are found by name in the model's collections and
                        ' cast to their types. Parts are resolved from their stored string by
                        ' `getPartFromString`.
                        GlbModelE.EMod.ParaviewVars.GroupList.Add(CType(GlbDefinition.User.getObjectFromList(.objName, _
                                                    GlbModelE.EMod.Groups), Group))
                    Case "assembly"
                        GlbModelE.EMod.ParaviewVars.AssemblyList.Add(CType(GlbDefinition.User.getObjectFromList(.objName, _
                                                    GlbModelE.EMod.Assemblies), Assembly))
                    Case "part"
                        GlbModelE.EMod.ParaviewVars.PartList.Add( _
                                                    GlbDefinition.User.getPartFromString(.objName))
                End Select
            End With
        Next

    End Sub

    ''' <summary>
    ''' Recreates each flow bar by encoding its points and segments as bracketed text and passing
    ''' them, with its name and owner names, to `create_flowbar`.
    ''' </summary>
    Public Sub LoadFlowBarsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each dbFlowbar As DBModel.DBFlowbar In dbMod.flowbars
            With dbFlowbar
                Dim lstPts As String = ""
                Dim lstSegs As String = ""
                Dim fbName As String = .name
                Dim partName As String = ""
                Dim asmName As String = ""
                Dim coName As String = ""
                ' Each point becomes "[x y z inOut name]", and the groups are joined with no
                ' separator. For example, a point at 0, 1, 2 with inOut True and name P1 gives "[0
                ' 1 2 True P1]".
                For Each dbPoint As DBModel.DBFlowbar.DBFBPoint In .points
                    With dbPoint
                        lstPts &= "[" & .x & " " & .y & " " & .z & " " & .blnInOut & " " & .ptName & "]"
                    End With
                Next
                ' Segments use the same form: "[pt1ID pt2ID width height shape roughness]", one
                ' bracket group per segment in stored order.
                For Each dbSeg As DBModel.DBFlowbar.DBFBSeg In .segments
                    With dbSeg
                        lstSegs &= "[" & .pt1ID & " " & .pt2ID & " " & .width & " " & .height & " " & .shape & " " & .roughness & "]"
                    End With
                Next
                ' Part, assembly and coordinate frame names are only read from files of version
                ' 4.5.18 or later. For older files they stay empty strings.
                If GlbDefinition.User.isReadInAtLeastVersion("4.5.18") Then
                    partName = .partName
                    asmName = .assemblyName
                    coName = .coordName
                End If
                Dim efb As BCFlowBarE.EFlowBarE = New BCFlowBarE.EFlowBarE
                efb.create_flowbar(fbName, lstPts, lstSegs, partName, asmName, coName)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Recreates each lumped node through `GlbLink.Node.create_node`. The stored thermal and
    ''' electrical settings are copied into locals, which are remapped and converted on import.
    ''' Settings a node does not use keep their defaults, so `create_node` always receives a full
    ''' argument list.
    ''' </summary>
    Public Sub LoadNodesFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each dbNode As DBModel.DBNode In dbMod.nodes
            Dim bhNode As GlbLink.Node = New GlbLink.Node
            With dbNode
                Dim name As String = .name
                Dim coName As String = .crdFrmName
                Dim matName As String = ""
                Dim tmpFtNames As String = ""
                Dim volMatSW As Boolean
                Dim matVol As Single
                Dim matMass As Single
                Dim matSpecHeat As Single
                Dim isFixedTemp As Boolean = False
                Dim tmpValue As Single = 0
                Dim tmpDataSW As Byte = 0
                Dim htValue As Single
                Dim htDataSW As Byte
                Dim htFtNames As String = ""

                Dim hasElec As Boolean = False
                Dim hasVolt As Boolean = False
                Dim currValue As Single = 0
                Dim currDataSW As Byte = 0
                Dim voltageValue As Single = 0
                Dim voltDataSW As Byte = 0
                Dim currFtNames As String = ""
                Dim voltFtNames As String = ""
                Dim blnExternal = "False"

                isFixedTemp = .fixedTemperature
                tmpValue = .temperature
                tmpDataSW = .tempDataSW
                ' Function and table names are assembled only when the data switch is 1. Otherwise
                ' the name string stays empty and the constant value is the one that matters.
                If tmpDataSW = 1 Then
                    tmpFtNames = getBCFunTabStr(blnImport, .tempFuncts, .tempTables)
                End If
                hasElec = .setElectrical
                hasVolt = .setVoltage
                currValue = .current
                currDataSW = .currDataSW
                voltageValue = .voltage
                voltDataSW = .voltDataSW

                If currDataSW = 1 Then
                    currFtNames = getBCFunTabStr(blnImport, .currFuncts, .currTables)
                End If
                If voltDataSW = 1 Then
                    voltFtNames = getBCFunTabStr(blnImport, .voltFuncts, .voltTables)
                End If
                ' A fixed-temperature node reads no capacitance or heat settings. Heat value and
                ' switch then stay at their defaults of 0.
                If isFixedTemp = False Then
                    ' Capacitance comes from one of two sources: a material and volume when
                    ' `volMatSW` is set, or a mass and specific heat otherwise. The unused pair
                    ' stays at 0.
                    If .capacitanceSW Then
                        volMatSW = .volMatSW
                        If volMatSW Then
                            matName = .matName
                            matVol = .volume
                        Else
                            matMass = .mass
                            matSpecHeat = .specificHeat
                        End If
                    End If
                    htValue = .heat
                    htDataSW = .heatDataSW
                    If htDataSW = 1 Then
                        htFtNames = getBCFunTabStr(blnImport, .heatFuncts, .heatTables)
                    End If
                End If
                blnExternal = .isExternal
                Dim partName As String = .partName
                Dim asmName As String = .asmName

                Dim xPos As Double = .x
                Dim yPos As Double = .y
                Dim zPos As Double = .z
                ' On import, a node whose name already exists gets a numeric suffix from
                ' `getNextNameIndex`. The mapping from "Node originalName" to the new name is
                ' recorded so later loaders can follow it.
                If blnImport Then
                    If GlbDefinition.User.ObjectExistsInList(name, _
                                GlbModelE.EMod.Nodes) Then
                        name &= GlbDefinition.User.getNextNameIndex(name, _
                                GlbModelE.EMod.Nodes)
                        Dim nodeName As String = GetType(GlbLink.Node).Name & " " & .name
                        dicNames.Add(nodeName, name)
                    End If
                    ' The coordinate frame and material names are swapped for their imported
                    ' replacements when `dicNames` has an entry. When no material was read, the
                    ' lookup uses an empty name.
                    Dim coName1 As String = GetType(CoordFrame).Name & " " & coName
                    If dicNames.ContainsKey(coName1) = True Then
                        coName = dicNames(coName1)
                    End If
                    Dim matName1 As String = GetType(MaterialE).Name & " " & matName
                    If dicNames.ContainsKey(matName1) Then
                        matName = dicNames(matName1)
                    End If
                    ' Imported nodes are placed in the current part and its assembly, whatever
                    ' part they had in the file. Their coordinates are converted to the current
                    ' length unit.
                    partName = GlbModelE.EMod.CurrentPart.Name
                    asmName = GlbModelE.EMod.CurrentPart.AssemblyPtr.Name
                    ConvertImportedLength(xPos)
                    ConvertImportedLength(yPos)
                    ConvertImportedLength(zPos)
                End If
                bhNode.create_node(name, xPos, yPos, zPos, .hidden, _
                               coName, .capacitanceSW, volMatSW, matMass, _
                               matSpecHeat, matVol, matName, _
                               asmName, partName, isFixedTemp, _
                               tmpValue, htValue, tmpDataSW, tmpFtNames, htDataSW, htFtNames, hasElec, hasVolt, currValue, currDataSW, currFtNames, voltageValue, voltDataSW, voltFtNames, blnExternal)
            End With

        Next

    End Sub

    ''' <summary>
    ''' Recreates each convection boundary condition. It builds the function and table names and,
    ''' for surface-based convections, a bracketed surface list. On import it also renames and
    ''' converts values, then passes everything to `Create_Convection`.
    ''' </summary>
    Public Sub LoadConvectionsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each dbConvection As DBModel.DBConvection In dbMod.convections
            With dbConvection
                Dim surfaceStr As String = ""
                Dim tmpFtNames As String = ""
                Dim tAmbFtNames As String = ""

                ' Names for the coefficient data and the ambient temperature data are built
                ' separately. Each is built only when its switch is 1.
                If .dataSW = 1 Then
                    tmpFtNames = getBCFunTabStr(blnImport, .functs, .tables)
                End If
                If .tAmbSW = 1 Then
                    tAmbFtNames = getBCFunTabStr(blnImport, .tAmbFuncts, .tAmbTables)
                End If

                ' The surface list is built only when the convection is not defined by a plane.
                ' Otherwise `surfaceStr` stays empty.
                If .planeSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                    surfaceStr = "["
                    For Each surfName As String In .surfNames
                        ' Each surface name must have at least three dot-separated parts. Only the
                        ' first part, the solid, is remapped on import, and anything after the
                        ' third part is dropped. For example, if "Solid Box1" maps to "Box2", then
                        ' "Box1.A.1" becomes "Box2.A.1".
                        Dim spltSurfName As String() = surfName.Split("."c)
                        Dim solidName As String = spltSurfName(0)
                        If blnImport Then
                            Dim solidName1 As String = GetType(Solid).Name & " " & solidName
                            If dicNames.ContainsKey(solidName1) Then
                                solidName = dicNames(solidName1)
                            End If
                        End If
                        Dim strName As String = solidName & "." & spltSurfName(1) & "." & spltSurfName(2)

                        surfaceStr &= strName & " "
                    Next
                    ' The trailing space is removed before closing, giving "[s1 s2]". An empty
                    ' surface list gives "[]".
                    surfaceStr = surfaceStr.TrimEnd(" "c)
                    surfaceStr &= "]"
                End If
                Dim conv As BCConvection.Convection = New BCConvection.Convection
                Dim name As String = .name
                Dim x1 As Double = .x1
                Dim y1 As Double = .y1
                Dim z1 As Double = .z1
                Dim x2 As Double = .x2
                Dim y2 As Double = .y2
                Dim z2 As Double = .z2
                Dim hValue As Single = .hValue
                Dim tAmbient As Single = .tAmbient
                Dim velocity As Single = .velocity
                Dim charLength As Single = .charLength
                Dim correlName As String = .correlName
                If blnImport Then
                    ' A name that clashes with an existing convection gets the next free index
                    ' suffix. The change is recorded under "Convection originalName" for later
                    ' references.
                    If GlbModelE.EMod.BCConvections.ContainsKey(name) Then
                        name &= GlbDefinition.User.getNextNameIndexDict( _
                                name, GlbModelE.EMod.BCConvections)
                        Dim convName As String = GetType(BCConvection.Convection).Name _
                                                    & " " & .name
                        dicNames.Add(convName, name)
                    End If
                    ConvertImportedLength(x1)
                    ConvertImportedLength(y1)
                    ConvertImportedLength(z1)
                    ConvertImportedLength(x2)
                    ConvertImportedLength(y2)
                    ConvertImportedLength(z2)

                    ' Unit conversion adds the offset first and then scales. For example, a
                    ' constant of 0 and a multiplier of 2 turn a stored 10 into 20, while a
                    ' nonzero constant shifts the value before scaling, as temperature scales
                    ' need.
                    hValue = (hValue + convCnvConst) * convCnvMult
                    tAmbient = (tAmbient + tmpCnvConst) * tmpCnvMult
                    velocity = (velocity + velCnvConst) * velCnvMult
                    ConvertImportedLength(charLength)

                    ' Correlation names are remapped through `dicNames`, so correlations must
                    ' already be loaded for imported references to resolve.
                    Dim correl As String = GetType(Correlation).Name & " " & correlName
                    If dicNames.ContainsKey(correl) Then
                        correlName = dicNames(correl)
                    End If
                End If
                conv.Create_Convection( _
                                    name, x1, y1, z1, x2, y2, z2, _
                                    .planeSW, surfaceStr, _
                                    .dataSW, tmpFtNames, .include, hValue, charLength, _
                                    correlName, .direction, .tAmbSW, tAmbient, .tNodeName, _
                                    .corrSW, velocity, tAmbFtNames)

            End With

        Next

    End Sub
    ''' <summary>
    ''' Works like `LoadConvectionsFromDB`, but for volume regions. Regions are given by a box,
    ''' direction flags and a tolerance instead of a surface list, and renamed entries are recorded
    ''' under the `ConvectionRegion` type name.
    ''' </summary>
    Public Sub LoadConvectionRegionsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each dbCRegion As DBModel.DBConvectionRegion In dbMod.convectionRegions
            With dbCRegion
                Dim tmpFtNames As String = ""
                Dim tAmbFtNames As String = ""

                If .dataSW = 1 Then
                    tmpFtNames = getBCFunTabStr(blnImport, .functs, .tables)
                End If
                If .tAmbSW = 1 Then
                    tAmbFtNames = getBCFunTabStr(blnImport, .tAmbFuncts, .tAmbTables)
                End If
                Dim region As BCConvectionRegion.ConvectionRegion = New BCConvectionRegion.ConvectionRegion
                Dim name As String = .name
                Dim x1 As Double = .x1
                Dim y1 As Double = .y1
                Dim z1 As Double = .z1
                Dim x2 As Double = .x2
                Dim y2 As Double = .y2
                Dim z2 As Double = .z2
                Dim hValue As Single = .hValue
                Dim tAmbient As Single = .tAmbient
                Dim velocity As Single = .velocity
                Dim charLength As Single = .charLength
                Dim correlName As String = .correlName

                ' As with convections, only imported regions are renamed on a name clash and
                ' converted. Box corners and characteristic length go through length conversion,
                ' and h, ambient temperature and velocity use offset-then-multiply conversion.
                If blnImport Then
                    If GlbModelE.EMod.BCConvectionRegions.ContainsKey(name) Then
                        name &= GlbDefinition.User.getNextNameIndexDict( _
                                name, GlbModelE.EMod.BCConvectionRegions)
                        Dim convName As String = GetType(BCConvectionRegion.ConvectionRegion).Name _
                                                    & " " & .name
                        dicNames.Add(convName, name)
                    End If
                    ConvertImportedLength(x1)
                    ConvertImportedLength(y1)
                    ConvertImportedLength(z1)
                    ConvertImportedLength(x2)
                    ConvertImportedLength(y2)
                    ConvertImportedLength(z2)
                    hValue = (hValue + convCnvConst) * convCnvMult
                    tAmbient = (tAmbient + tmpCnvConst) * tmpCnvMult
                    velocity = (velocity + velCnvConst) * velCnvMult
                    ConvertImportedLength(charLength)
                    Dim correl As String = GetType(Correlation).Name & " " & correlName
                    If dicNames.ContainsKey(correl) Then
                        correlName = dicNames(correl)
                    End If
                End If
                region.create_convection_region( _
                                    name, x1, y1, z1, x2, y2, z2, _
                                    .xDir, .yDir, .zDir, .dataSW, tmpFtNames, .include, hValue, _
                                    charLength, correlName, .tAmbSW, tAmbient, .tNodeName, _
                                    .corrSW, velocity, .tolerance, tAmbFtNames)

            End With

        Next

    End Sub


End Module
