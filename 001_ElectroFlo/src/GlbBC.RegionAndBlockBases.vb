' Abstract boundary-condition bases that attach a condition either to named geometry (solids,
' blocks or block faces) or to an XYZ box region. They keep two-way links between the condition
' and the entities it touches. Where a class has create_helper, it runs in this order: parameter
' checks when User.errorCheckInput is set, then setBCValues plus the PlaneSW flag, then
' setPlaneInfo. setPlaneInfo always removes existing links first. When PlaneSW equals
' EFType.Geometry it parses a space-separated entity list; otherwise it orders the six coordinates
' and stores them through setGlobalBCDimensions. The get...List functions rebuild a
' space-separated string from whatever is currently linked.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbBlk
Imports ElectroFlo.GlbDefinition

Partial Module GlbBC

    Partial Public MustInherit Class BCwSurfs
        Inherits BC

        ''' <summary>
        ''' Appends the ToString of each surface followed by a space, then passes the string to
        ''' User.TrimBlankSpaceFromEnd before returning it; an empty TSurfaces list gives an empty
        ''' string.
        ''' </summary>
        Public Function getSurfList() As String
            Dim st As String = ""
            For i As Integer = 0 To TSurfaces.Count - 1 Step 1
                st = st & TSurfaces(i).ToString & " "
            Next i
            User.TrimBlankSpaceFromEnd(st)
            Return st
        End Function
    End Class

    ''' <summary>
    ''' Blocks and TSurfaces mirror the BCList entries that each block or surface holds for this
    ''' condition, and the two sides are always added and removed together.
    ''' </summary>
    <Serializable()> Public MustInherit Class BCwRegion
        Inherits BC
        Public Blocks As New List(Of Block)
        Public TSurfaces As New List(Of Surface)
        ''' <summary>
        ''' Only the region branch of setPlaneInfo assigns this, and only when a non-empty
        ''' Direction_ is passed; otherwise the previous value stays.
        ''' </summary>
        Public Direction As PlnDirEnum
        ' spec region / assoc. geom / by surface direction
        Protected Sub setPlaneInfo(ByVal Sliststr As String, ByVal X1_ As String, _
                                ByVal Y1_ As String, ByVal Z1_ As String, _
                                ByVal X2_ As String, ByVal Y2_ As String, _
                                ByVal Z2_ As String, ByVal Direction_ As String)
            ' Each call rebuilds the links from scratch, so calling it again with a different list
            ' replaces the old selection instead of adding to it.
            Dim MySolid As Solid
            Dim MyBlock As Block

            ' select all entities used by this BC
            Sliststr = Sliststr.TrimStart(CType("[", Char()))
            ' Together with the TrimStart above, removes any leading '[' and trailing ']'
            ' characters, so '[Box Box.2]' becomes 'Box Box.2'.
            Sliststr = Sliststr.TrimEnd(CType("]", Char()))

            ' clear all bc links
            ClearSurfSolLinks()

            ' In geometry mode each token is split on '.', and the number of parts decides whether
            ' a whole solid, one block, or faces of one block are linked.
            If Me.PlaneSW = EFType.Geometry Then
                ' Two spaces in a row produce an empty token, which the check below skips.
                Dim MyStrArray() As String = Sliststr.Split(CType(" ", Char()))
                For i As Integer = 0 To MyStrArray.Length - 1
                    If MyStrArray(i) <> "" Then
                        Dim mys() As String = MyStrArray(i).Split(CType(".", Char()))
                        If mys.Length = 1 Then
                            ' One part, e.g. 'Box', links every block in that solid's Components.
                            MySolid = EMod.Solid_GetByName(mys(0))
                            For Each MyBlock In MySolid.Components.Values
                                ' The Contains test stops duplicates when the same block appears
                                ' twice, e.g. 'Box Box.2'. Without it, the block would be added
                                ' twice to both lists.
                                If Not MyBlock.BCList.Contains(Me) Then
                                    ' add BC to new block
                                    Me.Blocks.Add(MyBlock)
                                    ' add new block to BC
                                    MyBlock.BCList.Add(Me)
                                End If
                            Next MyBlock
                        ElseIf mys.Length = 2 Then
                            ' Two parts, e.g. 'Box.2', link only the block whose ID is 2. The loop
                            ' exits at the first match, and an ID that matches no block links
                            ' nothing and raises no error.
                            MySolid = EMod.Solid_GetByName(mys(0))
                            For Each MyBlock In MySolid.Components.Values
                                ' CType throws if the second part is not numeric text, which
                                ' aborts the whole call.
                                If MyBlock.ID = CType(mys(1), Integer) Then
                                    If Not MyBlock.BCList.Contains(Me) Then
                                        ' add BC to new block
                                        Me.Blocks.Add(MyBlock)
                                        ' add new block to BC
                                        MyBlock.BCList.Add(Me)
                                    End If
                                    Exit For
                                End If
                            Next MyBlock
                        ElseIf mys.Length = 3 Then
                            ' Three parts, e.g. 'Box.2.<face>', pick faces of block 2 whose local
                            ' direction equals the third part parsed as a SurfDirEnum member.
                            ' Matching faces go into TSurfaces, not Blocks.
                            MySolid = EMod.Solid_GetByName(mys(0))
                            For Each MyBlock In MySolid.Components.Values
                                If MyBlock.ID = CType(mys(1), Integer) Then
                                    ' BSurfaces_array is read at indices 1 through 6 only.
                                    For j As Integer = 1 To 6
                                        ' Enum.Parse throws when the third part is neither a
                                        ' SurfDirEnum name nor a numeric value.
                                        If MyBlock.BSurfaces_array(j).GetLocalDirection = [Enum].Parse(GetType(SurfDirEnum), mys(2)) Then
                                            If Not MyBlock.BSurfaces_array(j).BCList.Contains(Me) Then
                                                ' add BC to new surface
                                                Me.TSurfaces.Add(MyBlock.BSurfaces_array(j))
                                                ' add new surface to BC
                                                MyBlock.BSurfaces_array(j).BCList.Add(Me)
                                            End If
                                        End If
                                    Next j
                                End If
                            Next MyBlock
                        Else
                            ' Four or more parts abort the call. Links already made for earlier
                            ' tokens in the same list remain in place.
                            Throw New Exception("Invalid Geometry syntax (syntax = SolidName or SolidName.BlockNumber or SolidName.BlockNumber.SurfaceNumber)")
                        End If
                    End If
                Next i
            Else
                ' Region mode: CType converts the text to a PlnDirEnum value, and an empty
                ' Direction_ leaves the current direction unchanged.
                If Direction_ <> "" Then Me.Direction = CType(Direction_, PlnDirEnum)
                ' Each coordinate string goes through CType to Double, which throws on non-numeric
                ' text. The six values are passed to User.FixLeftRight before
                ' setGlobalBCDimensions stores them.
                Dim x1Val As Double = CType(X1_, Double), x2Val As Double = CType(X2_, Double)
                Dim y1Val As Double = CType(Y1_, Double), y2Val As Double = CType(Y2_, Double)
                Dim z1Val As Double = CType(Z1_, Double), z2Val As Double = CType(Z2_, Double)
                ' rearrange data for checking
                User.FixLeftRight(x1Val, x2Val, y1Val, y2Val, z1Val, z2Val)
                ' find the minium overall max/min XYZXYZ
                setGlobalBCDimensions(x1Val, y1Val, z1Val, x2Val, y2Val, z2Val)
            End If
        End Sub

        ''' <summary>
        ''' setBCValues sets the name and include data, then PlaneSW is taken from text. CType to
        ''' Byte throws on non-numeric text or values outside 0 to 255.
        ''' </summary>
        Protected Sub setBCRegValues(ByVal Name_ As String, ByVal PlaneSW_ As String, ByVal Include_ As String)
            setBCValues(Name_, Include_)
            Me.PlaneSW = CType(PlaneSW_, Byte)
        End Sub

        ''' <summary>
        ''' Runs the base checks, then requires PlaneSW_ to be '0' or '1'. Region mode ('1') also
        ''' checks the direction, that the six coordinates are numeric, and that the box is planar
        ''' for that direction. Geometry mode ('0') adds no further checks. Unlike the block-based
        ''' checks, this method does not test User.errorCheckInput itself.
        ''' </summary>
        Protected Sub check_BCwRegion_parameters(ByVal Name_ As String, ByVal X1_ As String, _
                ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, _
                ByVal Y2_ As String, ByVal Z2_ As String, _
                ByVal dataSW_ As String, ByVal FunctsTables As String, _
                ByVal Include_ As String, ByVal PlaneSW_ As String, ByVal list As Object, ByVal Direction_ As String)
            check_BC_parameters(Name_, dataSW_, Include_)
            ' check Problem SpecRegion / Assoc Geom parameters
            If Not IsNumeric(PlaneSW_) Or PlaneSW_ <> "0" And PlaneSW_ <> "1" Then
                Throw New System.Exception("Spec Region / Assoc. Geom flag is invalid")
            End If
            If CType(PlaneSW_, Integer) = 1 Then
                ' OrElse short-circuits, so CType is never reached for non-numeric text. Accepted
                ' values are 0 through 5 inclusive.
                If Not IsNumeric(Direction_) _
                 OrElse CType(Direction_, Integer) < 0 _
                 OrElse CType(Direction_, Integer) > 5 Then _
                    Throw New System.Exception("Direction is invalid")
                ' The numeric check must come before check_XYZPlanar, whose arguments are
                ' converted with CType and would throw on bad text.
                check_XYZNumeric(X1_, Y1_, Z1_, X2_, Y2_, Z2_)
                check_XYZPlanar(CType(X1_, Double), CType(Y1_, Double), CType(Z1_, Double), _
                                CType(X2_, Double), CType(Y2_, Double), CType(Z2_, Double), CType(Direction_, PlnDirEnum))
            ElseIf CType(PlaneSW_, Integer) = 0 Then
            End If
        End Sub

        ''' <summary>
        ''' Removes this condition from the BCList of every linked surface and block, then empties
        ''' both local lists. Afterwards no entity refers back to the condition and vice versa.
        ''' </summary>
        Protected Sub ClearSurfSolLinks()
            ' loop thru surface list and remove BC from surfaces
            For Each MySurface As Surface In Me.TSurfaces
                MySurface.BCList.Remove(Me)
            Next MySurface
            Me.TSurfaces.Clear()
            For Each MyBlock As Block In Me.Blocks
                MyBlock.BCList.Remove(Me)
            Next MyBlock
            Me.Blocks.Clear()
        End Sub

        ''' <summary>
        ''' Lists surfaces first and then blocks in one space-separated string. The string does not
        ''' show which entries came from which list.
        ''' </summary>
        Public Function getSurfBlkList() As String
            Dim st As String = ""
            For i As Integer = 0 To TSurfaces.Count - 1 Step 1
                st = st & TSurfaces(i).ToString & " "
            Next i
            For i As Integer = 0 To Blocks.Count - 1 Step 1
                st = st & Blocks(i).ToString & " "
            Next i
            User.TrimBlankSpaceFromEnd(st)
            Return st
        End Function
    End Class

    ''' <summary>
    ''' Block-only counterpart of BCwRegion. Geometry tokens with one or two parts link blocks, and
    ''' tokens with more parts are passed over without an error.
    ''' </summary>
    <Serializable()> Public MustInherit Class BCwBlocks
        Inherits BC
        Public Blocks As New List(Of Block)

        Protected Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Keeps the two-way link consistent by removing this condition from each block's BCList
        ''' before emptying Blocks.
        ''' </summary>
        Protected Sub ClearBlockLinks()
            For Each MyBlock As Block In Me.Blocks
                MyBlock.BCList.Remove(Me)
            Next MyBlock
            Me.Blocks.Clear()
        End Sub

        ''' <summary>
        ''' The whole body runs only when User.errorCheckInput is set. PlaneSW_ only has to be
        ''' numeric here, and only the value 1 triggers the coordinate checks.
        ''' </summary>
        Protected Sub check_BCwBlocks_parameters(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal dataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal PlaneSW_ As String)
            If User.errorCheckInput Then
                check_BC_parameters(Name_, dataSW_, Include_)
                ' check Spec Region / Assoc Geom parameters
                If Not IsNumeric(PlaneSW_) Then Throw New System.Exception("Spec Region / Assoc. Geom flag is invalid")
                If CType(PlaneSW_, Integer) = 1 Then
                    check_XYZNumeric(X1_, Y1_, Z1_, X2_, Y2_, Z2_)
                    check_XYZBlock(CType(X1_, Double), CType(Y1_, Double), CType(Z1_, Double), _
                                   CType(X2_, Double), CType(Y2_, Double), CType(Z2_, Double))
                    ' check with the domain of the model
                    Try
                        ' A box outside the model bounds does not stop creation: the exception is
                        ' caught and turned into a warning that carries the condition's name.
                        check_XYZinModelBounds(CType(X1_, Double), CType(Y1_, Double), CType(Z1_, Double), _
                        CType(X2_, Double), CType(Y2_, Double), CType(Z2_, Double))
                    Catch ex As Exception
                        User.PrintWarn(Name_ + " is out of the bounds of the model")
                    End Try
                ElseIf CType(PlaneSW_, Integer) = 0 Then
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same flow as the region version, but geometry tokens link whole blocks only and region
        ''' mode takes no direction.
        ''' </summary>
        Protected Sub setPlaneInfo(ByVal Bliststr As String, ByVal X1_ As String, ByVal Y1_ As String, _
                                   ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String)
            Dim MySolid As Solid
            Dim MyBlock As Block

            ' select all entities used by this BC
            Bliststr = Bliststr.TrimStart(CType("[", Char()))
            Bliststr = Bliststr.TrimEnd(CType("]", Char()))

            ' clear all bc links
            ClearBlockLinks()

            ' create arrays for looping thru string to decompose all entities used
            If Me.PlaneSW = EFType.Geometry Then
                ' clear all key nodes key rank values
                If Not X1Key Is Nothing Then ClearKeyPlanes()
                ' Earlier, ClearKeyPlanes runs only when X1Key is already set, so a condition that
                ' was defined as a region and then switched to geometry has its key-plane data
                ' reset first.
                Dim MyStrArray() As String = Bliststr.Split(CType(" ", Char()))
                ' Only the local list is emptied here. Back-links on the blocks were already
                ' removed by ClearBlockLinks.
                Blocks.Clear()
                For i As Integer = 0 To MyStrArray.Length - 1
                    If MyStrArray(i) <> "" Then
                        Dim mys() As String = MyStrArray(i).Split(CType(".", Char()))
                        ' Only one- and two-part tokens are handled. For example, 'Box.2.<face>'
                        ' matches neither branch and is ignored.
                        If mys.Length = 1 Then
                            MySolid = EMod.Solid_GetByName(mys(0))
                            For Each MyBlock In MySolid.Components.Values
                                If Not MyBlock.BCList.Contains(Me) Then
                                    ' add BC to new block
                                    Me.Blocks.Add(MyBlock)
                                    ' add new block to BC
                                    MyBlock.BCList.Add(Me)
                                End If
                            Next MyBlock
                        ElseIf mys.Length = 2 Then
                            MySolid = EMod.Solid_GetByName(mys(0))
                            For Each MyBlock In MySolid.Components.Values
                                If MyBlock.ID = CType(mys(1), Integer) Then
                                    If Not MyBlock.BCList.Contains(Me) Then
                                        ' add BC to new block
                                        Me.Blocks.Add(MyBlock)
                                        ' add new block to BC
                                        MyBlock.BCList.Add(Me)
                                    End If
                                    Exit For
                                End If
                            Next MyBlock
                        End If
                    End If
                Next i
            Else
                ' Region mode converts the six coordinates, orders them with FixLeftRight, and
                ' stores them through setGlobalBCDimensions. Non-numeric text throws here when the
                ' checks were skipped.
                Dim x1Val As Double = CType(X1_, Double), x2Val As Double = CType(X2_, Double)
                Dim y1Val As Double = CType(Y1_, Double), y2Val As Double = CType(Y2_, Double)
                Dim z1Val As Double = CType(Z1_, Double), z2Val As Double = CType(Z2_, Double)
                ' rearrange data for checking
                User.FixLeftRight(x1Val, x2Val, y1Val, y2Val, z1Val, z2Val)
                ' find the minium overall max/min XYZXYZ
                setGlobalBCDimensions(x1Val, y1Val, z1Val, x2Val, y2Val, z2Val)
            End If
        End Sub

        ''' <summary>
        ''' PlaneSW must be set before setPlaneInfo runs, because setPlaneInfo branches on it.
        ''' </summary>
        Protected Sub setBCBlockValues(ByVal Name_ As String, ByVal Include_ As String, ByVal PlaneSW_ As String)
            setBCValues(Name_, Include_)
            Me.PlaneSW = CType(PlaneSW_, Byte)
        End Sub

        ''' <summary>
        ''' Checks only when User.errorCheckInput is set, then stores the name, include data and
        ''' PlaneSW, then builds the links or the region. Reordering the last two steps would make
        ''' setPlaneInfo read a stale PlaneSW.
        ''' </summary>
        Protected Sub create_helper(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
        ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, _
        ByVal BListstr As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String)
            If User.errorCheckInput Then check_BCwBlocks_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, DataSW_, FunctsTablesstr, Include_, PlaneSW_)
            setBCBlockValues(Name_, Include_, PlaneSW_)
            setPlaneInfo(BListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_)
        End Sub

        ''' <summary>
        ''' Space-separated ToString of each linked block, passed through
        ''' User.TrimBlankSpaceFromEnd.
        ''' </summary>
        Public Function getBlockList() As String
            Dim st As String = ""
            For i As Integer = 0 To Blocks.Count - 1 Step 1
                st = st & Blocks(i).ToString & " "
            Next i
            User.TrimBlankSpaceFromEnd(st)
            Return st
        End Function
    End Class

    ''' <summary>
    ''' blnBlocks decides the level at which geometry tokens are linked: True links individual
    ''' blocks into Blocks, False links whole solids into Solids.
    ''' </summary>
    <Serializable()> Public MustInherit Class BCwSolsBlks
        Inherits BC
        Public blnBlocks As Boolean = False
        Public Blocks As New List(Of Block)
        Public Solids As New List(Of Solid)

        Protected Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Removes this condition from every linked block and solid and then empties both lists, so
        ''' switching blnBlocks between calls leaves no stale links in the other list.
        ''' </summary>
        Protected Sub ClearBlkSolLinks()
            For Each MyBlock As Block In Me.Blocks
                MyBlock.BCList.Remove(Me)
            Next MyBlock
            Me.Blocks.Clear()
            For Each MySolid As Solid In Me.Solids
                MySolid.BCList.Remove(Me)
            Next MySolid
            Me.Solids.Clear()
        End Sub

        ''' <summary>
        ''' Same checks as the block-only base. In addition, geometry mode requires blnBlocks_ to
        ''' convert to Boolean, which accepts 'True' or 'False' and also numeric text.
        ''' </summary>
        Protected Sub check_BCwSolsBlks_parameters(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal dataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal PlaneSW_ As String, ByVal blnBlocks_ As String)
            If User.errorCheckInput Then
                check_BC_parameters(Name_, dataSW_, Include_)
                ' check Spec Region / Assoc Geom parameters
                If Not IsNumeric(PlaneSW_) Then Throw New System.Exception("Spec Region / Assoc. Geom flag is invalid")
                If CType(PlaneSW_, Integer) = 1 Then
                    check_XYZNumeric(X1_, Y1_, Z1_, X2_, Y2_, Z2_)
                    check_XYZBlock(CType(X1_, Double), CType(Y1_, Double), CType(Z1_, Double), _
                                   CType(X2_, Double), CType(Y2_, Double), CType(Z2_, Double))
                    ' check with the domain of the model
                    Try
                        check_XYZinModelBounds(CType(X1_, Double), CType(Y1_, Double), CType(Z1_, Double), _
                        CType(X2_, Double), CType(Y2_, Double), CType(Z2_, Double))
                    Catch ex As Exception
                        User.PrintWarn(Name_ + " is out of the bounds of the model")
                    End Try
                ElseIf CType(PlaneSW_, Integer) = 0 Then
                    Try
                        ' The converted value is not kept; this step only proves that the
                        ' conversion succeeds.
                        Dim blnValue As Boolean = CType(blnBlocks_, Boolean)
                    Catch ex As Exception
                        Throw New System.Exception(blnBlocks_ + " is not a valid boolean parameter type. usage: True, False")
                    End Try
                End If
            End If
        End Sub

        Protected Sub setPlaneInfo(ByVal Bliststr As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal blnBlocks_ As String)
            Dim MySolid As Solid
            Dim MyBlock As Block

            ' select all entities used by this BC
            Bliststr = Bliststr.TrimStart(CType("[", Char()))
            Bliststr = Bliststr.TrimEnd(CType("]", Char()))

            ' clear all bc links
            ClearBlkSolLinks()

            ' create arrays for looping thru string to decompose all entities used
            If Me.PlaneSW = EFType.Geometry Then
                ' clear all key nodes key rank values
                If Not X1Key Is Nothing Then ClearKeyPlanes()
                ' Set only in geometry mode. In region mode blnBlocks keeps its earlier value, and
                ' getBlkSolList still reads it.
                Me.blnBlocks = CType(blnBlocks_, Boolean)
                Dim MyStrArray() As String = Bliststr.Split(CType(" ", Char()))
                For i As Integer = 0 To MyStrArray.Length - 1
                    If MyStrArray(i) <> "" Then
                        Dim mys() As String = MyStrArray(i).Split(CType(".", Char()))
                        If mys.Length = 1 Then
                            MySolid = EMod.Solid_GetByName(mys(0))
                            ' With blnBlocks True, 'Box' links every block of the solid. With
                            ' False, it links the solid itself into Solids and into the solid's
                            ' BCList.
                            If blnBlocks = True Then
                                For Each MyBlock In MySolid.Components.Values
                                    If Not MyBlock.BCList.Contains(Me) Then
                                        ' add BC to new block
                                        Me.Blocks.Add(MyBlock)
                                        ' add new block to BC
                                        MyBlock.BCList.Add(Me)
                                    End If
                                Next MyBlock
                            Else
                                If Not MySolid.BCList.Contains(Me) Then
                                    ' add BC to new block
                                    Me.Solids.Add(MySolid)
                                    ' add new block to BC
                                    MySolid.BCList.Add(Me)
                                End If
                            End If
                        ElseIf mys.Length = 2 Then
                            MySolid = EMod.Solid_GetByName(mys(0))
                            ' In solid mode the block number is not used, so 'Box.2' links the
                            ' whole solid Box, exactly as 'Box' does.
                            If blnBlocks = True Then
                                For Each MyBlock In MySolid.Components.Values
                                    ' CType throws on a non-numeric block number only in block
                                    ' mode, because solid mode never converts it.
                                    If MyBlock.ID = CType(mys(1), Integer) Then
                                        If Not MyBlock.BCList.Contains(Me) Then
                                            ' add BC to new block
                                            Me.Blocks.Add(MyBlock)
                                            ' add new block to BC
                                            MyBlock.BCList.Add(Me)
                                        End If
                                        Exit For
                                    End If
                                Next MyBlock
                            Else
                                If Not MySolid.BCList.Contains(Me) Then
                                    ' add BC to new block
                                    Me.Solids.Add(MySolid)
                                    ' add new block to BC
                                    MySolid.BCList.Add(Me)
                                End If
                            End If
                        End If
                    End If
                Next i
            Else
                Dim x1Val As Double = CType(X1_, Double), x2Val As Double = CType(X2_, Double)
                Dim y1Val As Double = CType(Y1_, Double), y2Val As Double = CType(Y2_, Double)
                Dim z1Val As Double = CType(Z1_, Double), z2Val As Double = CType(Z2_, Double)
                ' rearrange data for checking
                User.FixLeftRight(x1Val, x2Val, y1Val, y2Val, z1Val, z2Val)
                ' find the minium overall max/min XYZXYZ
                setGlobalBCDimensions(x1Val, y1Val, z1Val, x2Val, y2Val, z2Val)
            End If
        End Sub

        Protected Sub setBCBlockValues(ByVal Name_ As String, ByVal Include_ As String, ByVal PlaneSW_ As String)
            setBCValues(Name_, Include_)
            Me.PlaneSW = CType(PlaneSW_, Byte)
        End Sub

        Protected Sub create_helper(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
        ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, _
        ByVal BListstr As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal blnBlocks_ As String)
            If User.errorCheckInput Then check_BCwSolsBlks_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, DataSW_, FunctsTablesstr, Include_, PlaneSW_, blnBlocks_)
            setBCBlockValues(Name_, Include_, PlaneSW_)
            setPlaneInfo(BListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, blnBlocks_)
        End Sub

        ''' <summary>
        ''' Lists only the collection chosen by blnBlocks, so entries in the other list, if any, are
        ''' not shown.
        ''' </summary>
        Public Function getBlkSolList() As String
            Dim st As String = ""
            If blnBlocks Then
                For i As Integer = 0 To Blocks.Count - 1 Step 1
                    st = st & Blocks(i).ToString & " "
                Next i
            Else
                For i As Integer = 0 To Solids.Count - 1 Step 1
                    st = st & Solids(i).ToString & " "
                Next i
            End If
            User.TrimBlankSpaceFromEnd(st)
            Return st
        End Function
    End Class

    <Serializable()> Partial Public MustInherit Class BCwPtSurfBlk
        Inherits BC
        'Surface array
        Public Surfaces As List(Of Surface)
        'Blocks to which this BC will be applied
        Public Blocks As List(Of Block)
        ''' <summary>
        ''' Surfaces, Blocks and Solids are created in the constructor, not where they are declared.
        ''' </summary>
        Public Solids As List(Of Solid)
        Public Direction As PlnDirEnum
        ''' <summary>
        ''' Selects where X1, Y1 and Z1 are stored: default_keyless uses the private fields below,
        ''' and any other value uses the base class members.
        ''' </summary>
        Public GeomType As PtSrfBlkTypeEnum

        ' redefine X,Y and Z for keyless model or Keys based model
        Private X1_keyless, Y1_keyless, Z1_keyless As Double

        ''' <summary>
        ''' In default_keyless mode, reads and writes go to X1_keyless and leave the base X1
        ''' untouched. For example, set X1 to 5 while keyless, then change GeomType, and X1 returns
        ''' the base value instead. Because Shadows hides the base member rather than overriding it,
        ''' code that holds the object as BC reads the base X1.
        ''' </summary>
        Public Shadows Property X1() As Double
            Get
                If Me.GeomType = PtSrfBlkTypeEnum.default_keyless Then
                    Return Me.X1_keyless
                Else
                    Return MyBase.X1
                End If
            End Get
            Set(ByVal Value As Double)
                If Me.GeomType = PtSrfBlkTypeEnum.default_keyless Then
                    Me.X1_keyless = Value
                Else
                    MyBase.X1 = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same routing as X1: Y1_keyless in default_keyless mode, otherwise the base Y1.
        ''' </summary>
        Public Shadows Property Y1() As Double
            Get
                If Me.GeomType = PtSrfBlkTypeEnum.default_keyless Then
                    Return Me.Y1_keyless
                Else
                    Return MyBase.Y1
                End If
            End Get
            Set(ByVal Value As Double)
                If Me.GeomType = PtSrfBlkTypeEnum.default_keyless Then
                    Me.Y1_keyless = Value
                Else
                    MyBase.Y1 = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same routing as X1: Z1_keyless in default_keyless mode, otherwise the base Z1.
        ''' </summary>
        Public Shadows Property Z1() As Double
            Get
                If Me.GeomType = PtSrfBlkTypeEnum.default_keyless Then
                    Return Me.Z1_keyless
                Else
                    Return MyBase.Z1
                End If
            End Get
            Set(ByVal Value As Double)
                If Me.GeomType = PtSrfBlkTypeEnum.default_keyless Then
                    Me.Z1_keyless = Value
                Else
                    MyBase.Z1 = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Creates the three lists so that link code can add to them without a null check.
        ''' </summary>
        Protected Sub New()
            Surfaces = New List(Of Surface)()
            Blocks = New List(Of Block)
            Solids = New List(Of Solid)
        End Sub

        ''' <summary>
        ''' Follows the same order as the other bases: optional checks, then the stored values
        ''' including the geometry type, then setPlaneInfo with the entity list, the coordinates and
        ''' Direction_.
        ''' </summary>
        Protected Sub create_helper(ByVal Name_ As String, _
        ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
        ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
        ByVal PlaneSW_ As String, _
        ByVal GListstr As String, ByVal DataSW_ As String, _
        ByVal FunctsTablesstr As String, _
        ByVal Include_ As String, _
        ByVal Direction_ As String, _
        ByVal GType_ As String)
            If User.errorCheckInput Then check_BCwPtSrfBk_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, DataSW_, FunctsTablesstr, Include_, PlaneSW_)
            setBCPtSrfBkValues(Name_, Include_, PlaneSW_, GType_)
            setPlaneInfo(GListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)
        End Sub

    End Class

End Module
