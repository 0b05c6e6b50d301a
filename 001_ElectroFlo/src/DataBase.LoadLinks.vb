' Loads every link row from the open model database and turns each one into a link object through
' create_link. The saved file's version picks one of three table-adapter fill queries and one of
' three ways of reading the application-region codes. For each row it builds bracketed,
' space-separated name lists: variable boundary functions and tables, block selections and surface
' selections. The per-row refills of DTBCFunct, DTBCTable, DTBCBlock and DTBCSurf feed these
' lists. When blnImport is set, names are remapped through dicNames (new entries are added on
' link-name clashes) and values are unit-converted. Point links also get a generated node for
' their second side.
Partial Module GlbDataBase
    Partial Public Class DataBase

        ''' <summary>
        ''' blnImport marks merging another model into the current part: names go through dicNames,
        ''' assembly and part come from CMod.CurrentPart, and values are unit-converted. Without it,
        ''' stored names and values are used as read.
        ''' </summary>
        Private Sub LoadLinksFromDB(Optional ByVal blnImport As Boolean = False)
            Dim dtLink As New dsEFlo.LinkDataTable

            Dim Link_AR1 As GlbLink.LnkAR1Enum
            Dim Link_AR2 As GlbLink.LnkAR2Enum
            Dim oldLink_AR1 As GlbLink.LnkAROldEnum

            Dim blnImportOldLink As Boolean = False
            Dim blnOldDB As Boolean = False
            Dim ds As New dsEFloTableAdapters.LinkTableAdapter
            ds.Connection = MDI3D.OleDbConnection2

            ' There are three schema paths. Files read in before 4.2.5 use FillWOp2Option and the
            ' old region enum. Files from 4.2.5 up to but not including 4.4.0 use FillByWOi2rEtc
            ' with shifted codes. Files from 4.4.0 on use Fill and take the codes directly.
            If User.isReadInAtLeastVersion("4.2.5") Then
                If Not User.isReadInAtLeastVersion("4.4.0") Then
                    blnOldDB = True
                    ds.FillByWOi2rEtc(dtLink)
                Else
                    ds.Fill(dtLink)
                End If
            Else
                ds.FillWOp2Option(dtLink)
                blnImportOldLink = True
            End If


            Dim Blk2Name As String = ""
            Dim sTVars As String = ""
            Dim sCVars As String = ""
            Dim sAVars As String = ""
            Dim sEVars As String = ""
            Dim regBlk As String = ""
            Dim strSurf1 As String = ""
            Dim strSurf2 As String = ""
            Dim blnPointLnk As Boolean

            Dim isFromI2R As Boolean = False
            Dim Side1Pct As Single = 50.0
            Dim Side2Pct As Single = 50.0
            ' Every per-link string and the I2R and side-percentage values are reset at the top of
            ' each pass. Otherwise a list or setting built for one link would leak into the next
            ' link that doesn't rebuild it.
            For Each dr As dsEFlo.LinkRow In dtLink
                blnPointLnk = False
                sTVars = "" : sAVars = "" : sEVars = ""
                regBlk = "" : strSurf1 = "" : strSurf2 = "" : Blk2Name = ""
                isFromI2R = False : Side1Pct = 50.0 : Side2Pct = 50.0
                If blnImportOldLink = True Then
                    ' In old files the thermal coefficient is derived from resistance by
                    ' reciprocal: ThermResist 0.5 gives ThermCoef 2. Zero resistance would divide
                    ' by zero, so it is given the value 1000 instead. The result is written back
                    ' into the in-memory row, where ctaK later reads it.
                    If dr.ThermResist = 0 Then
                        dr.ThermCoef = 1000
                    Else
                        dr.ThermCoef = 1.0! / dr.ThermResist
                    End If
                    ' The old enum is mapped member by member onto the new side-1 enum, so a
                    ' reordering of the new enum doesn't change the meaning. Only Node, Surface
                    ' and XYZ exist in the old format.
                    oldLink_AR1 = dr.AppReg1
                    Select Case oldLink_AR1
                        Case GlbLink.LnkAROldEnum.Node
                            Link_AR1 = GlbLink.LnkAR1Enum.Node
                        Case GlbLink.LnkAROldEnum.Surface
                            Link_AR1 = GlbLink.LnkAR1Enum.Surface
                        Case GlbLink.LnkAROldEnum.XYZ
                            Link_AR1 = GlbLink.LnkAR1Enum.XYZ
                    End Select

                    ' In the oldest format, a point link is flagged explicitly by PointToFixed,
                    ' and side 2 is read only when that flag is off.
                    If dr.PointToFixed = True Then
                        blnPointLnk = True
                    Else
                        Select Case dr.AppReg2
                            Case GlbLink.LnkAROldEnum.Node
                                Link_AR2 = GlbLink.LnkAR2Enum.Node
                            Case GlbLink.LnkAROldEnum.Surface
                                Link_AR2 = GlbLink.LnkAR2Enum.Surface
                            Case GlbLink.LnkAROldEnum.XYZ
                                Link_AR2 = GlbLink.LnkAR2Enum.XYZ
                        End Select
                        blnPointLnk = False
                    End If
                ElseIf blnOldDB Then
                    Link_AR1 = dr.AppReg1
                    ' In 4.2.5–4.4.0 files, side-2 code 0 means a point link, and other codes sit
                    ' one above the current enum. For example, a stored 3 becomes LnkAR2Enum value
                    ' 2.
                    If dr.AppReg2 = 0 Then
                        blnPointLnk = True
                    Else
                        Link_AR2 = dr.AppReg2 - 1
                    End If
                Else
                    Link_AR1 = dr.AppReg1
                    Link_AR2 = dr.AppReg2
                End If

                If dr.Thermal = True Then
                    ' Only point links with a variable temperature get a thermal list. It is made
                    ' from the function and table rows of type 0 registered under this link name
                    ' with the "Link" tag, for example "[f1 f2 tab1]". If nothing matches, the
                    ' list is "[]".
                    If blnPointLnk = True AndAlso dr.VariableTemp = True Then
                        tblAdapterBCFunct.FillByBC(DTBCFunct, dr.Name, "Link")
                        tblAdapterBCTable.FillByBC(DTBCTable, dr.Name, "Link")

                        sTVars = "["
                        For Each blc As dsEFlo.BCFunctRow In DTBCFunct
                            If blc.FunType = 0 Then
                                Dim newName As String = blc.FunctionName
                                If blnImport Then
                                    ' dicNames keys are the object's type name, a space, and the
                                    ' old name, such as the VarFunct type name followed by the
                                    ' function name. Names without an entry are kept unchanged.
                                    If dicNames.ContainsKey(GetType(GlbBC.VarFunct).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbBC.VarFunct).Name & " " & newName)
                                End If
                                sTVars = sTVars & newName & " "
                            End If
                        Next
                        For Each lbc As dsEFlo.BCTableRow In DTBCTable
                            If lbc.TabType = 0 Then
                                Dim newName As String = lbc.TableName
                                If blnImport Then
                                    If dicNames.ContainsKey(GetType(GlbBC.VarTable).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbBC.VarTable).Name & " " & newName)
                                End If
                                sTVars = sTVars & newName & " "
                            End If
                        Next
                        ' Trimming the trailing separator before adding the closing bracket keeps
                        ' the list in the form "[a b]" rather than "[a b ]".
                        sTVars = sTVars.TrimEnd(" ")
                        sTVars = sTVars & "]"
                    End If
                End If

                If dr.Electrical = True Then
                    'dr.VariableVolt or .VariableElec
                    If blnPointLnk = True AndAlso dr.VariableVolt = True Then
                        tblAdapterBCFunct.FillByBC(DTBCFunct, dr.Name, "Link")
                        tblAdapterBCTable.FillByBC(DTBCTable, dr.Name, "Link")

                        sAVars = "["
                        For Each blc As dsEFlo.BCFunctRow In DTBCFunct
                            If blc.FunType = 2 Then
                                Dim newName As String = blc.FunctionName
                                If blnImport Then
                                    If dicNames.ContainsKey(GetType(GlbBC.VarFunct).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbBC.VarFunct).Name & " " & newName)
                                End If
                                sAVars = sAVars & newName & " "
                            End If
                        Next
                        For Each lbc As dsEFlo.BCTableRow In DTBCTable
                            If lbc.TabType = 2 Then
                                Dim newName As String = lbc.TableName
                                If blnImport Then
                                    If dicNames.ContainsKey(GetType(GlbBC.VarTable).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbBC.VarTable).Name & " " & newName)
                                End If
                                sAVars = sAVars & newName & " "
                            End If
                        Next
                        sAVars = sAVars.TrimEnd(" ")
                        sAVars = sAVars & "]"
                    End If
                    ' The electrical-resistance list is filled from rows tagged "Link.ElecRes" and
                    ' keeps only type 3. It is built only when DataConnTypeSW is 1 and
                    ' VariableElec is set. Unlike the voltage list, it does not depend on the link
                    ' being a point link.
                    If dr.DataConnTypeSW = 1 And dr.VariableElec = True Then
                        tblAdapterBCFunct.FillByBC(DTBCFunct, dr.Name, "Link.ElecRes")
                        tblAdapterBCTable.FillByBC(DTBCTable, dr.Name, "Link.ElecRes")

                        sEVars = "["
                        For Each blc As dsEFlo.BCFunctRow In DTBCFunct
                            If blc.FunType = 3 Then
                                Dim newName = blc.FunctionName
                                If blnImport Then
                                    If dicNames.ContainsKey(GetType(GlbBC.VarFunct).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbBC.VarFunct).Name & " " & newName)
                                End If
                                sEVars = sEVars & newName & " "
                            End If
                        Next
                        For Each lbc As dsEFlo.BCTableRow In DTBCTable
                            If lbc.TabType = 3 Then
                                Dim newName = lbc.TableName
                                If blnImport Then
                                    If dicNames.ContainsKey(GetType(GlbBC.VarTable).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbBC.VarTable).Name & " " & newName)
                                End If
                                sEVars = sEVars & newName & " "
                            End If
                        Next
                        sEVars = sEVars.TrimEnd(" ")
                        sEVars = sEVars & "]"
                    End If
                    ' The I2R flag and the side percentages are read only from 4.4.0-and-later
                    ' rows. Links from older files keep the defaults: False, 50 and 50.
                    If Not blnImportOldLink AndAlso Not blnOldDB Then
                        isFromI2R = dr.blnUseI2R
                        Side1Pct = dr.Side1Pct
                        Side2Pct = dr.Side2Pct
                    End If
                End If


                ' Side 1 selections are loaded from rows tagged "Link_1". Block modes give entries
                ' of the form "Solid.BlockID", for example "[S1.3 S2.7]". Surface modes add the
                ' direction, for example "[S1.3.2]". Node and XYZ modes build no list here.
                Select Case Link_AR1
                    Case GlbLink.LnkAR1Enum.BlockCenters, GlbLink.LnkAR1Enum.BlockSurfaces, GlbLink.LnkAR1Enum.Block
                        tblAdapterBCBlock.FillByBC(DTBCBlock, dr.Name, "Link_1")
                        regBlk = "["
                        For Each blc As dsEFlo.BCBlockRow In DTBCBlock
                            Dim newName = blc.SolidName
                            If blnImport Then
                                If dicNames.ContainsKey(GetType(GlbGeom.Solid).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbGeom.Solid).Name & " " & newName)
                            End If
                            regBlk = regBlk & newName & "." & blc.BlockID & " "
                        Next
                        regBlk = regBlk.TrimEnd(" ")
                        regBlk = regBlk & "]"

                    Case GlbLink.LnkAR1Enum.SurfaceCenters, GlbLink.LnkAR1Enum.Surface
                        tblAdapterBCSurf.FillByBC(DTBCSurf, dr.Name, "Link_1")
                        strSurf1 = "["
                        For Each sc As dsEFlo.BCSurfRow In DTBCSurf
                            Dim newName = sc.SolidName
                            If blnImport Then
                                If dicNames.ContainsKey(GetType(GlbGeom.Solid).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbGeom.Solid).Name & " " & newName)
                            End If
                            strSurf1 = strSurf1 & newName & "." & sc.BlockID & "." & sc.Direction & " "
                        Next
                        strSurf1 = strSurf1.TrimEnd(" ")
                        strSurf1 = strSurf1 & "]"

                End Select

                ' Side 2 is resolved only for non-point links, because a point link's second side
                ' is replaced below by a generated node.
                If blnPointLnk = False Then
                    If Link_AR2 = GlbLink.LnkAR2Enum.Surface Then
                        tblAdapterBCSurf.FillByBC(DTBCSurf, dr.Name, "Link_2")
                        strSurf2 = "["
                        For Each sc As dsEFlo.BCSurfRow In DTBCSurf
                            Dim newName = sc.SolidName
                            If blnImport Then
                                If dicNames.ContainsKey(GetType(GlbGeom.Solid).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbGeom.Solid).Name & " " & newName)
                            End If
                            strSurf2 = strSurf2 & newName & "." & sc.BlockID & "." & sc.Direction & " "
                        Next
                        strSurf2 = strSurf2.TrimEnd(" ")
                        strSurf2 = strSurf2 & "]"

                    ElseIf Link_AR2 = GlbLink.LnkAR2Enum.Block Then
                        ' A side-2 block is stored as a single "solid.block" string rather than a
                        ' selection list. On import only its solid prefix is renamed: "S1.4"
                        ' becomes "S1_2.4" if S1 was renamed to S1_2. Only the first two
                        ' dot-separated parts are kept.
                        Blk2Name = dr.Block2
                        If Blk2Name <> "" Then
                            Dim partsBA As String() = Blk2Name.Split(".")
                            Dim newName = partsBA(0)
                            If blnImport Then
                                If dicNames.ContainsKey(GetType(GlbGeom.Solid).Name & " " & newName) Then newName = dicNames.Item(GetType(GlbGeom.Solid).Name & " " & newName)
                            End If
                            Blk2Name = newName & "." & partsBA(1)
                        End If
                    End If
                End If


                'change to block for block links
                Dim regNode1 = ""
                Dim regNode2 = ""
                If Link_AR1 = GlbLink.LnkAR1Enum.Node Then
                    regNode1 = dr.Node1Name
                End If

                If blnPointLnk = False Then
                    If Link_AR2 = GlbLink.LnkAR2Enum.Node Then
                        regNode2 = dr.Node2Name
                    End If
                End If

                Dim dblArea As Single = 0
                Dim dblLen As Single = 0
                ' Length and area are read inside Try blocks, so a row whose column can't be read,
                ' such as a null value in the typed row, leaves the value at 0 instead of stopping
                ' the load.
                Try
                    dblLen = dr.Length_Opt
                Catch ex1 As Exception
                End Try
                Try
                    dblArea = dr.Cross_Sect_Area
                Catch ex2 As Exception
                End Try

                Dim dt As GlbLink.Link = New GlbLink.Link
                Dim regMatName = dr.MatName

                Dim regPrtName = dr.PartName
                Dim regAsmName = dr.AsmName
                Dim regCrdName = dr.CrdFrmName
                Dim Nd1 = dr.Node1Name
                Dim Nd2 = dr.Node2Name

                ' When importing, the material, both node names and the coordinate frame are
                ' remapped through dicNames. Assembly and part are always replaced by the part
                ' currently being edited, whatever the file recorded.
                If blnImport Then
                    If dicNames.ContainsKey(GetType(GlbMat.Material).Name & " " & regMatName) Then regMatName = dicNames.Item(GetType(GlbMat.Material).Name & " " & regMatName)

                    regAsmName = CMod.CurrentPart.AssemblyPtr.Name
                    regPrtName = CMod.CurrentPart.Name

                    If Nd1 <> "" Then
                        If dicNames.ContainsKey(GetType(GlbLink.Node).Name & " " & Nd1) Then Nd1 = dicNames.Item(GetType(GlbLink.Node).Name & " " & Nd1)
                    End If
                    If Nd2 <> "" Then
                        If dicNames.ContainsKey(GetType(GlbLink.Node).Name & " " & Nd2) Then Nd2 = dicNames.Item(GetType(GlbLink.Node).Name & " " & Nd2)
                    End If
                    If dicNames.ContainsKey(GetType(GlbBlk.CoordFrame).Name & " " & regCrdName) Then regCrdName = dicNames.Item(GetType(GlbBlk.CoordFrame).Name & " " & regCrdName)
                End If

                Dim regLinkName = dr.Name
                Dim x1 As Double = dr.X1
                Dim y1 As Double = dr.Y1
                Dim z1 As Double = dr.Z1
                Dim x2 As Double = dr.X2
                Dim y2 As Double = dr.Y2
                Dim z2 As Double = dr.Z2

                Dim tmpK As Single = dr.Temperature
                Dim voltK As Single = dr.Voltage
                Dim ershK As Single = dr.ElecResist
                Dim ctaK As Single = dr.ThermCoef

                If blnImport = True Then
                    ' If the name clashes with a link already in CMod.Links, a suffix from
                    ' getNextNameIndexDict is appended. The old-to-new pair is then stored in
                    ' dicNames, so anything resolved later can find the renamed link.
                    If CMod.Links.ContainsKey(regLinkName) Then
                        regLinkName = regLinkName & User.getNextNameIndexDict(regLinkName, CMod.Links)
                        dicNames.Add(GetType(GlbLink.Link).Name & " " & dr.Name, regLinkName)
                    End If
                    ' All six end-point coordinates go through the length conversion so imported
                    ' geometry matches the current model's units.
                    ConvertImportedLength(x1)
                    ConvertImportedLength(y1)
                    ConvertImportedLength(z1)
                    ConvertImportedLength(x2)
                    ConvertImportedLength(y2)
                    ConvertImportedLength(z2)
                    ' Temperature, voltage and electrical resistance are converted by offset, then
                    ' scale. With a constant of 5 and a multiplier of 2, a stored 20 becomes (20 +
                    ' 5) × 2 = 50. ThermCoef (ctaK) is not converted.
                    tmpK = (tmpK + tmpCnvConst) * tmpCnvMult
                    voltK = (voltK + voltCnvConst) * voltCnvMult
                    ershK = (ershK + ersceCnvConst) * ersceCnvMult
                    ' The area is passed through the length conversion twice, matching its squared
                    ' length dimension.
                    ConvertImportedLength(dblLen)
                    ConvertImportedLength(dblArea)
                    'This is correct for the units

                    ConvertImportedLength(dblArea)
                End If

                ' A point link has no real second side. Its side 2 becomes a new node placed at
                ' side 1's location, and the link is then created as a node-ended link to it.
                If blnPointLnk = True Then
                    With dr
                        Link_AR2 = GlbLink.LnkAR2Enum.Node

                        Dim nd As New GlbLink.Node
                        ' The generated node is named after the link's final name, so an import
                        ' rename carries over, for example "L1_2_Node".
                        Nd2 = regLinkName & "_Node"
                        Dim nx = x1
                        Dim ny = y1
                        Dim nz = z1

                        Select Case Link_AR1
                            Case GlbLink.LnkAR1Enum.XYZ
                                nx = x1
                                ny = y1
                                nz = z1
                            Case GlbLink.LnkAR1Enum.Surface, GlbLink.LnkAR1Enum.SurfaceCenters
                                ' The brackets are stripped and only the first surface in the
                                ' side-1 list is used. Its midpoint gives the node position. This
                                ' relies on strSurf1 having been built above for this same row.
                                strSurf1 = strSurf1.Remove(0, 1) 'removes the [
                                strSurf1 = strSurf1.Remove(strSurf1.Length - 1, 1) 'removes the ]
                                Dim sp As String() = strSurf1.Split(" ")
                                Dim spname = sp(0)
                                Dim srf As GlbSurface.Surface = User.getSurfFromName(spname)
                                srf.getSurfaceMidPt("XYZ", nx, ny, nz)
                            Case GlbLink.LnkAR1Enum.Block, GlbLink.LnkAR1Enum.BlockSurfaces, GlbLink.LnkAR1Enum.BlockCenters
                                ' As with surfaces, only the first "Solid.BlockID" entry of the
                                ' side-1 block list is used. The block's point location gives the
                                ' node position.
                                regBlk = regBlk.Remove(0, 1) 'removes the [
                                regBlk = regBlk.Remove(regBlk.Length - 1, 1) 'removes the ]
                                Dim bp As String() = regBlk.Split(" ")
                                Dim bkName As String = bp(0)
                                Dim blk As GlbBlk.Block = User.getBlockFromName(bkName)
                                blk.getBlockPointLocation(blk, nx, ny, nz)
                            Case GlbLink.LnkAR1Enum.Node
                                ' For a node-based side 1, the generated node copies the
                                ' coordinates of the already-loaded node Nd1, after any import
                                ' rename. So nodes must be present in CMod.Nodes before links are
                                ' loaded.
                                Dim ndFrom As GlbLink.Node = User.getObjectFromList(Nd1, CMod.Nodes)

                                nx = ndFrom.X
                                ny = ndFrom.Y
                                nz = ndFrom.Z
                        End Select

                        ' The node is created before the link that names it through Nd2. Its
                        ' coordinates and converted temperature are passed as strings, and every
                        ' other field takes a fixed default.
                        nd.create_node(Nd2, CStr(nx), CStr(ny), CStr(nz), "False", "Global", "False", "False", "0", "0", "0", "", "Model", "Default", "True", CStr(tmpK), "0", "0", "", "0", "", "False", "False", "0", "0", "", "0", "0", "", "False", "0")
                        ' This call is the same as the one for ordinary links. The only difference
                        ' is that Link_AR2 and Nd2 now point at the generated node.
                        dt.create_link(regLinkName, .Thermal, .Electrical, Link_AR1, Nd1, strSurf1, x1, y1, z1, Link_AR2, Nd2, strSurf2, x2, y2, z2, .VariableTemp, tmpK, sTVars, .VariableVolt, voltK, sAVars, .DataConnTypeSW, dblLen, dblArea, regMatName, .VariableTherm, ctaK, sCVars, .VariableElec, ershK, sEVars, regCrdName, .Hidden, .Uninclude, regAsmName, regPrtName, regBlk, Blk2Name, isFromI2R, Side1Pct, Side2Pct)

                    End With
                Else
                    With dr
                        ' Ordinary links pass the resolved side-2 data straight through. sCVars is
                        ' passed still empty, and Nd2 is the possibly remapped stored node name.
                        dt.create_link(regLinkName, .Thermal, .Electrical, Link_AR1, Nd1, strSurf1, x1, y1, z1, Link_AR2, Nd2, strSurf2, x2, y2, z2, .VariableTemp, tmpK, sTVars, .VariableVolt, voltK, sAVars, .DataConnTypeSW, dblLen, dblArea, regMatName, .VariableTherm, ctaK, sCVars, .VariableElec, ershK, sEVars, regCrdName, .Hidden, .Uninclude, regAsmName, regPrtName, regBlk, Blk2Name, isFromI2R, Side1Pct, Side2Pct)

                    End With
                End If
            Next
        End Sub
    End Class
End Module
