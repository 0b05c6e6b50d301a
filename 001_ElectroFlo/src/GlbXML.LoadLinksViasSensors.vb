' Rebuilds links, vias, sensors and groups from a DBModel by turning each stored record into the
' string and numeric arguments of the matching create_link, create_via, create_sensor or
' create_group call. Name lists travel as bracketed, space-separated text, so the create methods
' receive names rather than object references. When blnImport is True the methods rewrite
' referenced names through the shared dicNames table, whose keys are a type name, a space and the
' stored name, and the geometry-carrying loaders convert lengths with ConvertImportedLength and
' other quantities with the module's offset-and-multiplier constants. A name is remapped only if
' dicNames already holds its key; otherwise it is kept as stored. A newly loaded link, via,
' spatial sensor or group whose name clashes with one in EMod gets a suffixed name, and the rename
' is added to dicNames for later lookups.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.Configuration.Install
Imports System.Reflection
Imports System.Diagnostics.FileVersionInfo


Partial Public Module GlbXML

#Region "New XML Import Variables"
#End Region

#Region "Load in from the database"

    ''' <summary>
    ''' Walks dbMod.links in order and builds one GlbLink.Link per record. Thermal and electrical
    ''' variable names, side-1 surfaces or blocks, and side-2 surfaces or a block are each flattened
    ''' to text. The record's values are then converted and renamed when importing, and everything
    ''' is handed to create_link.
    ''' </summary>
    Public Sub LoadLinksFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        Dim link As GlbLink.Link
        Dim appReg1 As GlbLink.LnkAR1Enum
        Dim appReg2 As GlbLink.LnkAR2Enum
        Dim surfNames1 As String = ""
        Dim surfNames2 As String = ""
        Dim blk1 As String = ""
        Dim blk2 As String = ""
        Dim vaThNames As String = ""
        Dim vaElNames As String = ""
        Dim elem1Used As Boolean = False
        Dim elem2Used As Boolean = False
        ' Shunt percentages start at 50 and are overwritten only when a link is electrical, from
        ' side1Pct and side2Pct.
        Dim sh1Pct As Single = 50
        Dim sh2Pct As Single = 50

        For Each dLink As DBModel.DBLink In dbMod.links
            ' elem1Used is cleared per link. When it is True, side-2 parsing is skipped and the
            ' branch further down replaces side 2 with a generated node.
            elem1Used = False
            appReg1 = dLink.appReg1
            appReg2 = dLink.appReg2

            'Get the thermal variable functions or tables associated with the link.
            If dLink.thermal Then
                If dLink.variableTherm Then
                    ' Function and table names share one list, for example functions f1, f2 and
                    ' table t1 give "[f1 f2 t1]".
                    vaThNames = "["
                    'Variable functions
                    For Each vaName As String In dLink.thermFuncts
                        If blnImport Then
                            ' Keys use the short type name, so a function named f1 is looked up as
                            ' "VarFunct f1". If the import gave it a new name, that name is
                            ' written instead.
                            Dim newName As String = GetType(GlbBC.VarFunct).Name & " " & vaName
                            If dicNames.ContainsKey(newName) Then
                                vaName = dicNames.Item(newName)
                            End If
                        End If
                        vaThNames += vaName & " "
                    Next
                    'Variable tables
                    For Each vaName As String In dLink.thermTables
                        If blnImport Then
                            Dim newName As String = GetType(GlbBC.VarTable).Name & " " & vaName
                            If dicNames.ContainsKey(newName) Then
                                vaName = dicNames.Item(newName)
                            End If
                        End If
                        vaThNames += vaName & " "
                    Next
                    ' Drops the separator left after the last name before closing the bracket. A
                    ' link with no functions or tables yields "[]".
                    vaThNames = vaThNames.TrimEnd(New Char() {" "c})
                    vaThNames += "]"
                End If
            End If

            'Get the electrical heating and shunt information.
            If dLink.electrical Then
                ' useI2R travels to create_link as the argument following blk2, next to the two
                ' shunt percentages read below.
                elem2Used = dLink.useI2R
                sh1Pct = dLink.side1Pct
                sh2Pct = dLink.side2Pct
                If dLink.variableElec Then
                    ' Same bracketed format and dicNames remapping as the thermal list, built from
                    ' elecFuncts and elecTables.
                    vaElNames = "["
                    'Variable functions
                    For Each vaName As String In dLink.elecFuncts
                        If blnImport Then
                            Dim newName As String = GetType(GlbBC.VarFunct).Name & " " & vaName
                            If dicNames.ContainsKey(newName) Then
                                vaName = dicNames.Item(newName)
                            End If
                        End If
                        vaElNames += vaName & " "
                    Next
                    'Variable tables.
                    For Each vaName As String In dLink.elecTables
                        If blnImport Then
                            Dim newName As String = GetType(GlbBC.VarTable).Name & " " & vaName
                            If dicNames.ContainsKey(newName) Then
                                vaName = dicNames.Item(newName)
                            End If
                        End If
                        vaElNames += vaName & " "
                    Next
                    vaElNames = vaElNames.TrimEnd(New Char() {" "c})
                    vaElNames += "]"
                End If
            End If

            'Get the link elements if the link is attached to surfaces, blocks or coordinate frames.
            'We cannot check here if surfaces and blocks contain nodes because they should have been 
            'removed during the export process. this is done so that we don't have to check for names 
            'in the import dictionary since elements are not always uniquely named.
            Select Case appReg1
                ' Each surface name is solid.surface.side. Only the solid part is remapped because
                ' only solids are renamed on import, e.g. "S1.Top.A" with dicNames("Solid S1") =
                ' "S1_2" becomes "S1_2.Top.A".
                Case GlbLink.LnkAR1Enum.SurfaceCenters, GlbLink.LnkAR1Enum.Surface
                    surfNames1 = "["
                    For Each surfaceName1 As String In dLink.surfNames1
                        ' Needs at least three dot-separated parts or indexing splitArray(2)
                        ' throws. Any parts after the third are dropped from the rebuilt name.
                        Dim splitArray() As String = surfaceName1.Split(New Char() {"."c})
                        'The solid part of the full name
                        Dim solNamPart As String = splitArray(0)
                        If blnImport Then
                            Dim newName As String = GetType(GlbGeom.Solid).Name & " " & solNamPart
                            If dicNames.ContainsKey(newName) Then
                                solNamPart = dicNames.Item(newName)
                            End If
                        End If
                        'Basically, append the old part name with the new part name since the solid name 
                        'will have changed.
                        surfNames1 += solNamPart & "." & _
                            splitArray(1) & "." & _
                            splitArray(2) & " "
                    Next
                    surfNames1 = surfNames1.TrimEnd(New Char() {" "c})
                    surfNames1 += "]"
                ' Block names have two parts, solid.block, so only splitArray(0) and splitArray(1)
                ' are used, and the rebuilt list looks like "[S1_2.B1 S3.B4]".
                Case GlbLink.LnkAR1Enum.BlockCenters, GlbLink.LnkAR1Enum.BlockSurfaces, GlbLink.LnkAR1Enum.Block
                    blk1 = "["
                    For Each blockName1 As String In dLink.blkNames1
                        Dim splitArray() As String = blockName1.Split(New Char() {"."c})
                        'The solid part of the full name
                        Dim solNamPart As String = splitArray(0)
                        If blnImport Then
                            Dim newName As String = GetType(GlbGeom.Solid).Name & " " & solNamPart
                            If dicNames.ContainsKey(newName) Then
                                solNamPart = dicNames.Item(newName)
                            End If
                        End If
                        'Basically, append the old part name with the new part name since the solid name 
                        'will have changed.
                        blk1 += solNamPart & "." & splitArray(1) & " "
                    Next
                    blk1 = blk1.TrimEnd(New Char() {" "c})
                    blk1 += "]"
            End Select

            'Get the link elements if the link is attached to surfaces only.
            If Not elem1Used Then
                ' Side 2 accepts either a surface list or a single block name; other side-2 kinds
                ' leave these strings untouched.
                Select Case appReg2
                    Case GlbLink.LnkAR2Enum.Surface
                        surfNames2 = "["
                        For Each surfaceName2 As String In dLink.surfNames2
                            Dim splitArray() As String = surfaceName2.Split(New Char() {"."c})
                            'The solid part of the full name
                            Dim solNamPart As String = splitArray(0)
                            If blnImport Then
                                Dim newName As String = GetType(GlbGeom.Solid).Name & " " & solNamPart
                                If dicNames.ContainsKey(newName) Then
                                    solNamPart = dicNames.Item(newName)
                                End If
                            End If
                            'Basically, append the old part name with the new part name since the solid name 
                            'will have changed.
                            surfNames2 += solNamPart & "." & _
                                splitArray(1) & "." & _
                                splitArray(2) & " "
                        Next
                        surfNames2 = surfNames2.TrimEnd(New Char() {" "c})
                        surfNames2 += "]"
                    Case GlbLink.LnkAR2Enum.Block
                        ' Unlike the side-1 list, side 2 holds one block name with no brackets.
                        blk2 = dLink.blk2Name
                        ' An empty name is passed on as empty rather than split, which would
                        ' otherwise produce a one-element array and fail on splitArray(1).
                        If blk2 <> "" Then
                            Dim splitArray() As String = blk2.Split(New Char() {"."c})
                            'The solid part of the full name
                            Dim solNamPart As String = splitArray(0)
                            If blnImport Then
                                Dim newName As String = GetType(GlbGeom.Solid).Name & " " & solNamPart
                                If dicNames.ContainsKey(newName) Then
                                    solNamPart = dicNames.Item(newName)
                                End If
                            End If
                            'Basically, append the old part name with the new part name since the solid name 
                            'will have changed.
                            blk2 = solNamPart & "." & splitArray(1)
                        End If
                End Select
            End If

            If appReg1 = GlbLink.LnkAR1Enum.Node Then
                Dim tempname = dLink.node1Name 'used to solve overloading issue.
            End If

            If Not elem1Used Then
                If appReg2 = GlbLink.LnkAR2Enum.Node Then
                    Dim tempname = dLink.node2Name 'used to solve overloading issue.
                End If
            End If

            'Get the length and cross sectional area, if they exist.
            Dim length As Single = 0
            Dim csArea As Single = 0
            ' Any exception while reading lengthOpt or crossSectArea is swallowed, leaving that
            ' value at 0 for create_link.
            Try
                length = dLink.lengthOpt
            Catch ex As System.Exception

            End Try
            Try
                csArea = dLink.crossSectArea
            Catch ex As System.Exception

            End Try

            'Create the link object
            link = New GlbLink.Link
            Dim matNam As String = dLink.matName
            Dim prtNam As String = dLink.prtName
            Dim asmNam As String = dLink.asmName
            Dim crdNam As String = dLink.crdFrmName
            Dim node1Nam As String = dLink.node1Name
            Dim node2Nam As String = dLink.node2Name

            'Modify the link and element names according to our new unique import dictionary naming convention.
            If blnImport Then
                ' Material names are remapped through dicNames. Assembly and part names are not
                ' looked up at all but taken from EMod.CurrentPart, so an imported link always
                ' lands in the part current at load time.
                Dim newname As String = GetType(GlbMat.MaterialE).Name & " " & matNam
                If dicNames.ContainsKey(newname) Then
                    matNam = dicNames.Item(newname)
                End If
                'Because assemblies and parts have really been created at this point
                asmNam = EMod.CurrentPart.AssemblyPtr.Name
                prtNam = EMod.CurrentPart.Name
                Dim solName As String
                ' Node names are remapped only when present. An empty node name skips the lookup
                ' and reaches create_link as empty.
                If node1Nam <> "" Then
                    newname = GetType(GlbLink.Node).Name & " " & node1Nam
                    If dicNames.ContainsKey(newname) Then
                        node1Nam = dicNames.Item(newname)
                    End If
                End If
                If node2Nam <> "" Then
                    newname = GetType(GlbLink.Node).Name & " " & node2Nam
                    If dicNames.ContainsKey(newname) Then
                        node2Nam = dicNames.Item(newname)
                    End If
                End If
                ' The coordinate frame is looked up under its CoordFrame type name even though the
                ' variable is called solName.
                solName = GetType(GlbBlk.CoordFrame).Name & " " & crdNam
                If dicNames.ContainsKey(solName) Then
                    crdNam = dicNames.Item(solName)
                End If
            End If
            Dim xmlName As String
            Dim x1 As Double
            Dim y1 As Double
            Dim z1 As Double
            Dim x2 As Double
            Dim y2 As Double
            Dim z2 As Double
            Dim linkTemp As Single
            Dim linkVolt As Single
            Dim linkRese As Single
            Dim linkThCo As Single
            'Create the link object and handle naming conflicts.
            xmlName = dLink.name
            ' Endpoints and electrical values are copied into locals so the import branch below
            ' converts the copies passed to create_link.
            x1 = dLink.x1
            y1 = dLink.y1
            z1 = dLink.z1
            x2 = dLink.x2
            y2 = dLink.y2
            z2 = dLink.z2
            linkTemp = dLink.temperature
            linkVolt = dLink.voltage
            linkRese = dLink.elecResist
            linkThCo = dLink.thermCoef
            If blnImport Then
                ' A clashing name gets the index returned by getNextNameIndexDict appended. The
                ' mapping from the original name, under the "Link" key, is stored so anything that
                ' later refers to this link by its old name finds the new one.
                If EMod.Links.ContainsKey(xmlName) Then
                    xmlName &= GlbDefinition.User.getNextNameIndexDict(xmlName, EMod.Links)
                    dicNames.Add(GetType(GlbLink.Link).Name & " " & dLink.name, xmlName)
                End If
                ConvertImportedLength(x1)
                ConvertImportedLength(y1)
                ConvertImportedLength(z1)
                ConvertImportedLength(x2)
                ConvertImportedLength(y2)
                ConvertImportedLength(z2)
                ' Offset-then-scale conversion: with a constant of 10 and a multiplier of 2, a
                ' stored 5 becomes (5 + 10) * 2 = 30. Voltage and electrical resistance use their
                ' own constant pairs.
                linkTemp = (linkTemp + tmpCnvConst) * tmpCnvMult
                linkVolt = (linkVolt + voltCnvConst) * voltCnvMult
                linkRese = (linkRese + ersceCnvConst) * ersceCnvMult
                ConvertImportedLength(length)
                ' The cross-sectional area goes through the length conversion twice, matching an
                ' area's two length dimensions.
                ConvertImportedLength(csArea)
                ConvertImportedLength(csArea)
            End If
            ' In this branch side 2 is forced to a node that is created here, named after the
            ' link, and placed at side 1's position, so the link is built against that new node
            ' rather than node2Nam.
            If elem1Used Then

                'Now, create the parent (main) node
                appReg2 = GlbLink.LnkAR2Enum.Node
                Dim x_dummy_node As New GlbLink.Node
                ' A link named L7 gets a node named "L7_Node"; the suffix is appended after any
                ' clash renaming above.
                Dim node2Name As String = xmlName & "_Node"
                Dim xnode, ynode, znode As Double
                xnode = x1
                ynode = y1
                znode = z1
                ' Starts from side-1's XYZ point; the cases below overwrite the position for
                ' blocks, surfaces and nodes.
                If appReg1 = GlbLink.LnkAR1Enum.XYZ Then
                    xnode = x1
                    ynode = y1
                    znode = z1
                ElseIf appReg1 = GlbLink.LnkAR1Enum.Block OrElse appReg1 = GlbLink.LnkAR1Enum.BlockCenters OrElse appReg1 = GlbLink.LnkAR1Enum.BlockSurfaces Then
                    ' Strips the brackets added earlier and keeps only the first block, e.g.
                    ' "[S1.B1 S1.B2]" places the node at S1.B1.
                    blk1 = blk1.Remove(0, 1)
                    blk1 = blk1.Remove(blk1.Length - 1, 1)
                    Dim splitArray() As String = blk1.Split(New Char() {" "c})
                    Dim blockName As String = splitArray(0)
                    Dim sblock As GlbBlk.Block = GlbDefinition.User.getBlockFromName(blockName)
                    sblock.getBlockPointLocation(sblock, xnode, ynode, znode)
                ElseIf appReg1 = GlbLink.LnkAR1Enum.SurfaceCenters OrElse appReg1 = GlbLink.LnkAR1Enum.Surface Then
                    ' Same bracket stripping for surfaces; only the first surface's midpoint
                    ' positions the node.
                    surfNames1 = surfNames1.Remove(0, 1)
                    surfNames1 = surfNames1.Remove(surfNames1.Length - 1, 1)
                    Dim splitArray() As String = surfNames1.Split(New Char() {" "c})
                    Dim surfaceName As String = splitArray(0)
                    Dim sSurface As GlbSurface.Surface = GlbDefinition.User.getSurfFromName(surfaceName)
                    'We don't need the surface ID since it is not required when using
                    'the XYZ parameter
                    sSurface.getSurfaceMidPt("XYZ", xnode, ynode, znode)
                ElseIf appReg1 = GlbLink.LnkAR1Enum.Node Then
                    ' Uses node1Nam after import remapping, so the lookup in EMod.Nodes sees the
                    ' renamed node.
                    Dim linkNode As GlbLink.Node = GlbDefinition.User.getObjectFromList(node1Nam, EMod.Nodes)
                    xnode = linkNode.X
                    ynode = linkNode.Y
                    znode = linkNode.Z
                End If
                ' The new node's temperature is the link's converted temperature; the remaining
                ' arguments are fixed literals passed as strings.
                x_dummy_node.create_node(node2Name, xnode, ynode, znode, "False", _
                                          "Global", "False", "False", "0", "0", "0", "", "Model", _
                                          "Default", "True", linkTemp, "0", "0", "", "0", "", "False", "False", _
                    "0", "0", "", "0", "0", "", "False")
                ' Side 2 is the generated node, passed as node2Name with appReg2 set to Node just
                ' above.
                link.create_link(xmlName, dLink.thermal, dLink.electrical, appReg1, node1Nam, surfNames1, x1, y1, z1, _
                                     appReg2, node2Name, surfNames2, x2, y2, z2, dLink.variableTemp, CStr(linkTemp), "", dLink.variableVolt, linkVolt, "", dLink.dataConnTypeSW, length, _
                                     csArea, matNam, dLink.variableTherm, linkThCo, vaThNames, dLink.variableElec, linkRese, vaElNames, crdNam, dLink.hidden, dLink.unInclude, asmNam, prtNam, _
                                     blk1, blk2, elem2Used, sh1Pct, sh2Pct)
            Else
                ' Normal path: both sides come from the stored record, with node2Nam after any
                ' import remapping.
                link.create_link(xmlName, dLink.thermal, dLink.electrical, appReg1, node1Nam, surfNames1, x1, y1, z1, _
                                     appReg2, node2Nam, surfNames2, x2, y2, z2, dLink.variableTemp, CStr(linkTemp), "", dLink.variableVolt, linkVolt, "", dLink.dataConnTypeSW, length, _
                                     csArea, matNam, dLink.variableTherm, linkThCo, vaThNames, dLink.variableElec, linkRese, vaElNames, crdNam, dLink.hidden, dLink.unInclude, asmNam, prtNam, _
                                     blk1, blk2, elem2Used, sh1Pct, sh2Pct)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds one GlbVia.Via per stored via. Enum and Boolean fields are turned into strings,
    ''' points and exception ranges are flattened into bracketed text, values are converted and
    ''' names remapped on import, and the result goes to create_via.
    ''' </summary>
    Public Sub LoadViasFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        Dim vi As GlbVia.Via
        For Each dvi As DBModel.DBVia In dbMod.vias
            With dvi
                Dim nam As String = .name
                ' create_via takes text, so enums, Booleans and numbers are converted with CStr
                ' here or at the call.
                Dim appReg1 As String = CStr(.appReg1)
                Dim appReg2 As String = CStr(.appReg2)
                Dim dir As String = CStr(.direction)
                Dim surf1 As String = .surf1Name
                Dim surf2 As String = .surf2Name
                Dim pt2 As Double = .point2
                Dim incl As String = CStr(.include)
                Dim hide As String = CStr(.hidden)
                Dim mat As String = .matName
                Dim vcsa As Double = .areaCS
                Dim isol As String = CStr(.isolated)
                Dim cond As String = ""
                Dim part As String = .partName
                Dim assm As String = .asmName
                Dim resT As Single = .thermRes
                Dim resE As Single = .elecRes
                vi = New GlbVia.Via
                Dim vpts As String = ""
                For Each vpt As DBModel.DBVia.DBViaPoint In .viPoints
                    Dim vx As Double = vpt.x
                    Dim vy As Double = vpt.y
                    Dim vz As Double = vpt.z
                    If blnImport Then
                        ConvertImportedLength(vx)
                        ConvertImportedLength(vy)
                        ConvertImportedLength(vz)
                    End If
                    ' Points are concatenated without separators, e.g. two points give "[0 0 0][1
                    ' 2 3]". Conversion happens per coordinate before formatting.
                    vpts += "[" & vx & " " & vy & " " & vz & "]"
                Next
                ' Exception ranges are only written for isolated vias, each as "[cMin cMax
                ' thermRes elecRes]", converted like the via's own values on import; otherwise
                ' cond stays empty.
                If dvi.isolated Then
                    For Each dvie As DBModel.DBVia.DBViaExc In dvi.viExcs
                        Dim eMin As Double = dvie.cMin
                        Dim eMax As Double = dvie.cMax
                        Dim eResT As Single = dvie.thermRes
                        Dim eResE As Single = dvie.elecRes
                        If blnImport Then
                            ConvertImportedLength(eMin)
                            ConvertImportedLength(eMax)
                            ' Thermal resistance uses the resCnv pair and electrical resistance
                            ' the ersceCnv pair, the same pairs applied to the via's own
                            ' resistances below.
                            eResT = (eResT + resCnvConst) * resCnvMult
                            eResE = (eResE + ersceCnvConst) * ersceCnvMult
                        End If
                        cond += "[" & eMin & " " & eMax & " " & _
                            eResT & " " & eResE & "]"
                    Next
                End If
                If blnImport Then
                    ' Unlike links, vias keep their stored material, part and assembly names and
                    ' remap each through dicNames under its own type name.
                    Dim solName As String = GetType(GlbMat.MaterialE).Name & " " & mat
                    If dicNames.ContainsKey(solName) Then
                        mat = dicNames.Item(solName)
                    End If
                    solName = GetType(GlbAssembly.PaRtE).Name & " " & part
                    If dicNames.ContainsKey(solName) Then
                        part = dicNames.Item(solName)
                    End If
                    solName = GetType(GlbAssembly.Assembly).Name & " " & assm
                    If dicNames.ContainsKey(solName) Then
                        assm = dicNames.Item(solName)
                    End If
                    Dim splitArray() As String
                    'First compose the first surface.
                    If surf1 <> "" Then
                        ' Surface names must have at least three dot parts, solid.surface.side;
                        ' only the solid part is remapped and extra parts are dropped.
                        splitArray = surf1.Split(New Char() {"."c})
                        'The solid part of the full name
                        Dim solNamPart As String = splitArray(0)
                        Dim surNamPart As String = splitArray(1)
                        Dim sidNamPart As String = splitArray(2)
                        solName = GetType(GlbGeom.Solid).Name & " " & solNamPart
                        If dicNames.ContainsKey(solName) Then
                            solNamPart = dicNames.Item(solName)
                        End If
                        surf1 = solNamPart & "." & surNamPart & "." & sidNamPart
                    End If
                    If surf2 <> "" Then
                        splitArray = surf2.Split(New Char() {"."c})
                        'The solid part of the full name
                        Dim solNamPart As String = splitArray(0)
                        Dim surNamPart As String = splitArray(1)
                        Dim sidNamPart As String = splitArray(2)
                        solName = GetType(GlbGeom.Solid).Name & " " & solNamPart
                        If dicNames.ContainsKey(solName) Then
                            solNamPart = dicNames.Item(solName)
                        End If
                        surf2 = solNamPart & "." & surNamPart & "." & sidNamPart
                    End If
                    ' The end coordinate is a length; the cross-sectional area is converted twice,
                    ' like a link's area.
                    ConvertImportedLength(pt2)
                    ConvertImportedLength(vcsa)
                    ConvertImportedLength(vcsa)
                    resT = (resT + resCnvConst) * resCnvMult
                    resE = (resE + ersceCnvConst) * ersceCnvMult
                End If
                ' On a clash the index from getNextNameIndexDict is appended to the name, and the
                ' old-to-new mapping is recorded under the "Via" key.
                If blnImport AndAlso EMod.Vias.ContainsKey(nam) Then
                    nam += GlbDefinition.User.getNextNameIndexDict(nam, EMod.Vias)
                    dicNames.Add(GetType(GlbVia.Via).Name & " " & dvi.name, nam)
                End If
                vi.create_via(nam, appReg1, appReg2, dir, surf1, vpts, surf2, _
                            CStr(pt2), incl, hide, mat, CStr(vcsa), isol, CStr(resT), CStr(resE), cond, part, assm)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Creates one GlbBlk.SensorE per stored sensor. Plane, point and region sensors carry
    ''' coordinates and their own name. Every other type is named after the object it watches, so
    ''' its name is remapped to that object's imported name instead of being checked for clashes.
    ''' </summary>
    Public Sub LoadSensorsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each dsens As DBModel.DBSensor In dbMod.sensors
            Dim sd As New GlbBlk.SensorE
            With dsens
                Dim stype As GlbBlk.SensorE.STypeEnum = .type
                Dim blnTemp As Boolean = False
                Dim critTemp As Single
                Dim warnTemp As Single
                Select Case stype
                    ' Spatial sensors: the name is the sensor's own, and both corner points are
                    ' converted on import.
                    Case GlbBlk.SensorE.STypeEnum.Plane, GlbBlk.SensorE.STypeEnum.Point, GlbBlk.SensorE.STypeEnum.Region
                        Dim snam As String = .name
                        Dim x1 As Double = .x1
                        Dim y1 As Double = .y1
                        Dim z1 As Double = .z1
                        Dim x2 As Double = .x2
                        Dim y2 As Double = .y2
                        Dim z2 As Double = .z2
                        If blnImport Then
                            ' Clashes are checked against EMod.SensorSpatials only, and the rename
                            ' is recorded under the "SensorE" key.
                            If GlbDefinition.User.ObjectExistsInList(snam, EMod.SensorSpatials) Then
                                snam &= GlbDefinition.User.getNextNameIndex(snam, EMod.SensorSpatials)
                                dicNames.Add(GetType(GlbBlk.SensorE).Name & " " & dsens.name, snam)
                            End If
                            ConvertImportedLength(x1)
                            ConvertImportedLength(y1)
                            ConvertImportedLength(z1)
                            ConvertImportedLength(x2)
                            ConvertImportedLength(y2)
                            ConvertImportedLength(z2)
                        End If
                        sd.create_sensor(.type, snam, x1, y1, z1, x2, y2, z2, blnTemp, critTemp, warnTemp)
                    Case Else
                        ' Object-attached sensors are created with zero coordinates, since their
                        ' position comes from the named object.
                        Dim snam As String = .name
                        'Try to regenerate the unique names that were generated for the database.
                        If blnImport Then
                            Select Case stype
                                Case GlbBlk.SensorE.STypeEnum.Part
                                    ' The lookup key uses the watched object's type name, e.g. a
                                    ' node sensor on N3 checks "Node N3".
                                    Dim solName As String = GetType(GlbAssembly.PaRtE).Name & " " & snam
                                    If dicNames.ContainsKey(solName) Then
                                        snam = dicNames.Item(solName)
                                    End If
                                Case GlbBlk.SensorE.STypeEnum.Node
                                    Dim solName As String = GetType(GlbLink.Node).Name & " " & snam
                                    If dicNames.ContainsKey(solName) Then
                                        snam = dicNames.Item(solName)
                                    End If
                                Case GlbBlk.SensorE.STypeEnum.Solid
                                    Dim solName As String = GetType(GlbGeom.Solid).Name & " " & snam
                                    If dicNames.ContainsKey(solName) Then
                                        snam = dicNames.Item(solName)
                                    End If
                                Case GlbBlk.SensorE.STypeEnum.Surface, GlbBlk.SensorE.STypeEnum.SurfaceCenter
                                    ' Surface names are solid.surface.side and must have at least
                                    ' three parts. Only the solid part is remapped, as in links
                                    ' and vias.
                                    Dim splitArray() As String = .name.Split(New Char() {"."c})
                                    'The solid part of the full name
                                    Dim solNamPart As String = splitArray(0)
                                    Dim surNamPart As String = splitArray(1)
                                    Dim sidNamPart As String = splitArray(2)
                                    Dim solName = GetType(GlbGeom.Solid).Name & " " & solNamPart
                                    If dicNames.ContainsKey(solName) Then
                                        solNamPart = dicNames.Item(solName)
                                    End If
                                    snam = solNamPart & "." & surNamPart & "." & sidNamPart
                                Case GlbBlk.SensorE.STypeEnum.Assembly
                                    Dim solName As String = GetType(GlbAssembly.Assembly).Name & " " & snam
                                    If dicNames.ContainsKey(solName) Then
                                        snam = dicNames.Item(solName)
                                    End If
                                Case GlbBlk.SensorE.STypeEnum.Block, GlbBlk.SensorE.STypeEnum.BlockCenter
                                    ' Block names are solid.block; the rebuilt name keeps only the
                                    ' first two parts.
                                    Dim splitArray() As String = .name.Split(New Char() {"."c})
                                    'The solid part of the full name
                                    Dim solNamPart As String = splitArray(0)
                                    Dim subNamPart As String = splitArray(1)
                                    Dim solName = GetType(GlbGeom.Solid).Name & " " & solNamPart
                                    If dicNames.ContainsKey(solName) Then
                                        solNamPart = dicNames.Item(solName)
                                    End If
                                    snam = solNamPart & "." & subNamPart
                            End Select
                        End If
                        ' critTemp and warnTemp are never assigned here, so they pass as 0 and blnTemp
                        ' as False.
                        sd.create_sensor(.type, snam, "0", "0", "0", _
                                            "0", "0", "0", blnTemp, critTemp, warnTemp)
                End Select

            End With
        Next
    End Sub

    ''' <summary>
    ''' Builds each group from its items as "[type name]" pairs, remapping item names on import,
    ''' then resolves a clashing group name and calls create_group.
    ''' </summary>
    Public Sub LoadGroupsFromDB(ByVal dbMod As DBModel, ByVal blnImport As Boolean)
        For Each gr As DBModel.DBGroup In dbMod.groups
            Dim g As New GlbGroup.Group
            Dim itms As String = ""
            For Each dGrpItem As DBModel.DBGroup.DBGroupItem In gr.items
                Dim styp As String = dGrpItem.type
                Dim snam As String = dGrpItem.name
                If blnImport Then
                    ' Any solid subtype name is folded to "Solid" so the key matches how solids
                    ' are recorded in dicNames, e.g. an item of a solid subtype named S1 is looked
                    ' up as "Solid S1".
                    If GlbGeom.isSolidTypeName(styp) Then
                        styp = "Solid"
                    End If
                    ' The rewritten type is also what gets stored in itms, so on import a solid
                    ' item is listed as "Solid" rather than its stored subtype.
                    Dim newname As String = styp & " " & snam
                    If dicNames.ContainsKey(newname) Then
                        snam = dicNames.Item(newname)
                    End If
                End If
                ' Items are concatenated without separators, e.g. "[Solid S1_2][Node N3]".
                itms += "[" & styp & " " & snam & "]"
            Next
            Dim nam As String = gr.name
            ' Group renames insert an underscore before the index, e.g. G becomes G_ followed by
            ' the index getNextNameIndex returns for "G_". Links and vias append the index
            ' directly.
            If blnImport AndAlso GlbDefinition.User.ObjectExistsInList(nam, EMod.Groups) Then
                Dim newnam As String = nam & "_" & GlbDefinition.User.getNextNameIndex(nam & "_", EMod.Groups)
                Dim fullNam As String = GetType(GlbGroup.Group).Name & " " & nam
                dicNames.Add(fullNam, newnam)
                nam = newnam
            End If
            ' Called once per group, after all its items are collected and its final name is
            ' settled.
            g.create_group(nam, itms)
        Next
    End Sub

#End Region

End Module
