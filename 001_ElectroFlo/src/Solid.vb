' Maintains the shared behaviour of solids in the geometry model. Each solid owns a dictionary of
' blocks, back-links to the groups and the part holding it, and a list of boundary conditions.
' Creation goes through Create_solid_helper or create_geometry_fromDB, which resolve the part and
' material, register the solid in EMod's solid list and add it to the part's SOlids list. Deletion
' runs that path in reverse: it detaches boundary conditions from the solid, its blocks and their
' six surfaces, then deletes the blocks and unlinks groups, part, sensors and the project list.
' Visibility and inclusion changes are pushed to each component block. retranslate_solids rebuilds
' a multi-block solid's 3D blocks as boxes on the mesh key-point grid.
Option Explicit On

Partial Module GlbGeom
    Partial Public Class Solid
        Inherits GlbDefinition.EFlo_Object

        Public Coord As String = ""
        ''' <summary>
        ''' Material resolved by the creation routines; when no colour name is given at creation,
        ''' the solid takes this material's colour.
        ''' </summary>
        Dim _mat As GlbMat.MaterialE 'Material Used

        ''' <summary>
        ''' Blocks making up the solid, keyed by integer; SetHidden, SetInclude, Delete and
        ''' retranslate_solids all walk its values.
        ''' </summary>
        Public Components As New Dictionary(Of Integer, GlbBlk.Block) 'List with all Components of Solid
        ''' <summary>
        ''' Back-references kept so Delete can remove this solid from each group's Solids list
        ''' before clearing this list.
        ''' </summary>
        Public GroupList As New Generic.List(Of GlbGroup.Group) 'List of groups containing the solid
        ''' <summary>
        ''' Set at creation after the solid is added to the part's SOlids list; Delete removes it
        ''' from that list through this pointer and then resets it to Nothing.
        ''' </summary>
        Public PartPtr As GlbAssembly.PaRtE 'Pointer to the Part containing this solid
        ''' <summary>
        ''' Starts as the drawing default and keeps that value if a colour name given at creation
        ''' cannot be resolved.
        ''' </summary>
        Dim _Color As System.Drawing.Color = GlbDrawE.DefaultColor
        Dim _Include As Boolean = True
        Dim _Hidden As Boolean = False
        ''' <summary>
        ''' Parsed with CBool from the creation argument, so it takes strings such as "True" or
        ''' "False".
        ''' </summary>
        Public Overwrite As Boolean
        ''' <summary>
        ''' Boundary conditions attached to the solid as a whole; Delete walks it backwards while
        ''' removing each association.
        ''' </summary>
        Public BCList As New Generic.List(Of GlbBC.BC)

        'Coordinates of first corner
        Public X1 As Double = 0
        Public Y1 As Double = 0
        Public Z1 As Double = 0

        ''' <summary>
        ''' Set from the optional ImportFileName_ argument, so it is empty unless a file name was
        ''' passed at creation.
        ''' </summary>
        Public ImportFilePath As String
        Public is2D As Boolean

        ''' <summary>
        ''' Does nothing when the requested state equals the current one. Otherwise each component
        ''' block is hidden or redrawn on the drawing control, using the 2D or 3D call according to
        ''' the block's direction2D and naming the object by the block's ToString text.
        ''' </summary>
        Public Sub SetHidden(ByVal hide As Boolean)
            If hide <> _Hidden Then
                _Hidden = hide

                If hide Then
                    For Each blk In Components.Values
                        If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                            frmDraw3D.OGLControl.Hide3DObject(blk.ToString)
                        Else
                            frmDraw3D.OGLControl.Hide2DObject(blk.ToString)
                        End If
                    Next
                Else
                    For Each blk In Components.Values
                        If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                            frmDraw3D.OGLControl.Draw3DObject(blk.ToString)
                        Else
                            frmDraw3D.OGLControl.Draw2DObject(blk.ToString)
                        End If
                    Next
                End If
            End If

        End Sub

        ''' <summary>
        ''' Returns the inclusion flag set by SetInclude or by Create_solid_helper.
        ''' </summary>
        Public Function Include() As Boolean
            Return _Include
        End Function

        ''' <summary>
        ''' Acts only on a change of state. Including re-includes each block and rebuilds its 3D
        ''' object, and excluding does the reverse, so the blocks stay in step with the solid's
        ''' flag.
        ''' </summary>
        Public Sub SetInclude(ByVal include As Boolean)
            If include <> _Include Then
                _Include = include

                If include Then
                    For Each blk In Components.Values
                        blk.includeBlock()
                        blk.MakeIn3D()
                    Next
                Else
                    For Each blk In Components.Values
                        blk.unincludeBlock()
                        blk.DeleteFrom3D()
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Writes to the ByRef outputs the midpoint of the bounds of the solid passed in, which
        ''' need not be this instance; for example, Xmin 2 and Xmax 6 give outX 4.
        ''' </summary>
        Public Sub getSolidCenterLocation(ByVal sol As Solid, ByRef outX As Double, ByRef outY As Double, ByRef outZ As Double)
            outX = (sol.Xmin + sol.Xmax) / 2
            outY = (sol.Ymin + sol.Ymax) / 2
            outZ = (sol.Zmin + sol.Zmax) / 2
        End Sub


        ''' <summary>
        ''' Smallest of the three absolute extents. The comparisons are strict, so ties keep the
        ''' earlier axis in the order Z, Y, X; extents X 2, Y 2 and Z 5 give 2, taken from Y.
        ''' </summary>
        Public ReadOnly Property SmallestDimVal() As Double
            Get
                Dim outvalue As Double = Math.Abs(Zmax - Zmin)
                Dim temp As Double = Math.Abs(Ymax - Ymin)
                If temp < outvalue Then outvalue = temp
                temp = Math.Abs(Xmax - Xmin)
                If temp < outvalue Then outvalue = temp

                Return outvalue
            End Get
        End Property

        ''' <summary>
        ''' Lower bound on the axis chosen by the same Z, Y, X tie rule as SmallestDimVal; with
        ''' extents X 2, Y 2 and Z 5 it returns Ymin. Here outvalue only drives the choice and is
        ''' not returned.
        ''' </summary>
        Public ReadOnly Property SmallestDirMin() As Double
            Get
                Dim diroutmin As Double = Zmin

                Dim outvalue As Double = Math.Abs(Zmax - Zmin)
                Dim temp As Double = Math.Abs(Ymax - Ymin)
                If temp < outvalue Then
                    outvalue = temp
                    diroutmin = Ymin
                End If

                temp = Math.Abs(Xmax - Xmin)
                If temp < outvalue Then
                    outvalue = temp
                    diroutmin = Xmin
                End If

                Return diroutmin
            End Get
        End Property

        ''' <summary>
        ''' Negative-direction plane of the thinnest axis, chosen exactly as in SmallestDirMin so
        ''' the two agree; Zneg is returned when Z is thinnest or all three extents tie.
        ''' </summary>
        Public ReadOnly Property SmallestDir() As PlnDirEnum
            Get
                Dim dirout As PlnDirEnum = PlnDirEnum.Zneg

                Dim outvalue As Double = Math.Abs(Zmax - Zmin)
                Dim temp As Double = Math.Abs(Ymax - Ymin)
                If temp < outvalue Then
                    outvalue = temp
                    dirout = PlnDirEnum.Yneg
                End If

                temp = Math.Abs(Xmax - Xmin)
                If temp < outvalue Then
                    outvalue = temp
                    dirout = PlnDirEnum.Xneg
                End If

                Return dirout
            End Get
        End Property
        ''' <summary>
        ''' Name is inherited and stays empty until a creation routine assigns it.
        ''' </summary>
        Public Sub New()
            Name = ""
        End Sub

        ''' <summary>
        ''' Looks the solid up by name and hands it to its subtype's own delete routine. The plain
        ''' Solid test must stay last, because TypeOf ... Is Solid also matches every subclass and
        ''' would bypass their specific handling. After deletion the model is remeshed and the
        ''' current geometry cleared, and then the command is logged.
        ''' </summary>
        Public Sub delete_solid(ByVal Name_ As String)
            User.incMultiFuncLevel()
            Dim sol As Solid = EMod.Solid_GetByName(Name_)

            If TypeOf (sol) Is GlbGeom.Cuboid Then
                CType(sol, GlbGeom.Cuboid).delete_cuboid(Name_)
            ElseIf TypeOf (sol) Is GlbGeom.Enclosure Then
                CType(sol, GlbGeom.Enclosure).delete_enclosure(Name_)
            ElseIf TypeOf (sol) Is GlbGeom.Prism Then
                CType(sol, GlbGeom.Prism).delete_prism(Name_)
            ElseIf TypeOf (sol) Is GlbGeom.Solid_UserDefined Then
                CType(sol, GlbGeom.Solid_UserDefined).delete_userdef(Name_)
            ElseIf TypeOf (sol) Is GlbGeom.Solid_Imported Then
                CType(sol, GlbGeom.Solid_Imported).Delete()
            ElseIf TypeOf (sol) Is GlbGeom.Solid Then
                sol.Delete()
            End If

            EMod.MeshProperties.mesh()
            CurrentGeometry.Clear()
            User.decMultiFuncLevel()
            User.PrintCmd("solid.delete_solid(" & Name_ & ")", True)
            User.PrintComment("Solid " & Name_ & "deleted successfully", False)
        End Sub
        ''' <summary>
        ''' Names are separated by spaces, and RemoveEmptyEntries lets repeated spaces through. Each
        ''' solid goes straight to the base Delete rather than through delete_solid's subtype
        ''' dispatch. The mesh is rebuilt once after all deletions rather than once per solid.
        ''' </summary>
        Public Sub delete_solids(ByVal NamesStr_ As String)
            User.incMultiFuncLevel()
            Dim Names() As String = NamesStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

            For i As Integer = 0 To Names.Length - 1
                EMod.Solid_GetByName(Names(i)).Delete()
            Next

            EMod.MeshProperties.mesh()
            CurrentGeometry.Clear()
            User.decMultiFuncLevel()
            User.PrintCmd("solid.delete_solids(" & NamesStr_ & ")", True)
            User.PrintComment("Solids " & NamesStr_ & " deleted successfully", False)
        End Sub

        ''' <summary>
        ''' Detaches everything that refers to the solid before removing it from the model. Boundary
        ''' conditions are released first, while the blocks and surfaces still exist; then the
        ''' blocks are deleted, and finally the group, part, sensor and project links are dropped.
        ''' </summary>
        Protected Sub Delete()
            User.incMultiFuncLevel()

            'Remove Solid Element from Boundary Condition association
            Dim bc As GlbBC.BC
            ' Walked from the end so indices stay valid if remove_bc_sol_assoc takes the entry out
            ' of this same list.
            For i = BCList.Count - 1 To 0 Step -1
                bc = BCList(i)
                remove_bc_sol_assoc(bc)
            Next

            For Each blk As GlbBlk.Block In Components.Values 'iterate on each block of the solid
                'Remove Block Element From Boundary Condition(with temperature region) Association
                For i = blk.BCList.Count - 1 To 0 Step -1
                    bc = blk.BCList(i)
                    ' Temperature is tested before the generic block-holding BC types, so
                    ' temperature regions get their own removal routine even if they also derive
                    ' from those types.
                    If TypeOf (bc) Is BCTemp.Temperature Then
                        remove_temp_region_assoc(bc, blk)
                    ElseIf TypeOf (bc) Is GlbBC.BCwBlocks Then
                        remove_bc_blk_assoc(bc, blk)
                    ElseIf TypeOf (bc) Is GlbBC.BCwSolsBlks Then
                        remove_bc_blk_assoc(bc, blk)
                    End If
                Next

                'Remove Block Element From Boundary Condition Association
                For s = 1 To 6
                    ' Surfaces are read from indices 1 to 6, one per block face.
                    Dim surf As GlbSurface.Surface = blk.BSurfaces_array(s)
                    For i = surf.BCList.Count - 1 To 0 Step -1
                        bc = surf.BCList(i)
                        If TypeOf (bc) Is BCTemp.Temperature Then
                            remove_temp_region_assoc(bc, blk)
                        ElseIf TypeOf (bc) Is BCHeatExchanger.HeatExchanger Then
                            remove_heatex_region_assoc(bc, blk)
                        ElseIf TypeOf (bc) Is GlbBC.BCwSurfs Then
                            remove_bc_surf_assoc(DirectCast(bc, GlbBC.BCwSurfs), surf)
                        ElseIf TypeOf (bc) Is GlbBC.BCwPtSurfBlk Then
                            remove_bc_surf_assoc(DirectCast(bc, GlbBC.BCwPtSurfBlk), surf)
                        Else
                            ' A BC type without a matching case only produces a warning, and the
                            ' loop moves on to the next entry.
                            User.PrintWarn("Solid Delete - case for " & bc.GetType().Name & " pointer removal not implemented.")
                        End If
                    Next
                Next
            Next

            'Delete Blocks
            Dim blks As New List(Of GlbBlk.Block)
            ' Blocks are copied out first, because deleting while enumerating the dictionary would
            ' throw if Block.Delete removes the block from Components.
            For Each blk In Components.Values
                blks.Add(blk)
            Next
            For i = blks.Count - 1 To 0 Step -1
                blks(i).Delete()
            Next

            For i = GroupList.Count - 1 To 0 Step -1 'Deletes solid from group if it is under one
                GroupList(i).Solids.Remove(Me)
            Next

            ' Cleared after the loop so the solid keeps no back-references to the groups it has
            ' left.
            GroupList.Clear()

            'Take Solid Element Off Part
            PartPtr.SOlids.Remove(Me)
            ' Reset so the solid no longer points at the part whose list it has just left.
            PartPtr = Nothing

            'Remove Solid from Sensors Solids List
            If EMod.SensorsSolids.Contains(Me) Then
                EMod.SensorsSolids.Remove(Me)
            End If

            'Remove solid from project solids list
            EMod.Solid_Remove(Me)

            User.decMultiFuncLevel()
            ' Flags the tree view for a later refresh instead of rebuilding it here.
            User.TreeViewNeedsUpdate = True
        End Sub

        ''' <summary>
        ''' Fills a new solid from string arguments and registers it. The duplicate-name and
        ''' validity checks run only when User.errorCheckName is set. Boolean and coordinate strings
        ''' go through CBool and CDbl, so malformed text throws before the solid is added to the
        ''' model. The material is found by name or created, and an empty Coord_ becomes Global.
        ''' </summary>
        Public Sub Create_solid_helper(ByVal Name_ As String, ByVal Coord_ As String, ByVal mat_ As String, ByVal PartName_ As String, ByVal ColorName_ As String, ByVal AsmName_ As String, ByVal Include_ As String, ByVal Hidden_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal Overwrite_ As String, ByVal Priority_ As String, Optional ByVal ImportFileName_ As String = "", Optional ByVal is2D_ As Boolean = False)
            'Check command arguments
            Dim part As GlbAssembly.PaRtE = Nothing
            If User.errorCheckName = True Then
                If EMod.Solid_Exists(Name_) = True Then Throw New System.ArgumentException("Name already exists")
                User.checkValidName(Name_)
            End If

            Name = Name_
            part = User.getPartFromName(PartName_, AsmName_)
            _Hidden = CBool(Hidden_)
            If Coord_ = "" Then Coord_ = "Global"
            Coord = Coord_
            _Include = CBool(Include_)
            X1 = CDbl(X1_)
            Y1 = CDbl(Y1_)
            Z1 = CDbl(Z1_)
            is2D = is2D_
            _mat = User.getMatFromNameOrCreateNew(mat_)

            ' An empty colour name takes the material's colour. When a given name cannot be
            ' resolved, the exception is swallowed and _Color keeps its prior value, which for a
            ' new solid is the drawing default.
            If ColorName_ = "" Then
                _Color = mat.Color
            Else
                Try
                    _Color = User.getColorFromNameOrARGB(ColorName_)
                Catch ex As Exception
                End Try
            End If

            Overwrite = CBool(Overwrite_)

            'Put geometry in model
            If CBool(Overwrite_) Then
                If Priority_ <> "" Then
                    EMod.Solid_Insert(CInt(Priority_), Me)
                Else
                    EMod.Solid_Add(Me)
                End If
            Else
                If Priority_ <> "" Then
                    EMod.Solid_Insert(CInt(Priority_), Me)
                Else
                    EMod.Solid_Add(Me) 'Add object to solid list in model
                End If
            End If

            'Assign parent and child properties between part and geometry
            part.SOlids.Add(Me)
            PartPtr = part

            'Import file path
            ImportFilePath = ImportFileName_

            User.TreeViewNeedsUpdate = True
        End Sub

        ''' <summary>
        ''' Loads a solid from stored values. Unlike Create_solid_helper, it always runs the
        ''' duplicate-name check and takes Coord_ as given. The material is resolved in three steps:
        ''' the model's materials first, then the global library converted with MatGlb2Mod, and
        ''' finally a new material named SolidMat_ added to the model.
        ''' </summary>
        Public Sub create_geometry_fromDB(ByVal Type_ As String, ByVal Name_ As String, ByVal Coord_ As String, ByVal SolidMat_ As String, ByVal dimType_ As String, ByVal Hidden_ As String, ByVal AsmName_ As String, ByVal PartName_ As String)
            Dim part As GlbAssembly.PaRtE = Nothing
            If EMod.Solid_Exists(Name_) = True Then Throw New System.Exception("Name already exists")
            part = User.getPartFromName(PartName_, AsmName_)

            _Hidden = CBool(Hidden_)
            Name = Name_
            Coord = Coord_

            ' The GoTo jumps past the later lookups and the fallback creation as soon as a name
            ' matches, so the first match wins.
            For i = 0 To EMod.Materials_Model.Count - 1
                If SolidMat_ = EMod.Materials_Model(i).Name Then
                    _mat = EMod.Materials_Model(i)
                    GoTo BelowForLoop
                End If
            Next i

            For i = 0 To GlbMat.Materials.Count - 1
                If SolidMat_ = GlbMat.Materials(i).Name Then
                    _mat = GlbMat.Materials(i).MatGlb2Mod(i)
                    GoTo BelowForLoop
                End If
            Next i

            ' Fallback when no material of that name exists: an otherwise blank material is
            ' created and added to the model, so later lookups by this name find it in the model
            ' list.
            Dim mat As New GlbMat.MaterialE
            mat.Name = SolidMat_
            EMod.Materials_Model.Add(mat)
            _mat = mat

BelowForLoop:
            'Put Solid Element in Model 
            EMod.Solid_Add(Me)

            'Assign parent and child properties between part and geometry
            part.SOlids.Add(Me)
            PartPtr = part
        End Sub

        ''' <summary>
        ''' Each solid retranslates itself, and the model is redrawn once after the loop rather than
        ''' once per solid.
        ''' </summary>
        Public Sub retranslate_all_solids()
            User.incMultiFuncLevel()
            For Each sol In EMod.Solids
                sol.ReTranslate()
            Next

            Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
            User.decMultiFuncLevel()
            User.PrintCmd("solid.retranslate_all_solids()", True)
            User.PrintComment("All solids retranslated successfully", False)
        End Sub
        ''' <summary>
        ''' For each named solid with more than one component, the method marks its blocks on the
        ''' cells between mesh key points, splits the filled cells into boxes, and replaces the
        ''' solid's 3D blocks with one new block per box. Solids with a single component are left
        ''' untouched. The model is drawn once after all names are processed.
        ''' </summary>
        Public Sub retranslate_solids(ByVal NameStr_ As String)
            Dim Names() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            User.incMultiFuncLevel()

            For n As Integer = 0 To Names.Length - 1
                Dim solNm As String = Names(n)
                Dim sol As Solid = EMod.Solid_GetByName(solNm)


                If sol.Components.Count > 1 Then

                    'Get Region defined by the solid bounds
                    Dim rg As New Generic.List(Of Region)
                    Dim EndX1 As Double = sol.Xmin
                    Dim EndX2 As Double = sol.Xmax
                    Dim EndY1 As Double = sol.Ymin
                    Dim EndY2 As Double = sol.Ymax
                    Dim EndZ1 As Double = sol.Zmin
                    Dim EndZ2 As Double = sol.Zmax

                    ' Bounds are mapped to key-point indices. The max indices subtract 1 so they
                    ' address the last cell rather than the closing key point. For example, Xmin
                    ' at key 3 and Xmax at key 7 give idxXmin 3, idxXmax 6 and RowsX 3, and
                    ' AreaArray indices 0 to 3 then cover the four cells between keys 3 and 7.
                    Dim idxXmin As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(User.getKeyPtOfLocation(EndX1, EMod.MeshProperties.KeyPntsX)) 'idx of minimum in x 
                    Dim idxXmax As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(User.getKeyPtOfLocation(EndX2, EMod.MeshProperties.KeyPntsX)) - 1 'idx of maximum in x
                    Dim idxYmin As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(User.getKeyPtOfLocation(EndY1, EMod.MeshProperties.KeyPntsY)) 'idx of minimum in y
                    Dim idxYmax As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(User.getKeyPtOfLocation(EndY2, EMod.MeshProperties.KeyPntsY)) - 1 'idx of maximum in y
                    Dim idxZmin As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(User.getKeyPtOfLocation(EndZ1, EMod.MeshProperties.KeyPntsZ)) 'idx of minimum in z
                    Dim idxZmax As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(User.getKeyPtOfLocation(EndZ2, EMod.MeshProperties.KeyPntsZ)) - 1 'idx of maximum in z

                    Dim RowsX As Integer = idxXmax - idxXmin
                    Dim RowsY As Integer = idxYmax - idxYmin
                    Dim RowsZ As Integer = idxZmax - idxZmin

                    ' VB array bounds are inclusive upper bounds, so each axis holds Rows+1 cells.
                    ' Every cell starts at 0, meaning empty.
                    Dim AreaArray(RowsX, RowsY, RowsZ) As Short

                    'Insert the blocks in the Array 
                    For Each blk As GlbBlk.Block In sol.Components.Values  'iterate through the blocks
                        ' Cell indices are relative to the solid's minimum key index. A block
                        ' spanning keys 4 to 6 with idxXmin 3 marks cells 1 and 2, and cells
                        ' covered by several blocks are simply marked again.
                        For xi As Integer = blk.getX1KeyIndex - idxXmin To blk.getX2KeyIndex - idxXmin - 1
                            For yi As Integer = blk.getY1KeyIndex - idxYmin To blk.getY2KeyIndex - idxYmin - 1
                                For zi As Integer = blk.getZ1KeyIndex - idxZmin To blk.getZ2KeyIndex - idxZmin - 1
                                    AreaArray(xi, yi, zi) = CShort(-1)
                                Next
                            Next
                        Next
                    Next

                    Dim Flgdist As Boolean = False
                    Dim MinxIdx As Integer
                    Dim MaxxIdx As Integer
                    Dim MinyIdx As Integer
                    Dim MaxyIdx As Integer
                    Dim MinzIdx As Integer
                    Dim MaxzIdx As Integer

                    ' Identify the largest rectangular zone in the 3D area 
                    Dim x As Integer
                    Dim y As Integer
                    Dim z As Integer

                    ' Scans the cells in x, y, z order. The first filled cell seeds a box, which
                    ' is grown along x, then y, then z, and every cell taken is reset to 0 so no
                    ' cell joins two boxes. The result is a set of disjoint boxes covering the
                    ' filled cells, not necessarily the fewest possible.
                    For x = 0 To AreaArray.GetUpperBound(0) 'Starting index for x dimension
                        For y = 0 To AreaArray.GetUpperBound(1) 'Starting index for y dimension
                            For z = 0 To AreaArray.GetUpperBound(2) 'Starting index for z dimension
                                If AreaArray(x, y, z) <> 0 Then
                                    AreaArray(x, y, z) = 0
                                    MinxIdx = x

                                    MinyIdx = y

                                    MinzIdx = z
                                    MaxxIdx = x
                                    MaxyIdx = y
                                    MaxzIdx = z

                                    Dim i As Integer
                                    Dim j As Integer
                                    Dim k As Integer

                                    ' Extends the box along x while cells are filled, clearing
                                    ' each cell as it is taken.
                                    For i = x + 1 To AreaArray.GetUpperBound(0) 'Compute Maximum i index
                                        If AreaArray(i, y, z) = 0 Then
                                            Exit For
                                        End If
                                        MaxxIdx = i
                                        AreaArray(i, y, z) = 0
                                    Next

                                    Flgdist = False

                                    ' A new y row is accepted only if every cell across
                                    ' MinxIdx..MaxxIdx is filled. The whole row is checked before
                                    ' any of it is cleared, and Flgdist is reset on exit so the z
                                    ' pass starts clear.
                                    For j = y + 1 To AreaArray.GetUpperBound(1) 'Compute Maximum j index
                                        For xg = MinxIdx To MaxxIdx
                                            If AreaArray(xg, j, z) = 0 Then
                                                Flgdist = True
                                                Exit For
                                            End If
                                        Next

                                        If Flgdist = True Then
                                            Flgdist = False
                                            Exit For
                                        End If
                                        MaxyIdx = j

                                        For xg = MinxIdx To MaxxIdx
                                            AreaArray(xg, j, z) = 0
                                        Next
                                    Next

                                    ' Same rule in z: a whole x-by-y slab must be filled before
                                    ' MaxzIdx advances and the slab is cleared.
                                    For k = z + 1 To AreaArray.GetUpperBound(2) 'Compute Maximum k index

                                        For yg = MinyIdx To MaxyIdx

                                            For xg = MinxIdx To MaxxIdx
                                                If AreaArray(xg, yg, k) = 0 Then
                                                    Flgdist = True
                                                    Exit For
                                                End If
                                            Next

                                            If Flgdist = True Then
                                                Exit For
                                            End If
                                        Next

                                        If Flgdist = True Then
                                            Flgdist = False
                                            Exit For
                                        End If
                                        MaxzIdx = k
                                        For yg = MinyIdx To MaxyIdx
                                            For xg = MinxIdx To MaxxIdx
                                                AreaArray(xg, yg, k) = 0
                                            Next
                                        Next
                                    Next

                                    ' Cell indices become coordinates: the lower face uses the key
                                    ' point at the min cell, and the upper face uses the key point
                                    ' after the max cell. With idxXmin 3 and cells 1 to 2, Xzmin
                                    ' comes from key 4 and XZmax from key 6.
                                    Dim Xzmin As Double = EMod.MeshProperties.KeyPntsX(MinxIdx + idxXmin).XK
                                    Dim XZmax As Double = EMod.MeshProperties.KeyPntsX(MaxxIdx + idxXmin + 1).XK
                                    Dim Yzmin As Double = EMod.MeshProperties.KeyPntsY(MinyIdx + idxYmin).XK
                                    Dim YZmax As Double = EMod.MeshProperties.KeyPntsY(MaxyIdx + idxYmin + 1).XK
                                    Dim Zzmin As Double = EMod.MeshProperties.KeyPntsZ(MinzIdx + idxZmin).XK
                                    Dim ZZmax As Double = EMod.MeshProperties.KeyPntsZ(MaxzIdx + idxZmin + 1).XK

                                    Dim Reg1 As New Region(Xzmin, Yzmin, Zzmin, XZmax, YZmax, ZZmax)
                                    rg.Add(Reg1)

                                End If
                            Next
                        Next
                    Next

                    'Create Blocks from Regions
                    Dim BlocksList As New Generic.List(Of GlbBlk.Block)
                    ' Only 3D blocks are collected for removal, so 2D components survive the
                    ' rebuild.
                    For Each blk As GlbBlk.Block In sol.Components.Values
                        If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                            BlocksList.Add(blk)
                        End If
                    Next

                    For i2 = BlocksList.Count - 1 To 0 Step -1
                        BlocksList(i2).Delete()
                    Next

                    Dim blkNm As String = 0
                    ' Each box becomes a block created under the solid's name, with its bounds
                    ' passed as strings.
                    For Each reg1 In rg

                        Dim block As New GlbBlk.Block
                        block.create_block(sol.Name, blkNm, CStr(reg1.X1), CStr(reg1.Y1), CStr(reg1.Z1), CStr(reg1.X2), _
                                           CStr(reg1.Y2), CStr(reg1.Z2), "False", "Global", "", "0", "0", True)
                    Next
                End If

            Next n

            ' Redraws once for all processed solids, before the command is logged.
            Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            User.decMultiFuncLevel()
            User.PrintCmd("solid.retranslate_solids(" & NameStr_ & ")", True)
            User.PrintComment("Solids " & NameStr_ & " retranslated successfully", False)
        End Sub

    End Class

End Module
