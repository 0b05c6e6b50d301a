' Builds a user-defined solid from a text outline. create_parameters parses the outer polygon and
' any hole polygons, checks the tolerance and stores the extrusion settings, then hands the common
' fields to create_solid_helper. Create_UserDef runs that parse, then set_userdef_blocks, redraws
' and logs the call, so set_userdef_blocks depends on UserXY, SubUserXY, ExtDir, ExtDist and
' Tolerance already being set. set_userdef_blocks projects the outline onto the plane normal to
' the extrusion axis and lays a grid from mesh key points plus lines spaced by Tolerance. It marks
' the cells inside the outline by scan-line crossing counts, clears cells inside holes and turns
' the marked cells into rectangular blocks; delete_userdef records a replayable Create_UserDef
' call for undo before deleting the solid.
Partial Module GlbGeom
    Public Partial Class Solid_UserDefined
        Inherits GlbGeom.Solid_Complex


        ''' <summary>
        ''' Every argument arrives as text and is converted with CDbl or CBool, so a malformed
        ''' number raises a conversion exception. The tolerance check runs first, so a tolerance
        ''' below the model tolerance fails before UserXY or SubUserXY are cleared.
        ''' </summary>
        Public Sub create_parameters(ByVal Name_ As String, ByVal Coord_ As String, ByVal SolidMat_ As String, ByVal Xorigin_ As String, ByVal Yorigin_ As String, ByVal Zorigin_ As String, ByVal Hidden_ As String, ByVal Overwrite_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal Include_ As String, ByVal ColorName_ As String, ByVal Best_ As String, ByVal Tolerance_ As String, ByVal ExtAxis_ As String, ByVal ExtDist_ As String, ByVal UserXY_ As String, ByVal Priority_ As String, ByVal is2d_ As String)
            Dim ErrStr As String = "Invalid Parameter Value "
            If (CDbl(Tolerance_) < CDbl(EMod.Tolerance)) Then
                Throw New Exception("tolerance must be >= model tolerance < " & EMod.Tolerance & " >")
            End If

            ' UserXY_ holds the outer outline, then each hole, separated by "!". Only pieces 1 to
            ' Length-2 are read as holes, so when holes are present the string must end with "!",
            ' as delete_userdef writes it. Without any "!" the hole loop does not run.
            Dim outerstr_array() As String = UserXY_.Split("!")
            Dim instr As String = outerstr_array(0)

            ' Worked example: "[[0 0][4 0][4 4]]" loses its outer brackets to give "[0 0][4 0][4
            ' 4", which splits on "]" into "[0 0", "[4 0" and "[4 4". Each piece drops its leading
            ' "[" and splits on a single space into X and Y, so a piece shorter than two
            ' characters or a doubled space makes Substring or the conversion fail.
            instr = instr.Substring(1, instr.Length - 2) 'remove outer [ ]
            Dim str_array() As String = instr.Split("]")
            ' Earlier points are dropped, so calling this again replaces the outline rather than
            ' appending to it.
            UserXY.Clear()
            For i As Integer = 0 To str_array.Length - 1
                Dim coord As New Point_XY  'tempoary coordinate saving values coords will be transfered from it to the solid array 
                Dim field() As String
                Dim cur As String
                If str_array(i).StartsWith("[") Then
                    cur = str_array(i).Remove(0, 1)
                Else
                    cur = str_array(i)
                End If
                'Following must be a coordinate set
                field = cur.Split(" ")
                coord.X = CDbl(field(0))
                coord.Y = CDbl(field(1))
                UserXY.Add(coord)
            Next i
            If (UserXY.Count < 1) Then
                Throw New Exception(ErrStr & "User Define Point list error " & UserXY_)
            End If

            'sub list for the holes
            'uses the same format as the first one
            SubUserXY.Clear()
            ' Each hole piece is parsed exactly like the outer outline and kept as its own list,
            ' in the order given.
            For j = 1 To outerstr_array.Length - 2
                instr = outerstr_array(j)
                instr = instr.Substring(1, instr.Length - 2) 'remove outer [ ]
                str_array = instr.Split("]")
                Dim SubUserXY2 As New List(Of Point_XY)
                For i As Integer = 0 To str_array.Length - 1
                    Dim coord As New Point_XY
                    Dim field() As String
                    Dim cur As String
                    If str_array(i).StartsWith("[") Then
                        cur = str_array(i).Remove(0, 1)
                    Else
                        cur = str_array(i)
                    End If
                    'Following must be a coordinate set
                    field = cur.Split(" ")
                    coord.X = CDbl(field(0))
                    coord.Y = CDbl(field(1))
                    SubUserXY2.Add(coord)
                Next i
                ' The error quotes the whole input string, not only the failing hole piece.
                If (SubUserXY2.Count < 1) Then
                    Throw New Exception(ErrStr & "User Define Point list error " & UserXY_)
                End If
                SubUserXY.Add(SubUserXY2)
            Next

            'OK here we're going to set the extrude direction
            If IsNumeric(ExtAxis_) Then
                ' Accepts either the numeric code 0 to 3 or the member name; any other value
                ' leaves ExtDir at its previous setting.
                If (CDbl(ExtAxis_) = 0) Then
                    ExtDir = Solid_Complex.ExtDirEnum.X_Axis
                ElseIf (CDbl(ExtAxis_) = 1) Then
                    ExtDir = Solid_Complex.ExtDirEnum.Y_Axis
                ElseIf (CDbl(ExtAxis_) = 2) Then
                    ExtDir = Solid_Complex.ExtDirEnum.Z_Axis
                ElseIf (CDbl(ExtAxis_) = 3) Then
                    ExtDir = Solid_Complex.ExtDirEnum.Arbitrary
                End If
            Else
                If (ExtAxis_ = "X_Axis") Then
                    ExtDir = Solid_Complex.ExtDirEnum.X_Axis
                ElseIf (ExtAxis_ = "Y_Axis") Then
                    ExtDir = Solid_Complex.ExtDirEnum.Y_Axis
                ElseIf (ExtAxis_ = "Z_Axis") Then
                    ExtDir = Solid_Complex.ExtDirEnum.Z_Axis
                ElseIf (ExtAxis_ = "Arbitrary") Then
                    ExtDir = Solid_Complex.ExtDirEnum.Arbitrary
                End If
            End If
            'Set the extrude distance
            Me.ExtDist = CDbl(ExtDist_)
            CrossType = 4
            'Set solid to best approximation
            Me.BestApprox = CBool(Best_)
            'Set the solid tolerance for snapping into block zones
            Me.Tolerance = CDbl(Tolerance_)


            ' The origin values stay as text here and are passed on with the name, coordinate
            ' system, material, part, colour and priority.
            create_solid_helper(Name_, Coord_, SolidMat_, PartName_, ColorName_, AsmName_, Include_, Hidden_, Xorigin_, Yorigin_, Zorigin_, Overwrite_, Priority_, "", CBool(is2d_))

        End Sub


        ''' <summary>
        ''' Creates the solid by parsing and storing the parameters, generating its blocks and
        ''' redrawing. It then logs the exact call with the caller's original strings so it can be
        ''' replayed.
        ''' </summary>
        Public Sub Create_UserDef(ByVal Name_ As String, ByVal Coord_ As String, ByVal SolidMat_ As String, ByVal Xorigin_ As String, ByVal Yorigin_ As String, ByVal Zorigin_ As String, ByVal Hidden_ As String, ByVal Overwrite_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal Include_ As String, ByVal ColorName_ As String, ByVal Best_ As String, ByVal Tolerance_ As String, ByVal ExtAxis_ As String, ByVal ExtDist_ As String, ByVal UserXY_ As String, ByVal Priority_ As String, ByVal is2D_ As String)
            create_parameters(Name_, Coord_, SolidMat_, Xorigin_, Yorigin_, Zorigin_, Hidden_, Overwrite_, AsmName_, PartName_, Include_, ColorName_, Best_, Tolerance_, ExtAxis_, ExtDist_, UserXY_, Priority_, is2D_)
            ' Block creation runs one nesting level down, between incMultiFuncLevel and
            ' decMultiFuncLevel, so the pair must stay balanced around set_userdef_blocks.
            User.incMultiFuncLevel()
            set_userdef_blocks()
            User.decMultiFuncLevel()
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            User.PrintCmd("sol_userdef.Create_UserDef(" & Name_ & ", " & Coord_ & ", " & SolidMat_ & ", " & Xorigin_ & ", " & Yorigin_ & ", " & Zorigin_ & ", " & Hidden_ & ", " & Overwrite_ & ", " & AsmName_ & ", " & PartName_ & ", " & Include_ & ", " & ColorName_ & ", " & Best_ & ", " & Tolerance_ & ", " & ExtAxis_ & ", " & ExtDist_ & ", " & UserXY_ & ", " & Priority_ & ", " & is2D_ & ")", True)
            User.PrintComment("User Defined Solid < " & Name & " > created successfully.", False)
        End Sub
        ''' <summary>
        ''' Deletes the named solid and emits an undo record that recreates it with its outline,
        ''' holes and list position.
        ''' </summary>
        Public Sub delete_userdef(ByVal Name_ As String)
            ' DirectCast raises InvalidCastException when the named solid is another solid type. A
            ' Nothing result fails at the first member access while the undo string below is
            ' built.
            Dim UserDefObj As Solid_UserDefined = DirectCast(EMod.Solid_GetByName(Name_), Solid_UserDefined)

            ' This is built before Delete so it records the solid's current state, its holes and
            ' its place in the priority list. The replayed call always passes True for Overwrite.
            Dim undoRedo_cmd_str As String = "sol_userdef.Create_UserDef(" & UserDefObj.Name & ", " & UserDefObj.Coord & ", " & UserDefObj.mat().Name & ", " & UserDefObj.X1 & ", " & UserDefObj.Y1 & ", " & UserDefObj.Z1 & ", " & UserDefObj.Hidden & ", True, " & UserDefObj.PartPtr.AssemblyPtr.Name & ", " & UserDefObj.PartPtr.Name & ", " & UserDefObj.Include & ", " & User.getColorName(UserDefObj.Color) & ", " & UserDefObj.BestApprox & ", " & UserDefObj.Tolerance & ", " & UserDefObj.ExtDir & ", " & UserDefObj.ExtDist & ", " & UserDefObj.getUserXYstrFromList(UserDefObj.UserXY) & String.Concat(UserDefObj.SubUserXY.Select(Function(h) "!" & UserDefObj.getUserXYstrFromList(h))) & If(UserDefObj.SubUserXY.Count > 0, "!", "") & ", " & EMod.Solid_IndexOf(UserDefObj) & ", " & UserDefObj.is2D & ")"

            User.incMultiFuncLevel()
            UserDefObj.Delete()
            ' The undo record is printed after Delete and inside the nested level. The delete
            ' command itself is logged afterwards at the outer level.
            User.PrintUndoRedo(undoRedo_cmd_str)
            User.decMultiFuncLevel()

            User.PrintCmd("sol_userdef.delete_userdef(" & Name_ & ")", True)
            User.PrintComment("User Defined Solid < " & Name_ & " > deleted successfully.", False)
        End Sub

        ''' <summary>
        ''' Converts the outline into axis-aligned blocks. It grids the plane, flags cells inside
        ''' the outer polygon, clears cells inside holes, merges the flagged cells into rectangles
        ''' and extrudes each along ExtDir.
        ''' </summary>
        Public Sub set_userdef_blocks()
            Dim xg As New List(Of Double)
            Dim yg As New List(Of Double)
            Dim gx As New List(Of Double)
            Dim gy As New List(Of Double)
            Dim usrxy_list As New List(Of List(Of Point_XY))
            Dim blkusrxy As New List(Of Point_XY)
            Dim k As Integer, j As Integer
            Dim xmax As Double, xmin As Double, ymax As Double, ymin As Double
            Dim xpos As Double, ypos As Double
            Dim MeshKeysX As List(Of Key)
            Dim MeshKeysY As List(Of Key)

            ' An arbitrary direction has no plane to map the outline onto, so, as for a prism, it
            ' makes no block.
            If ExtDir = Solid_Complex.ExtDirEnum.Arbitrary Then Exit Sub

            ' Each point is shifted by the solid origin and placed in the plane normal to the
            ' extrusion axis: X–Y for Z, X–Z for Y, Y–Z for X. For example, point (2,3) with
            ' origin (10,20,30) extruded along Y becomes (12,33).
            If ExtDir = Solid_Complex.ExtDirEnum.Z_Axis Then
                For Each inpnt As Point_XY In UserXY
                    Dim pnt As New Point_XY(inpnt.X + Me.X1, inpnt.Y + Me.Y1)
                    blkusrxy.Add(pnt)
                Next
                ' usrxy_list(0) is the outer outline itself, and the holes follow at index 1 and
                ' up, which the hole loop below relies on.
                usrxy_list.Add(blkusrxy)
                For jj As Integer = 0 To Me.SubUserXY.Count - 1
                    Dim blkusrxy_tmp As New List(Of Point_XY)
                    For Each inpnt As Point_XY In Me.SubUserXY(jj)
                        Dim pnt As New Point_XY(inpnt.X + Me.X1, inpnt.Y + Me.Y1)
                        blkusrxy_tmp.Add(pnt)
                    Next
                    usrxy_list.Add(blkusrxy_tmp)
                Next
            ElseIf ExtDir = Solid_Complex.ExtDirEnum.Y_Axis Then
                For Each inpnt As Point_XY In UserXY
                    Dim pnt As New Point_XY(inpnt.X + Me.X1, inpnt.Y + Me.Z1)
                    blkusrxy.Add(pnt)
                Next
                usrxy_list.Add(blkusrxy)
                For jj As Integer = 0 To SubUserXY.Count - 1
                    Dim blkusrxy_tmp As New List(Of Point_XY)
                    For Each inpnt As Point_XY In Me.SubUserXY(jj)
                        Dim pnt As New Point_XY(inpnt.X + Me.X1, inpnt.Y + Me.Z1)
                        blkusrxy_tmp.Add(pnt)
                    Next
                    usrxy_list.Add(blkusrxy_tmp)
                Next
            ElseIf ExtDir = Solid_Complex.ExtDirEnum.X_Axis Then
                For Each inpnt As Point_XY In UserXY
                    Dim pnt As New Point_XY(inpnt.X + Me.Y1, inpnt.Y + Me.Z1)
                    blkusrxy.Add(pnt)
                Next
                usrxy_list.Add(blkusrxy)
                For jj As Integer = 0 To SubUserXY.Count - 1
                    Dim blkusrxy_tmp As New List(Of Point_XY)
                    For Each inpnt As Point_XY In Me.SubUserXY(jj)
                        Dim pnt As New Point_XY(inpnt.X + Me.Y1, inpnt.Y + Me.Z1)
                        blkusrxy_tmp.Add(pnt)
                    Next
                    usrxy_list.Add(blkusrxy_tmp)
                Next
            End If
            'Determine maximum x and y dimensions
            xmax = blkusrxy(0).X
            xmin = xmax
            ymax = blkusrxy(0).Y
            ymin = ymax
            ' The bounding box comes from the outer outline only. ElseIf is enough because min and
            ' max both start at the first point, so no later point can be below the minimum and
            ' above the maximum at once.
            For Each pnt As Point_XY In blkusrxy
                If (xmin > pnt.X) Then
                    xmin = pnt.X
                ElseIf (xmax < pnt.X) Then
                    xmax = pnt.X
                End If
                If (ymin > pnt.Y) Then
                    ymin = pnt.Y
                ElseIf (ymax < pnt.Y) Then
                    ymax = pnt.Y
                End If
            Next

            'Determine number of grid points and set grid point locations
            Dim Nx As Integer, Ny As Integer
            Dim xgmax As Integer, ygmax As Integer
            Dim tmpkey As Key
            MeshKeysX = Nothing
            MeshKeysY = Nothing

            xgmax = 0
            ygmax = 0
            ' Mesh key points lying within Tolerance of the box on either side become grid lines,
            ' so block edges line up with the existing mesh. MeshKeysX and MeshKeysY keep the full
            ' key lists for the spacing test below.
            If (ExtDir = Solid_Complex.ExtDirEnum.Z_Axis) Then
                'Grab key point locations from global key list within area of solid
                For Each tmpkey In EMod.MeshProperties.KeyPntsX
                    If (tmpkey.XK + Tolerance > xmin And tmpkey.XK - Tolerance < xmax) Then
                        xgmax += 1
                        xg.Add(tmpkey.XK)
                    End If
                Next tmpkey
                For Each tmpkey In EMod.MeshProperties.KeyPntsY
                    If (tmpkey.XK + Tolerance > ymin And tmpkey.XK - Tolerance < ymax) Then
                        ygmax += 1
                        yg.Add(tmpkey.XK)
                    End If
                Next tmpkey
                MeshKeysX = EMod.MeshProperties.KeyPntsX
                MeshKeysY = EMod.MeshProperties.KeyPntsY
            ElseIf (ExtDir = Solid_Complex.ExtDirEnum.Y_Axis) Then
                'Grab key point locations from global key list within area of solid
                For Each tmpkey In EMod.MeshProperties.KeyPntsX
                    If (tmpkey.XK + Tolerance > xmin And tmpkey.XK - Tolerance < xmax) Then
                        xgmax += 1
                        xg.Add(tmpkey.XK)
                    End If
                Next tmpkey
                For Each tmpkey In EMod.MeshProperties.KeyPntsZ
                    If (tmpkey.XK + Tolerance > ymin And tmpkey.XK - Tolerance < ymax) Then
                        ygmax += 1
                        yg.Add(tmpkey.XK)
                    End If
                Next tmpkey
                MeshKeysX = EMod.MeshProperties.KeyPntsX
                MeshKeysY = EMod.MeshProperties.KeyPntsZ
            ElseIf (ExtDir = Solid_Complex.ExtDirEnum.X_Axis) Then
                'Grab key point locations from global key list within area of solid
                For Each tmpkey In EMod.MeshProperties.KeyPntsY
                    If (tmpkey.XK + Tolerance > xmin And tmpkey.XK - Tolerance < xmax) Then
                        xgmax += 1
                        xg.Add(tmpkey.XK)
                    End If
                Next tmpkey
                For Each tmpkey In EMod.MeshProperties.KeyPntsZ
                    If (tmpkey.XK + Tolerance > ymin And tmpkey.XK - Tolerance < ymax) Then
                        ygmax += 1
                        yg.Add(tmpkey.XK)
                    End If
                Next tmpkey
                MeshKeysX = EMod.MeshProperties.KeyPntsY
                MeshKeysY = EMod.MeshProperties.KeyPntsZ
            End If
            ' CInt rounds to nearest, so the uniform lines start at xmin and may stop short of
            ' xmax or pass it. For example, xmin 0, xmax 1 and Tolerance 0.3 give Nx 3 and lines
            ' at 0, 0.3, 0.6 and 0.9.
            Nx = CInt((xmax - xmin) / Tolerance)
            For k = 0 To Nx
                xpos = xmin + Tolerance * k
                Dim already_key_flag As Boolean = False

                ' A uniform line within Tolerance of its nearest mesh key is dropped, so the grid
                ' gets no near-duplicate line beside a key. The Count check skips the lookup when
                ' the key list is empty.
                If MeshKeysX.Count > 0 Then

                    Dim tmpclosestkey As Key = GlbDefinition.User.getClosestKeyPtOfLocation(xpos, MeshKeysX)
                    If tmpclosestkey.XK + Me.Tolerance > xpos AndAlso tmpclosestkey.XK - Me.Tolerance < xpos Then
                        already_key_flag = True
                    End If
                End If

                If Not already_key_flag Then
                    xg.Add(xmin + Tolerance * k)
                End If
            Next k
            ' The second plane coordinate follows the same spacing and key-proximity rule.
            Ny = CInt((ymax - ymin) / Tolerance)
            For k = 0 To Ny
                ypos = ymin + Tolerance * k

                Dim already_key_flag As Boolean = False

                If MeshKeysY.Count > 0 Then

                    Dim tmpclosestkey As Key = GlbDefinition.User.getClosestKeyPtOfLocation(ypos, MeshKeysY)
                    If tmpclosestkey.XK + Me.Tolerance > ypos AndAlso tmpclosestkey.XK - Me.Tolerance < ypos Then
                        already_key_flag = True
                    End If
                End If

                If Not already_key_flag Then

                    yg.Add(ymin + Tolerance * k)
                End If
            Next k

            ' Keys and uniform lines were added in two batches, so sorting is needed before
            ' midpoints and cell bounds are read from neighbouring entries. Nx and Ny now count
            ' grid lines, and the cells are Nx-1 by Ny-1, so the last row and column of xh and
            ' blkmark have no cell of their own.
            xg.Sort()
            yg.Sort()
            Nx = xg.Count
            Ny = yg.Count

            ' xh(column, row) counts outline edge crossings per cell for the polygon being
            ' scanned. blkmark holds -1 for cells inside the outline and 0 otherwise until
            ' BlkCV_SR runs.
            Dim xh(Nx - 1, Ny - 1) As Integer
            Dim blkmark(Nx - 1, Ny - 1) As Integer
            Dim i1 As Integer
            Dim m As Integer, i As Integer
            Dim insideSW As Integer
            Dim aj12, ak12, bj12, bk12, bm As Double
            Dim xk As Double

            ' gx and gy are cell centres: scan lines run through gy, and crossings are binned
            ' against gx.
            For m = 0 To xg.Count - 2
                gx.Add((xg(m) + xg(m + 1)) / 2.0)
            Next m
            For m = 0 To yg.Count - 2
                gy.Add((yg(m) + yg(m + 1)) / 2.0)
            Next m
            '
            '! This searches for block cell locations within user defined prism (particular z location)
            '! loop over y cell locations
            For m = 0 To Ny - 2
                ' The scan line for row m is written as xk*x + aj12*y + bj12 = 0 with xk 0, which
                ' reduces to y = gy(m). Each edge is ak12*x + bk12*y + bm = 0 through its two end
                ' points, and the crossing point is solved by Cramer's rule.
                xk = 0.0
                aj12 = xmin - xmax
                bj12 = gy(m) * (xmax - xmin)
                For i = 0 To blkusrxy.Count - 1
                    ' i1 wraps to 0 so that the last point closes the polygon back to the first.
                    i1 = i + 1
                    If (i = blkusrxy.Count - 1) Then
                        i1 = 0
                    End If
                    ak12 = blkusrxy(i1).Y - blkusrxy(i).Y
                    bk12 = blkusrxy(i).X - blkusrxy(i1).X
                    bm = blkusrxy(i1).X * blkusrxy(i).Y - blkusrxy(i).X * blkusrxy(i1).Y
                    ' The denominator is zero for horizontal edges, which are skipped. The y test
                    ' is half-open, min <= gy < max, so a vertex lying exactly on the scan line
                    ' keeps the crossing parity right instead of counting twice.
                    If (xk * bk12 - ak12 * aj12) <> 0.0 Then
                        If ((ak12 * bj12 - xk * bm) / (xk * bk12 - ak12 * aj12) >= Math.Min(blkusrxy(i1).Y, blkusrxy(i).Y)) And _
                            ((ak12 * bj12 - xk * bm) / (xk * bk12 - ak12 * aj12) < Math.Max(blkusrxy(i).Y, blkusrxy(i1).Y)) Then
                            ' The crossing goes to the first column whose centre lies right of it.
                            ' In the square (0,0),(4,0),(4,4),(0,4) with centres 0.5, 1.5, 2.5,
                            ' 3.5 and gy 1, the crossings are at x 0 and 4. The one at 0 goes to
                            ' column 0, and the one at 4, right of every centre, is not counted.
                            xpos = (aj12 * bm - bk12 * bj12) / (xk * bk12 - ak12 * aj12)
                            For j = 0 To gx.Count - 1
                                If (xpos < gx(j)) Then
                                    xh(j, m) += 1
                                    GoTo loop_continue_across
                                End If
                            Next j
                        End If
                    End If
loop_continue_across:
                Next i
            Next m
            '! mark Block Cell Locations inside prism with -1
            '! loop over y cell locations
            For j = 0 To Ny - 1
                ' Walks each row left to right. An odd count enters the polygon and marks that
                ' cell, following cells with even counts stay marked, and the next odd count
                ' leaves without marking its own cell. In the square example column 0 is odd and
                ' columns 1 to 3 are even, so all four cells are marked.
                insideSW = 0
                For m = 0 To Nx - 1
                    If (insideSW = 1) Then
                        If (xh(m, j) Mod 2 = 0) Then
                            blkmark(m, j) = -1
                        Else
                            insideSW = 0
                        End If
                        GoTo end_loop_here
                    End If
                    If (xh(m, j) Mod 2 <> 0) Then
                        blkmark(m, j) = -1
                        insideSW = 1
                    End If
end_loop_here:
                Next m
            Next j
            ' Each hole is scanned the same way into a freshly cleared xh, and its inside cells
            ' are reset to 0, so a cell inside any hole is removed from the outer area. The grid
            ' was sized from the outer outline only.
            For j1 = 1 To usrxy_list.Count - 1
                blkusrxy = usrxy_list(j1)
                ReDim xh(Nx - 1, Ny - 1)
                '! Subtract prism from block Cell Locations
                '! loop over y cell locations

                For m = 0 To Ny - 2
                    xk = 0.0
                    aj12 = xmin - xmax
                    bj12 = gy(m) * (xmax - xmin)
                    For i = 0 To blkusrxy.Count - 1
                        i1 = i + 1
                        If (i = blkusrxy.Count - 1) Then
                            i1 = 0
                        End If
                        ak12 = blkusrxy(i1).Y - blkusrxy(i).Y
                        bk12 = blkusrxy(i).X - blkusrxy(i1).X
                        bm = blkusrxy(i1).X * blkusrxy(i).Y - blkusrxy(i).X * blkusrxy(i1).Y
                        If (xk * bk12 - ak12 * aj12) <> 0.0 Then
                            If ((ak12 * bj12 - xk * bm) / (xk * bk12 - ak12 * aj12) >= Math.Min(blkusrxy(i1).Y, blkusrxy(i).Y)) And _
                            ((ak12 * bj12 - xk * bm) / (xk * bk12 - ak12 * aj12) < Math.Max(blkusrxy(i).Y, blkusrxy(i1).Y)) Then
                                xpos = (aj12 * bm - bk12 * bj12) / (xk * bk12 - ak12 * aj12)
                                For j = 0 To gx.Count - 1
                                    If (xpos < gx(j)) Then
                                        xh(j, m) += 1
                                        GoTo loop_continue_down
                                    End If
                                Next j
                            End If
                        End If
loop_continue_down:
                    Next i
                Next m

                'mark prism out of the array
                For j = 0 To Ny - 1
                    insideSW = 0
                    For m = 0 To Nx - 1
                        If (insideSW = 1) Then
                            If (xh(m, j) Mod 2 = 0) Then
                                blkmark(m, j) = 0
                            Else
                                insideSW = 0
                            End If
                            GoTo end_loop_down
                        End If
                        If (xh(m, j) Mod 2 <> 0) Then
                            blkmark(m, j) = 0
                            insideSW = 1
                        End If
end_loop_down:
                    Next m
                Next j
            Next j1
            Dim ArrSize As Integer
            ' From here on, each non-zero blkmark entry is read as a row index from 1 to ArrSize
            ' into yz, and ArrSize as the number of rectangles.
            BlkCV_SR(blkmark, ArrSize)

            ' Each yz row holds low x, high x, low y and high y in plane coordinates. Row 0 is
            ' never read by the block loops, which start at 1.
            Dim yz(ArrSize, 3) As Double
            For m = 0 To Nx - 2
                For j = 0 To Ny - 2
                    If (blkmark(m, j) <> 0) Then
                        ' A row still all zero has equal low and high x, which marks the first
                        ' cell seen for that label, and that cell sets all four bounds. Later
                        ' cells only raise the high bounds. With m then j ascending, the first
                        ' cell has the lowest column, so the low bounds hold only when each label
                        ' covers a rectangle of cells.
                        If (yz(blkmark(m, j), 0) = yz(blkmark(m, j), 1)) Then
                            yz(blkmark(m, j), 0) = xg(m)
                            yz(blkmark(m, j), 1) = xg(m + 1)
                            yz(blkmark(m, j), 2) = yg(j)
                            yz(blkmark(m, j), 3) = yg(j + 1)

                        Else
                            If (yz(blkmark(m, j), 1) < xg(m + 1)) Then
                                yz(blkmark(m, j), 1) = xg(m + 1)
                            End If
                            If (yz(blkmark(m, j), 3) < yg(j + 1)) Then
                                yz(blkmark(m, j), 3) = yg(j + 1)
                            End If
                        End If
                    End If
                Next j
            Next m

            'now define the blocks
            If (Not is2D) Then 'the solid is extruded

                ' Each rectangle is extruded from the origin along the axis by ExtDist. Plane
                ' coordinates map back as in the projection above, so for the X axis the plane's
                ' first coordinate is Y.
                If (ExtDir = Solid_Complex.ExtDirEnum.Z_Axis) Then
                    For k = 1 To ArrSize
                        Dim tmpblk As New GlbBlk.Block
                        tmpblk.create_block(Name, 0, yz(k, 0), yz(k, 2), Z1, yz(k, 1), yz(k, 3), Z1 + ExtDist, "False", Coord, "", "0", "0", True)
                    Next
                ElseIf (ExtDir = Solid_Complex.ExtDirEnum.Y_Axis) Then
                    For k = 1 To ArrSize
                        Dim tmpblk As New GlbBlk.Block
                        tmpblk.create_block(Name, 0, yz(k, 0), Y1, yz(k, 2), yz(k, 1), Y1 + ExtDist, yz(k, 3), "False", Coord, "", "0", "0", True)
                    Next
                ElseIf (ExtDir = Solid_Complex.ExtDirEnum.X_Axis) Then
                    For k = 1 To ArrSize
                        Dim tmpblk As New GlbBlk.Block
                        tmpblk.create_block(Name, 0, X1, yz(k, 0), yz(k, 2), X1 + ExtDist, yz(k, 1), yz(k, 3), "False", Coord, "", "0", "0", True)
                    Next

                End If
            Else 'the solid is a shell or have 0 len extrude
                ' For a 2-D solid each block lies flat in the origin plane. The axis code 3, 2 or
                ' 1 and ExtDist are passed where the extruded case passes "0", "0".
                If (ExtDir = Solid_Complex.ExtDirEnum.Z_Axis) Then
                    For k = 1 To ArrSize
                        Dim tmpblk As New GlbBlk.Block
                        tmpblk.create_block(Name, 0, yz(k, 0), yz(k, 2), Z1, yz(k, 1), yz(k, 3), Z1, "False", Coord, "", 3, ExtDist, True)
                    Next

                ElseIf (ExtDir = Solid_Complex.ExtDirEnum.Y_Axis) Then
                    For k = 1 To ArrSize
                        Dim tmpblk As New GlbBlk.Block
                        tmpblk.create_block(Name, 0, yz(k, 0), Y1, yz(k, 2), yz(k, 1), Y1, yz(k, 3), "False", Coord, "", 2, ExtDist, True)
                    Next

                ElseIf (ExtDir = Solid_Complex.ExtDirEnum.X_Axis) Then
                    For k = 1 To ArrSize
                        Dim tmpblk As New GlbBlk.Block
                        tmpblk.create_block(Name, 0, X1, yz(k, 0), yz(k, 2), X1, yz(k, 1), yz(k, 3), "False", Coord, "", 1, ExtDist, True)
                    Next
                End If
            End If

        End Sub


    End Class


End Module
