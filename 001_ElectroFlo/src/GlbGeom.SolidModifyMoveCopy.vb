' Answers queries about one solid's power and temperature settings and runs the user commands that
' rename, re-flag, recolor, re-part, move and copy solids, all against the shared model in
' GlbModelE.EMod. The two read-only properties scan the model's heated-volume and temperature BCs
' and report either numbers or function and table names. Most modify commands look the solid up by
' name, record an undo command built from the old values, apply the change, then print the
' replayable command and a status comment. The batch move and copy commands redraw the geometry
' once at the end. The BC copy helpers make new solids and blocks share their source's BC objects.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module GlbGeom

    Partial Class Solid
        Inherits GlbDefinition.EFlo_Object
#Region "properties"

#End Region

#Region "Test Functions"
        ''' <summary>
        ''' Builds this solid's heat list from included heated-volume BCs with PlaneSW = 0. First
        ''' come those aimed at the whole solid, then those aimed at each of its component blocks.
        ''' Each BC adds either its function and table names, inserted at the front, or one numeric
        ''' heat, appended at the end. When no BC supplied names, the sum of the numeric
        ''' contributions is inserted at index 0, so the list reads total first, then each
        ''' contribution.
        ''' </summary>
        Public ReadOnly Property PowerTabFunsOrTotalValue() As List(Of String)
            Get
                ' Set once any BC supplies at least one function or table name; it suppresses the
                ' leading total.
                Dim blnis_an_function = False
                Dim totValue As Single = 0

                Dim strList As New List(Of String)
                ' A solid with no component blocks reports a single "0" without looking at any BC.
                If Components.Count = 0 Then
                    strList.Add("0")
                    Return strList
                End If

                ' First pass: BCs applied to whole solids (blnBlocks False) whose Solids list
                ' contains this solid.
                For Each itm As BCHeatedVolume.HeatedVolume In GlbModelE.EMod.BCHeatedVolumes.Values
                    If itm.Include Then
                        If itm.PlaneSW = 0 AndAlso itm.blnBlocks = False Then
                            If itm.Solids.Contains(Me) Then
                                If (itm.DataSW = 1) Then
                                    ' Names are inserted at index 0 one by one, so each group
                                    ' appears reversed and all table names end up ahead of
                                    ' function names.
                                    Dim cntBefore As Integer = strList.Count
                                    For Each VF As GlbBC.VarFunct In itm.Functs
                                        strList.Insert(0, VF.Name)
                                    Next
                                    For Each VT As GlbBC.VarTable In itm.Tables
                                        strList.Insert(0, VT.Name)
                                    Next
                                    ' A data BC with no functions or tables adds nothing; a "0"
                                    ' placeholder is added only if the list is still empty.
                                    If strList.Count = cntBefore Then
                                        If strList.Count = 0 Then strList.Add("0")
                                    Else
                                        blnis_an_function = True
                                    End If
                                Else
                                    Dim tmpHeat As Single = itm.Heat
                                    ' TotVolSW = 1 scales Heat by this solid's volume; e.g. Heat 3
                                    ' and volume 2 give 6.
                                    If itm.TotVolSW = 1 Then
                                        tmpHeat = tmpHeat * getVolume
                                    Else
                                        ' With distribution, Heat is shared among the BC's solids
                                        ' by volume: Heat 10, this volume 2 and total volume 8
                                        ' give 2.5. A zero total volume yields 0 rather than a
                                        ' division. With neither switch, Heat is used as it
                                        ' stands.
                                        If itm.blnDistribute Then
                                            'get the total size
                                            Dim TotSize As Double = 0
                                            For Each sold As Solid In itm.Solids
                                                TotSize += sold.getVolume
                                            Next
                                            If TotSize = 0 Then
                                                tmpHeat = 0
                                            Else
                                                tmpHeat = tmpHeat * getVolume / TotSize
                                            End If
                                        End If
                                    End If
                                    totValue += tmpHeat
                                    ' The Single is stored in the string list through an implicit
                                    ' conversion.
                                    strList.Add(tmpHeat)
                                End If
                            End If
                        End If
                    End If

                Next

                ' blk serves as the loop variable of the outer For Each, so each component block
                ' is visited in turn.
                Dim blk As GlbBlk.Block = Nothing
                For Each blk In Components.Values

                    ' Second pass mirrors the first for block-based BCs (blnBlocks True), using
                    ' block volumes; a BC listing several of this solid's blocks contributes once
                    ' per block.
                    For Each itm As BCHeatedVolume.HeatedVolume In GlbModelE.EMod.BCHeatedVolumes.Values
                        If itm.Include Then
                            If itm.PlaneSW = 0 AndAlso itm.blnBlocks Then
                                If itm.Blocks.Contains(blk) Then
                                    If (itm.DataSW = 1) Then
                                        Dim cntBefore As Integer = strList.Count
                                        For Each VF As GlbBC.VarFunct In itm.Functs
                                            strList.Insert(0, VF.Name)
                                        Next
                                        For Each VT As GlbBC.VarTable In itm.Tables
                                            strList.Insert(0, VT.Name)
                                        Next
                                        If strList.Count = cntBefore Then
                                            If strList.Count = 0 Then strList.Add("0")
                                        Else
                                            blnis_an_function = True
                                        End If
                                    Else
                                        Dim tmpHeat As Single = itm.Heat
                                        If itm.TotVolSW = 1 Then
                                            tmpHeat = tmpHeat * blk.getVolume
                                        Else
                                            If itm.blnDistribute Then
                                                'get the total size
                                                Dim TotSize As Double = 0
                                                For Each sblk As GlbBlk.Block In itm.Blocks
                                                    TotSize += sblk.getVolume
                                                Next

                                                If TotSize = 0 Then
                                                    tmpHeat = 0
                                                Else
                                                    tmpHeat = tmpHeat * blk.getVolume / TotSize
                                                End If
                                            End If
                                        End If
                                        totValue += tmpHeat
                                        strList.Add(tmpHeat)
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next

                ' Example: numeric contributions 2.5 and 6 give {"8.5", "2.5", "6"}. If any names
                ' were found, no total is added and the numeric entries follow the names.
                If blnis_an_function = False Then strList.Insert(0, totValue)
                Return strList
            End Get
        End Property
        ''' <summary>
        ''' Reports the temperature setting from this solid's first component block only. The first
        ''' temperature BC whose Blocks contain that block decides the result: its function and
        ''' table names in order, "0" if it has none, or its single TempValue. With no matching BC,
        ''' the model's ModelVars.Temp is returned; a solid without blocks gives "0".
        ''' </summary>
        Public ReadOnly Property TemperatureFunsTabsOrValue() As List(Of String)
            Get
                Dim strList As New List(Of String)
                If Components.Count = 0 Then
                    strList.Add("0")
                    Return strList
                End If

                Dim blk As GlbBlk.Block = Nothing
                ' The loop exits at once, leaving blk holding the first block in Components'
                ' enumeration order.
                For Each blk In Components.Values
                    Exit For
                Next

                For Each itm As BCTemp.Temperature In GlbModelE.EMod.BCTemperatures.Values
                    If itm.Blocks.Contains(blk) Then
                        If (itm.DataSW = 1) Then
                            For Each VF As GlbBC.VarFunct In itm.Functs
                                strList.Add(VF.Name)
                            Next
                            For Each VT As GlbBC.VarTable In itm.Tables
                                strList.Add(VT.Name)
                            Next
                            If strList.Count = 0 Then strList.Add("0")
                            Return strList
                        Else
                            strList.Add(itm.TempValue)
                            Return strList
                        End If
                    End If
                Next

                If strList.Count = 0 Then
                    strList.Add(GlbModelE.EMod.ModelVars.Temp)
                End If
                Return strList
            End Get
        End Property

#End Region

#Region "Solid Modification User Accessed Functions"
        ''' <summary>
        ''' Renames only when newName is non-empty and differs from name; otherwise nothing happens
        ''' and nothing is printed. A clash with an existing solid throws, and name syntax is
        ''' checked only when User.errorCheckName is set.
        ''' </summary>
        Public Sub modify_solid_name(ByVal name As String, ByVal newName As String)
            Dim sold As Solid = GlbModelE.EMod.Solid_GetByName(name)
            If newName <> "" And newName <> name Then
                If GlbModelE.EMod.Solid_Exists(newName) Then
                    Throw New ArgumentException("Solid with name < " & newName & " > already exists")
                Else
                    If GlbDefinition.User.errorCheckName Then
                        GlbDefinition.User.checkValidName(newName)
                    End If
                End If
                ' The undo string swaps the arguments, so replaying it renames the solid back.
                Dim cmdstr As String = "solid.modify_solid_name(" & newName & ", " & name & ")"
                GlbModelE.EMod.Solid_Rename(name, newName, sold)
                GlbDefinition.User.PrintUndoRedo(cmdstr)
                GlbDefinition.User.PrintCmd("solid.modify_solid_name(" & name & ", " & newName & ")", True)
                GlbDefinition.User.PrintComment("Solid < " & name & " > modified successfully", False)
            End If
        End Sub
        ''' <summary>
        ''' hidden is passed to SetHidden as received, and only the command and comment are printed
        ''' for this change.
        ''' </summary>
        Public Sub modify_solid_hidden(ByVal name As String, ByVal hidden As String)
            Dim sold As Solid = GlbModelE.EMod.Solid_GetByName(name)
            sold.SetHidden(hidden)
            GlbDefinition.User.PrintCmd("solid.modify_solid_hidden(" & name & ", " & hidden & ")", True)
            GlbDefinition.User.PrintComment("Solid < " & name & " > modified successfully", False)
        End Sub
        Public Sub modify_solid_include(ByVal name As String, ByVal include_ As String)
            Dim sold As Solid = GlbModelE.EMod.Solid_GetByName(name)
            ' The undo command captures the current Include value before it changes.
            Dim cmdstr As String = "solid.modify_solid_include(" & name & ", " & sold.Include & ")"
            ' Implicit String-to-Boolean conversion accepts text such as "True", "False" or a
            ' number; other text throws an InvalidCastException.
            Dim blnInclude As Boolean = include_
            ' Only a real change re-meshes the model through MeshProperties.mesh and prints
            ' anything.
            If blnInclude <> sold.Include Then
                sold.SetInclude(blnInclude)
                GlbModelE.EMod.MeshProperties.mesh()
                GlbDefinition.User.PrintUndoRedo(cmdstr)
                GlbDefinition.User.PrintCmd("solid.modify_solid_include(" & name & ", " & include_ & ")", True)
                GlbDefinition.User.PrintComment("Solid < " & name & " > modified successfully", False)
            End If
        End Sub
        Public Sub modify_solid_material(ByVal name As String, ByVal material As String)
            Dim sold As Solid = GlbModelE.EMod.Solid_GetByName(name)
            ' The old material name is recorded first so undo restores it. An empty material
            ' string makes the call a no-op; otherwise the material is found by name or created.
            Dim cmdstr As String = "solid.modify_solid_material(" & name & ", " & sold.mat.Name & ")"
            If material <> "" Then
                sold.SetMaterial(GlbDefinition.User.getMatFromNameOrCreateNew(material))
                GlbDefinition.User.PrintUndoRedo(cmdstr)
                GlbDefinition.User.PrintCmd("solid.modify_solid_material(" & name & ", " & material & ")", True)
                GlbDefinition.User.PrintComment("Solid < " & name & " > modified successfully", False)
            End If
        End Sub
        ''' <summary>
        ''' With samePosition False, each component block is converted from the old frame to the new
        ''' one via changeBlockCoordFrame. With True, only the solid's Coord name is reassigned and
        ''' the blocks are left untouched. The undo string omits samePosition, so replaying it uses
        ''' the default False.
        ''' </summary>
        Public Sub modify_solid_coordframe(ByVal Name_ As String, ByVal coordFrame As String, Optional ByVal samePosition As Boolean = False)
            Dim sold As Solid = GlbModelE.EMod.Solid_GetByName(Name_)
            Dim cmdstr As String = "solid.modify_solid_coordframe(" & Name_ & ", " & sold.Coord & ")"

            If samePosition = False Then
                ' Both frames are looked up by name in the model's CoordFrames before any block is
                ' changed.
                Dim NewCoord As GlbBlk.CoordFrame = GlbDefinition.User.getObjectFromList(coordFrame, GlbModelE.EMod.CoordFrames)
                Dim OldCoord As GlbBlk.CoordFrame = GlbDefinition.User.getObjectFromList(sold.Coord, GlbModelE.EMod.CoordFrames)
                For Each sblk As GlbBlk.Block In sold.Components.Values
                    sblk.changeBlockCoordFrame(OldCoord, NewCoord)
                Next
            Else
            End If
            sold.Coord = coordFrame
            GlbDefinition.User.PrintUndoRedo(cmdstr)
            GlbDefinition.User.PrintCmd("solid.modify_solid_coordframe(" & Name_ & ", " & coordFrame & ")", True)
            GlbDefinition.User.PrintComment("Solid < " & Name_ & " > modified successfully", False)
        End Sub
        Public Sub modify_solid_color(ByVal name As String, ByVal colorStr As String)
            Dim sold As Solid = GlbModelE.EMod.Solid_GetByName(name)
            ' Accepts either a color name or an ARGB value string.
            Dim clr As Color = GlbDefinition.User.getColorFromNameOrARGB(colorStr)
            sold.SetColor(clr)
            GlbDefinition.User.PrintCmd("solid.modify_solid_color(" & name & ", " & colorStr & ")", True)
            GlbDefinition.User.PrintComment("Solid < " & name & " > modified successfully", False)
        End Sub
        Public Sub modify_solid_temperature(ByVal name As String, ByVal tempStr As String)
            Dim sold As Solid = GlbModelE.EMod.Solid_GetByName(name)
            ' "ambient" and "fixed", in any letter case, are stored as an empty string. Any other
            ' non-empty text must pass IsNumeric, or the call throws before any block is changed.
            If tempStr.ToLower = ("ambient") OrElse tempStr.ToLower = ("fixed") Then
                tempStr = ""
            ElseIf tempStr <> "" Then
                If Not IsNumeric(tempStr) Then
                    Throw New Exception(tempStr & " is not a valid temperature value. Temperature value must be numeric or 'ambient' or blank")
                End If
            End If

            ' The temperature is kept as text on every component block, not on the solid. The
            ' printed command carries the normalized value, so "Ambient" is echoed as blank.
            For Each sblk As GlbBlk.Block In sold.Components.Values
                sblk.strInitTemp = tempStr
            Next
            GlbDefinition.User.PrintCmd("solid.modify_solid_temperature(" & name & ", " & tempStr & ")", True)
            GlbDefinition.User.PrintComment("Solid < " & name & " > modified successfully", False)
        End Sub
        Public Sub modify_solid_part(ByVal name As String, ByVal prtName As String, ByVal asmName As String)
            ' An existing part is used as is. A missing part in an existing assembly is created
            ' there. A missing assembly is created with create_assembly_and_part; then "Default"
            ' is fetched from it, and any other name is created as a new part.
            Dim prt As GlbAssembly.PaRtE = GlbDefinition.User.getPartFromName(prtName, asmName)
            If prt Is Nothing Then
                If GlbDefinition.User.ObjectExistsInList(asmName, GlbModelE.EMod.Assemblies) Then
                    prt = New GlbAssembly.PaRtE
                    prt.create_part(prtName, asmName, "")
                Else
                    Dim asm = New GlbAssembly.Assembly
                    asm.create_assembly_and_part(asmName, "")
                    If prtName <> "Default" Then
                        prt = New GlbAssembly.PaRtE
                        prt.create_part(prtName, asmName, "")
                    Else
                        prt = GlbDefinition.User.getPartFromName("Default", asmName)
                    End If
                End If
            End If
            Dim sold As Solid = Nothing
            ' The solid is checked only after part resolution, so a missing solid still leaves any
            ' newly created part or assembly in the model.
            If Not GlbModelE.EMod.Solid_Exists(name) Then
                Throw New Exception("Solid " & name & " not found")
            End If
            sold = GlbModelE.EMod.Solid_GetByName(name)

            ' Undo captures the current part and assembly names. The solid then leaves its old
            ' part's SOlids list and joins the new one, keeping PartPtr and both lists in step.
            Dim cmdstr As String = "solid.modify_solid_part(" & name & ", " & sold.PartPtr.Name & ", " & sold.PartPtr.AssemblyPtr.Name & ")"
            sold.PartPtr.SOlids.Remove(sold)
            sold.PartPtr = prt
            prt.SOlids.Add(sold)
            GlbDefinition.User.PrintUndoRedo(cmdstr)
            GlbDefinition.User.PrintCmd("solid.modify_solid_part(" & name & ", " & prtName & ", " & asmName & ")", True)
            GlbDefinition.User.PrintComment("Solid < " & name & " > modified successfully.", False)
        End Sub
        Public Sub move_solids(ByVal NamesStr As String, ByVal dX_ As String, ByVal dY_ As String, ByVal dZ_ As String, ByVal Coord_ As String, Optional ByVal Overwrite_ As String = "False")
            ' Undo negates each offset: unary minus converts the string to a number, so "5"
            ' appears as -5 in the text. Non-numeric offsets throw here, before anything moves.
            Dim cmStr As String = "solid.move_solids(" & NamesStr & ", " & -dX_ & ", " & -dY_ & ", " & -dZ_ & ", " & Coord_ & ")"

            ' Names are separated by single spaces; each must resolve through Solid_GetByName.
            Dim Names() = NamesStr.Split(" ")
            For i As Integer = 0 To Names.Length - 1
                Dim sol As Solid = GlbModelE.EMod.Solid_GetByName(Names(i))
                move(sol, dX_, dY_, dZ_, Coord_)
            Next

            ' The key point lists are re-sorted once, after all solids have moved.
            GlbModelE.EMod.MeshProperties.KeyPntsX.Sort(GlbKey.KeySort)
            GlbModelE.EMod.MeshProperties.KeyPntsY.Sort(GlbKey.KeySort)
            GlbModelE.EMod.MeshProperties.KeyPntsZ.Sort(GlbKey.KeySort)
            'Nb Keys can be added/modified/deleted with the Model Properties Form also.


            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            GlbDefinition.User.PrintUndoRedo(cmStr)
            GlbDefinition.User.PrintCmd("solid.move_solids(" & NamesStr & ", " & dX_ & ", " & dY_ & ", " & dZ_ & ", " & Coord_ & ")", True)
            GlbDefinition.User.PrintComment("Solids < " & NamesStr & " > modified successfully.", False)
        End Sub
        ''' <summary>
        ''' Moves one solid by offsets given in frame Coord_, which must be either the solid's own
        ''' frame or "Global". The solid's X1/Y1/Z1 (and X2/Y2/Z2 for Solid_Basic) stay in its own
        ''' frame, while its blocks are shifted in Global coordinates.
        ''' </summary>
        Public Sub move(ByRef sol As Solid, ByVal dX_ As String, ByVal dY_ As String, ByVal dZ_ As String, ByVal Coord_ As String)
            Dim blk As New GlbBlk.Block
            ' Same frame: the string offsets are added directly after implicit numeric conversion;
            ' e.g. X1 = 1 with dX_ "0.5" gives 1.5.
            If sol.Coord = Coord_ Then
                sol.X1 += dX_
                sol.Y1 += dY_
                sol.Z1 += dZ_
                If TypeOf sol Is Solid_Basic Then
                    DirectCast(sol, Solid_Basic).X2 += dX_
                    DirectCast(sol, Solid_Basic).Y2 += dY_
                    DirectCast(sol, Solid_Basic).Z2 += dZ_
                End If
            ElseIf Coord_ = "Global" Then
                ' Global offsets are rewritten into the solid's own frame before use: the offset
                ' from the frame origin is converted from Global to local.
                Dim cpdx As Double, cpdy As Double, cpdz As Double
                Dim localCoord As GlbBlk.CoordFrame = GlbDefinition.User.getObjectFromList(sol.Coord, GlbModelE.EMod.CoordFrames)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(localCoord.X + dX_, localCoord.Y + dY_, localCoord.Z + dZ_, localCoord, cpdx, cpdy, cpdz)
                sol.X1 += cpdx
                sol.Y1 += cpdy
                sol.Z1 += cpdz
                If TypeOf sol Is Solid_Basic Then
                    DirectCast(sol, Solid_Basic).X2 += cpdx
                    DirectCast(sol, Solid_Basic).Y2 += cpdy
                    DirectCast(sol, Solid_Basic).Z2 += cpdz
                End If
            Else
                ' Any other frame throws before the solid or its blocks are changed.
                Throw New Exception("Invalid Coordinate Frame to move w/ respect to")
            End If

            ' Blocks are in Global, so they are shifted by the offsets converted from Coord_ to
            ' Global.
            Dim tmpCoord As GlbBlk.CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, GlbModelE.EMod.CoordFrames)
            Dim tmpdx As Double = dX_, tmpdy As Double = dY_, tmpdz As Double = dZ_
            ' Converts the offsets in place from Coord_ into Global, so the blocks move by the
            ' same displacement as the solid's own coordinates.
            GlbBlk.Block.getMoveValuesFromCoordFrame(tmpdx, tmpdy, tmpdz, tmpCoord)
            For Each blk In sol.Components.Values
                ' Each block is rebuilt from its user coordinates plus the global offset. Both
                ' ends of each axis move by the same amount, so block sizes are unchanged.
                blk.setGlobalBlockDimensions(blk.X1user + tmpdx, blk.X2user + tmpdx, blk.Y1user + tmpdy, blk.Y2user + tmpdy, blk.Z1user + tmpdz, blk.Z2user + tmpdz, True)
            Next
        End Sub
        ''' <summary>
        ''' Dispatches on the runtime type to the matching subclass Copy, passing every argument
        ''' through. The first matching TypeOf test wins, and a solid of any other type is not
        ''' copied. No redraw or printing happens here.
        ''' </summary>
        Public Sub Copy_Solid(ByVal xTrans As String, ByVal yTrans As String, ByVal zTrans As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            If TypeOf Me Is Cuboid Then
                DirectCast(Me, Cuboid).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is Enclosure Then
                DirectCast(Me, Enclosure).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is Prism Then
                DirectCast(Me, Prism).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is Solid_UserDefined Then
                DirectCast(Me, Solid_UserDefined).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is Solid_Imported Then
                DirectCast(Me, Solid_Imported).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CopyBCs_, newPrtName, newAsmName)
            End If
        End Sub
        ''' <summary>
        ''' Copies several space-separated solids with the same translation, count and frame.
        ''' CopyBCs_ is text converted with CBool, and the copies get empty part and assembly names.
        ''' </summary>
        Public Sub copy_solids(ByVal NamesStr As String, ByVal xTrans As String, ByVal yTrans As String, ByVal zTrans As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As String = "False")
            Dim Names() = NamesStr.Split(" ")
            ' Paired with decMultiFuncLevel after the loop, so the subclass Copy calls run between
            ' the two; the redraw and printing come after the level is lowered again.
            GlbDefinition.User.incMultiFuncLevel()
            For i As Integer = 0 To Names.Length - 1
                Dim name As String = Names(i)
                Dim sol As Solid = GlbModelE.EMod.Solid_GetByName(name)
                If TypeOf sol Is Cuboid Then
                    DirectCast(sol, Cuboid).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CBool(CopyBCs_), "", "")
                ElseIf TypeOf sol Is Enclosure Then
                    DirectCast(sol, Enclosure).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CBool(CopyBCs_), "", "")
                ElseIf TypeOf sol Is Prism Then
                    DirectCast(sol, Prism).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CBool(CopyBCs_), "", "")
                ElseIf TypeOf sol Is Solid_UserDefined Then
                    DirectCast(sol, Solid_UserDefined).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CBool(CopyBCs_), "", "")
                ElseIf TypeOf sol Is Solid_Imported Then
                    DirectCast(sol, Solid_Imported).Copy(xTrans, yTrans, zTrans, Copies, Coord_, Overwrite_, CBool(CopyBCs_), "", "")

                End If
            Next
            GlbDefinition.User.decMultiFuncLevel()
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
            GlbDefinition.User.PrintCmd("solid.copy_solids(" & NamesStr & ", " & xTrans & ", " & yTrans & ", " & zTrans & ", " & Copies & ", " & Coord_ & ", " & Overwrite_ & ", " & CopyBCs_ & ")", True)
            GlbDefinition.User.PrintComment("Solids < " & NamesStr & " > copied successfully.", False)
        End Sub
        ''' <summary>
        ''' Gives newSol the same BC objects as oldSol, not copies, so later edits to a BC reach
        ''' both solids. A BCwSolsBlks also gains newSol in its Solids list, but only when it
        ''' targets whole solids; block-based ones are left to CopyBlockAndSurfaceBCs.
        ''' </summary>
        Public Sub CopySolidBCs(ByVal oldSol As Solid, ByVal newSol As Solid)
            For Each bc As GlbBC.BC In oldSol.BCList
                newSol.BCList.Add(bc)
                If TypeOf bc Is GlbBC.BCwSolsBlks Then
                    Dim bcsb As GlbBC.BCwSolsBlks = DirectCast(bc, GlbBC.BCwSolsBlks)
                    If bcsb.blnBlocks = False Then
                        bcsb.Solids.Add(newSol)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Adds the new block to each of the old block's BCs and to the BCs of each of its six
        ''' surfaces, sharing the same BC objects. Each BC's block or surface list is extended
        ''' according to its type, and the first matching TypeOf branch wins. A BC of any other type
        ''' is only added to the new block's BCList.
        ''' </summary>
        Public Sub CopyBlockAndSurfaceBCs(ByVal oldBlk As GlbBlk.Block, ByVal newBlk As GlbBlk.Block)
            Dim bc As GlbBC.BC
            For Each bc In oldBlk.BCList
                newBlk.BCList.Add(bc)
                If TypeOf bc Is GlbBC.BCwBlocks Then
                    DirectCast(bc, GlbBC.BCwBlocks).Blocks.Add(newBlk)
                ElseIf TypeOf bc Is GlbBC.BCwRegion Then
                    DirectCast(bc, GlbBC.BCwRegion).Blocks.Add(newBlk)
                ElseIf TypeOf bc Is GlbBC.BCwSolsBlks Then
                    If DirectCast(bc, GlbBC.BCwSolsBlks).blnBlocks Then
                        DirectCast(bc, GlbBC.BCwSolsBlks).Blocks.Add(newBlk)
                    End If
                ElseIf TypeOf bc Is GlbBC.BCwPtSurfBlk Then
                    DirectCast(bc, GlbBC.BCwPtSurfBlk).Blocks.Add(newBlk)
                End If
            Next
            ' BSurfaces_array is indexed 1 to 6, and surface i of the old block maps to surface i
            ' of the new block, which must already exist.
            For i As Integer = 1 To 6
                Dim bSurf As GlbSurface.Surface = DirectCast(oldBlk.BSurfaces_array(i), GlbSurface.Surface)
                For Each bc In bSurf.BCList
                    newBlk.BSurfaces_array(i).BCList.Add(bc)
                    If TypeOf bc Is GlbBC.BCwSurfs Then
                        DirectCast(bc, GlbBC.BCwSurfs).TSurfaces.Add(newBlk.BSurfaces_array(i))
                    ElseIf TypeOf bc Is GlbBC.BCwRegion Then
                        DirectCast(bc, GlbBC.BCwRegion).TSurfaces.Add(newBlk.BSurfaces_array(i))
                    ElseIf TypeOf bc Is GlbBC.BCwPtSurfBlk Then
                        DirectCast(bc, GlbBC.BCwPtSurfBlk).Surfaces.Add(newBlk.BSurfaces_array(i))
                    End If
                Next
            Next

        End Sub

#End Region

    End Class
End Module
