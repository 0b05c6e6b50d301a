' Mirrors enclosures, and grids user-defined 2D cross-sections of complex solids into rectangles;
' it also defines small point types. Enclosure.Mirror moves the enclosure's corner box from its
' own frame into the mirror's frame and reflects it there. It then moves the box back and either
' rewrites the enclosure and its component blocks in place or builds one mirrored copy.
' Solid_Complex.get_userdef_blocks lays grid lines over a polygon, taken from mesh key points plus
' lines spaced by tolerance. It marks the cells inside the polygon with -1 by counting edge
' crossings, and BlkCV_SR merges the marked cells into numbered rectangles whose extents are
' returned.
Option Strict OFF
Option Explicit ON

Imports ElectroFlo.GlbModelE
Partial Module GlbGeom
    Partial Public Class Enclosure
        Inherits Solid_Basic


        ''' <summary>
        ''' Reflects the enclosure about the plane at mirV along axis idirect of frame Coord_.
        ''' Copies = 0 rewrites this enclosure and its blocks; any other value creates exactly one
        ''' new enclosure.
        ''' </summary>
        Public Sub Mirror(ByVal Copies As Integer, ByVal idirect As Byte, ByVal mirV As Double, ByVal Overwrite_ As Boolean, ByVal Coord_ As CoordFrame, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim X1_Old As Double = X1
            Dim Y1_Old As Double = Y1
            Dim Z1_Old As Double = Z1
            Dim X2_Old As Double = X2
            Dim Y2_Old As Double = Y2
            Dim Z2_Old As Double = Z2
            ' Frame names are compared case-insensitively and conversion runs only when they
            ' differ. The step into Coord_ is skipped for Global, because global values already
            ' suit it.
            If Coord.ToLower <> Coord_.Name.ToLower Then
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X1_Old, Y1_Old, Z1_Old, User.getObjectFromList(Coord, EMod.CoordFrames), X1_Old, Y1_Old, Z1_Old)
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X2_Old, Y2_Old, Z2_Old, User.getObjectFromList(Coord, EMod.CoordFrames), X2_Old, Y2_Old, Z2_Old)
                If Coord_.Name.ToLower <> "Global".ToLower Then
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(X1_Old, Y1_Old, Z1_Old, Coord_, X1_Old, Y1_Old, Z1_Old)
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(X2_Old, Y2_Old, Z2_Old, Coord_, X2_Old, Y2_Old, Z2_Old)
                End If
            End If
            User.FixLeftRight(X1_Old, X2_Old, Y1_Old, Y2_Old, Z1_Old, Z2_Old)

            User.Mirror_Point(idirect, X1_Old, Y1_Old, Z1_Old, mirV)
            User.Mirror_Point(idirect, X2_Old, Y2_Old, Z2_Old, mirV)

            ' Reflection puts the larger value where the smaller one was along the mirror axis, so
            ' the corners are reordered after mirroring and again after each conversion back into
            ' Coord.
            User.FixLeftRight(X1_Old, X2_Old, Y1_Old, Y2_Old, Z1_Old, Z2_Old)
            If Coord.ToLower <> Coord_.Name.ToLower Then
                If Coord_.Name.ToLower <> "Global".ToLower Then
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X1_Old, Y1_Old, Z1_Old, Coord_, X1_Old, Y1_Old, Z1_Old)
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X2_Old, Y2_Old, Z2_Old, Coord_, X2_Old, Y2_Old, Z2_Old)
                End If
                Block.getSolidValuesFromBlockValuesAndCoordFrame(X1_Old, Y1_Old, Z1_Old, User.getObjectFromList(Coord, EMod.CoordFrames), X1_Old, Y1_Old, Z1_Old)
                Block.getSolidValuesFromBlockValuesAndCoordFrame(X2_Old, Y2_Old, Z2_Old, User.getObjectFromList(Coord, EMod.CoordFrames), X2_Old, Y2_Old, Z2_Old)
            End If
            User.FixLeftRight(X1_Old, X2_Old, Y1_Old, Y2_Old, Z1_Old, Z2_Old)

            ' From here on, idirect and mirV describe the plane in global terms, because component
            ' blocks are mirrored through their global user coordinates.
            idirect = User.getGlobalRotationOrMirrorDirection(idirect, Coord_)

            Dim X1m_Old As Double
            Dim Y1m_Old As Double
            Dim Z1m_Old As Double
            ' The point (mirV, mirV, mirV) in Coord_ is converted to global, and only the
            ' component along idirect is kept in mirV. For example, idirect = 2 keeps the second
            ' output, the global Y; the other two outputs are discarded.
            If idirect = 1 Then
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, mirV, Y1m_Old, Z1m_Old)
            ElseIf idirect = 2 Then
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, Z1m_Old, mirV, Y1m_Old)
            Else
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, Y1m_Old, Z1m_Old, mirV)
            End If

            Dim Encl_Comp As Block
            Dim X1_Comp As Double
            Dim Y1_Comp As Double
            Dim Z1_Comp As Double
            Dim X2_Comp As Double
            Dim Y2_Comp As Double
            Dim Z2_Comp As Double
            Dim PrtName_, AsmName_ As String
            Dim NewEncl As Enclosure
            ' Each component block has its surfaces mirrored, its global box reflected and
            ' reordered, and the result written back through setGlobalBlockDimensions.
            If Copies = 0 Then
                X1 = X1_Old : Y1 = Y1_Old : Z1 = Z1_Old : X2 = X2_Old : Y2 = Y2_Old : Z2 = Z2_Old
                For Each Encl_Comp In Components.Values ' If Copies is zero overwrite the solid's blocks
                    Encl_Comp.Mirror_Surfaces_Of_Block(Encl_Comp, idirect)
                    X1_Comp = Encl_Comp.X1user : Y1_Comp = Encl_Comp.Y1user : Z1_Comp = Encl_Comp.Z1user : X2_Comp = Encl_Comp.X2user : Y2_Comp = Encl_Comp.Y2user : Z2_Comp = Encl_Comp.Z2user

                    User.Mirror_Point(idirect, X1_Comp, Y1_Comp, Z1_Comp, mirV)
                    User.Mirror_Point(idirect, X2_Comp, Y2_Comp, Z2_Comp, mirV)
                    User.FixLeftRight(X1_Comp, X2_Comp, Y1_Comp, Y2_Comp, Z1_Comp, Z2_Comp)
                    Encl_Comp.setGlobalBlockDimensions(X1_Comp, X2_Comp, Y1_Comp, Y2_Comp, Z1_Comp, Z2_Comp, True)
                Next Encl_Comp
            Else

                PrtName_ = ""
                AsmName_ = ""
                ' A non-empty newPrtName sends the copy to that part and to newAsmName, taken as
                ' given; otherwise the copy stays in this enclosure's part and assembly.
                If newPrtName <> "" Then
                    PrtName_ = newPrtName
                    AsmName_ = newAsmName
                Else
                    PrtName_ = Me.PartPtr.Name
                    AsmName_ = Me.PartPtr.AssemblyPtr.Name
                End If

                NewEncl = New Enclosure()
                With NewEncl
                    ' The copy is named after this enclosure, with "_" and the next index found
                    ' for that prefix in EMod.Solids_Dict. It keeps Coord, material, thickness,
                    ' colour and flags, and takes the mirrored box still expressed in Coord.
                    .create_parameters(Name & "_" & User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict), Coord, mat().Name, dimType, X1_Old, X2_Old, Y1_Old, Y2_Old, Z1_Old, Z2_Old, Hidden, Overwrite_, EncThick, AsmName_, PrtName_, User.getColorName(Color), Include, "", is2D)
                    If CopyBCs_ Then
                        CopySolidBCs(Me, NewEncl)
                    End If
                    For Each Encl_Comp In Components.Values ' Create mirrored copies of the solid's blocks
                        X1_Comp = Encl_Comp.X1user : Y1_Comp = Encl_Comp.Y1user : Z1_Comp = Encl_Comp.Z1user : X2_Comp = Encl_Comp.X2user : Y2_Comp = Encl_Comp.Y2user : Z2_Comp = Encl_Comp.Z2user

                        User.Mirror_Point(idirect, X1_Comp, Y1_Comp, Z1_Comp, mirV)
                        User.Mirror_Point(idirect, X2_Comp, Y2_Comp, Z2_Comp, mirV)
                        User.FixLeftRight(X1_Comp, X2_Comp, Y1_Comp, Y2_Comp, Z1_Comp, Z2_Comp)
                        ' New blocks keep the source block's ID, cut-out flag, 2D direction and
                        ' thickness. They are created in the Global frame because the mirrored
                        ' values are global user coordinates.
                        Dim NewBlock = New Block
                        NewBlock.create_block(NewEncl.Name, Encl_Comp.ID, X1_Comp, Y1_Comp, Z1_Comp, X2_Comp, Y2_Comp, Z2_Comp, Encl_Comp.CutOut, "Global", "", Encl_Comp.direction2D, Encl_Comp.thickness, True)
                        ' Here surfaces are mirrored only together with boundary-condition
                        ' copying, and after it, whereas the Copies = 0 branch mirrors surfaces
                        ' for every block.
                        If CopyBCs_ Then
                            CopyBlockAndSurfaceBCs(Encl_Comp, NewBlock)
                            NewBlock.Mirror_Surfaces_Of_Block(NewBlock, idirect)
                        End If
                    Next Encl_Comp
                End With
            End If
        End Sub


    End Class


    <Serializable()> Public Class Solid_Complex
        Inherits Solid

        ''' <summary>
        ''' Defaults to Z_Axis; getNewExtDir falls back to this field for any code it does not map.
        ''' </summary>
        Public ExtDir As ExtDirEnum = ExtDirEnum.Z_Axis
        ' Used to define complex solids
        Public ExtDist As Double = 0
        Public CrossType As Byte = 0
        Public BestApprox As Boolean = False
        Public Tolerance As Double = 0

        Public Enum CTEnum
            Rectangular
            Circular
            Ovular
            Triangular
            User_Defined
            Cylinder
        End Enum
        ''' <summary>
        ''' Implicit values X_Axis = 0, Y_Axis = 1, Z_Axis = 2 and Arbitrary = 3 are the numbers
        ''' used by getNewExtDir and modify_complex_extrusion.
        ''' </summary>
        Public Enum ExtDirEnum
            X_Axis
            Y_Axis
            Z_Axis
            Arbitrary
        End Enum

        ''' <summary>
        ''' Acts on the solid found by Name_, which need not be this instance, and moves only its
        ''' first corner. The lookup is cast implicitly to Solid_Complex, so a solid of another type
        ''' throws InvalidCastException.
        ''' </summary>
        Public Sub modify_complex_origin(ByVal Name_ As String, ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double)

            Dim sol_complex As Solid_Complex = EMod.Solid_GetByName(Name_)
            sol_complex.X1 = X_ : sol_complex.Y1 = Y_ : sol_complex.Z1 = Z_
            User.PrintCmd("sol_complex.modify_complex_origin(" & Name_ & ", " & X_ & ", " & Y_ & ", " & Z_ & ")", True)
            User.PrintComment("Complex Solid < " & Name & " > modified successfully.", False)

        End Sub
        ''' <summary>
        ''' The strings are converted with CType. Non-numeric text throws InvalidCastException, and
        ''' a CrossType_ outside 0 to 255 throws OverflowException. ExtDir_ "2", for example, gives
        ''' Z_Axis.
        ''' </summary>
        Public Sub modify_complex_extrusion(ByVal Name_ As String, ByVal ExtDir_ As String, ByVal ExtDist_ As String, ByVal CrossType_ As String)

            Dim sol_complex As Solid_Complex = EMod.Solid_GetByName(Name_)
            sol_complex.ExtDir = CType(ExtDir_, Integer) : sol_complex.ExtDist = CType(ExtDist_, Double) : sol_complex.CrossType = CType(CrossType_, Byte)
            User.PrintCmd("sol_complex.modify_complex_extrusion(" & Name_ & ", " & ExtDir_ & ", " & ExtDist_ & ", " & CrossType_ & ")", True)
            User.PrintComment("Complex Solid < " & Name & " > modified successfully.", False)

        End Sub

        ''' <summary>
        ''' Maps an axis code (0 = X, 1 = Y, 2 = Z) through idirect. Direction 1 swaps Y and Z, 2
        ''' swaps X and Z, and 3 swaps X and Y, leaving the third axis fixed. For example, extDir_ =
        ''' 2 with idirect = 2 returns X_Axis. Any other idirect or extDir_, including 3, returns
        ''' the current ExtDir field.
        ''' </summary>
        Public Function getNewExtDir(ByVal idirect As Byte, ByVal extDir_ As Byte) As ExtDirEnum
            Dim newExtDir As ExtDirEnum
            Select Case extDir_
                Case 0
                    Select Case idirect
                        Case 1
                            newExtDir = ExtDirEnum.X_Axis
                        Case 2
                            newExtDir = ExtDirEnum.Z_Axis
                        Case 3
                            newExtDir = ExtDirEnum.Y_Axis
                        Case Else
                            newExtDir = ExtDir
                    End Select
                Case 1
                    Select Case idirect
                        Case 1
                            newExtDir = ExtDirEnum.Z_Axis
                        Case 2
                            newExtDir = ExtDirEnum.Y_Axis
                        Case 3
                            newExtDir = ExtDirEnum.X_Axis
                        Case Else
                            newExtDir = ExtDir
                    End Select
                Case 2
                    Select Case idirect
                        Case 1
                            newExtDir = ExtDirEnum.Y_Axis
                        Case 2
                            newExtDir = ExtDirEnum.X_Axis
                        Case 3
                            newExtDir = ExtDirEnum.Z_Axis
                        Case Else
                            newExtDir = ExtDir
                    End Select
                Case Else
                    newExtDir = ExtDir
            End Select
            Return newExtDir
        End Function


        'Subroutine used to define components of a solid

        Public Sub BlkCV_SR(ByRef Grid As Integer(,), ByRef isrb As Integer)
            ' Defined solid blocks
            ' Solid region cross-sections are identified by an integer >= 1
            '  in this subroutine

            Dim J, K, II, JJ, ISIDE, JSIDE As Integer

            ' Cells are scanned with the first index outer. Each unlabelled -1 cell starts
            ' rectangle isrb + 1, which grows along the first index, then along the second while
            ' whole strips are -1. Every cell of the rectangle takes its number; cells with other
            ' values, such as 0, are never changed. A 3 x 2 grid of -1 becomes one rectangle
            ' labelled 1.
            If Grid.Rank = 2 Then

                If Grid.GetLength(0) <> 0 And Grid.GetLength(1) <> 0 Then

                    For J = 0 To Grid.GetLength(0) - 1 ' Loop over grid

                        For K = 0 To Grid.GetLength(1) - 1

                            If Grid(J, K) = -1 Then ' Found solid region not identified

                                isrb = isrb + 1
                                Grid(J, K) = isrb
                                ' Find width of solid region
                                ISIDE = 1
                                ' ISIDE counts consecutive -1 cells from J along the first index
                                ' and stops at the first other value.
                                For II = J + 1 To Grid.GetLength(0) - 1

                                    If Grid(II, K) = -1 Then
                                        Grid(II, K) = isrb
                                        ISIDE = ISIDE + 1
                                    Else
                                        Exit For
                                    End If
                                Next

                                ' Find length of solid region
                                JSIDE = 1
                                ' Each further column joins only if all ISIDE of its cells are -1;
                                ' the first failing column exits both loops to label 250.
                                For JJ = K + 1 To Grid.GetLength(1) - 1

                                    For II = J To J + ISIDE - 1

                                        If Grid(II, JJ) <> -1 Then
                                            GoTo 250
                                        End If
                                    Next
                                    JSIDE = JSIDE + 1
                                Next
250:

                                ' Store identifier for this solid region in array (-1 = flag for liquid cross-section)
                                For JJ = K + 1 To JSIDE + K - 1

                                    ' Column K was already labelled by the width pass, so filling
                                    ' starts at K + 1.
                                    For II = J To J + ISIDE - 1

                                        Grid(II, JJ) = isrb
                                    Next
                                Next
                            End If
                        Next
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns an (n + 1) x 4 array for n rectangles. Row r holds the x-start, x-end, y-start
        ''' and y-end of rectangle r in the cross-section plane, origin offset included, and row 0
        ''' stays zero. The polygon is closed, with its last point joining its first.
        ''' </summary>
        Public Function get_userdef_blocks(ByVal inputPoints As List(Of Point_XY), ByVal direction As ExtDirEnum, ByVal origX As Double, ByVal origY As Double, ByVal origZ As Double, ByVal tolerance As Double) As Double(,)




            Dim lineX As New List(Of Double)
            Dim lineY As New List(Of Double)

            Dim midPointX As New List(Of Double)
            Dim midPointY As New List(Of Double)
            Dim UserXY_tmp As New List(Of Point_XY)
            ' Points are shifted by the origin components in the cross-section plane: X and Y for
            ' a Z extrusion, X and Z for Y, and Y and Z for X. Arbitrary adds no points, so
            ' UserXY_tmp(0) below throws ArgumentOutOfRangeException, as it does for an empty
            ' inputPoints.
            If direction = ExtDirEnum.Z_Axis Then
                For Each pointT In inputPoints
                    Dim pointT_tmp As New Point_XY(pointT.X + origX, pointT.Y + origY)
                    UserXY_tmp.Add(pointT_tmp)
                Next
            ElseIf direction = ExtDirEnum.Y_Axis Then
                For Each pointT In inputPoints
                    Dim pointT_tmp As New Point_XY(pointT.X + origX, pointT.Y + origZ)
                    UserXY_tmp.Add(pointT_tmp)
                Next

            ElseIf direction = ExtDirEnum.X_Axis Then
                For Each pointT In inputPoints
                    Dim pointT_tmp As New Point_XY(pointT.X + origY, pointT.Y + origZ)
                    UserXY_tmp.Add(pointT_tmp)
                Next

            End If

            Dim X_min As Double = UserXY_tmp(0).X
            Dim Y_min As Double = UserXY_tmp(0).Y
            Dim X_max As Double = X_min
            Dim Y_max As Double = Y_min

            For Each pointT In UserXY_tmp
                If X_min > pointT.X Then
                    X_min = pointT.X
                ElseIf X_max < pointT.X Then
                    X_max = pointT.X
                End If
                If Y_min > pointT.Y Then
                    Y_min = pointT.Y
                ElseIf Y_max < pointT.Y Then
                    Y_max = pointT.Y
                End If
            Next

            Dim noKeyPointsX As Integer = 0
            Dim noKeyPointsY As Integer = 0
            ' Only mesh key points strictly inside the polygon's bounding box become grid lines,
            ' taken from the two mesh axes of the cross-section plane.
            If direction = ExtDirEnum.Z_Axis Then
                For Each keyptT In EMod.MeshProperties.KeyPntsX
                    If keyptT.XK > X_min And keyptT.XK < X_max Then
                        noKeyPointsX = noKeyPointsX + 1
                        lineX.Add(keyptT.XK)
                    End If
                Next
                For Each keyptT In EMod.MeshProperties.KeyPntsY
                    If keyptT.XK > Y_min And keyptT.XK < Y_max Then
                        noKeyPointsY = noKeyPointsY + 1
                        lineY.Add(keyptT.XK)
                    End If
                Next

            ElseIf direction = ExtDirEnum.Y_Axis Then
                For Each keyptT In EMod.MeshProperties.KeyPntsX
                    If keyptT.XK > X_min And keyptT.XK < X_max Then
                        noKeyPointsX = noKeyPointsX + 1
                        lineX.Add(keyptT.XK)
                    End If
                Next
                For Each keyptT In EMod.MeshProperties.KeyPntsZ
                    If keyptT.XK > Y_min And keyptT.XK < Y_max Then
                        noKeyPointsY = noKeyPointsY + 1
                        lineY.Add(keyptT.XK)
                    End If
                Next

            ElseIf direction = ExtDirEnum.X_Axis Then
                For Each keyptT In EMod.MeshProperties.KeyPntsY
                    If keyptT.XK > X_min And keyptT.XK < X_max Then
                        noKeyPointsX = noKeyPointsX + 1
                        lineX.Add(keyptT.XK)
                    End If
                Next
                For Each keyptT In EMod.MeshProperties.KeyPntsZ
                    If keyptT.XK > Y_min And keyptT.XK < Y_max Then
                        noKeyPointsY = noKeyPointsY + 1
                        lineY.Add(keyptT.XK)
                    End If
                Next

            End If

            ' Uniform lines fill gaps between key points, skipped within tolerance of a key point.
            ' CType rounds the count, so a range of 1.0 with tolerance 0.3 gives 3.33, then 3, and
            ' lines at offsets 0, 0.3, 0.6 and 0.9. A tolerance of 0 yields infinity or NaN, and
            ' CType throws OverflowException.
            Dim NoPointsX As Integer = CType((X_max - X_min) / tolerance, Integer)
            Dim temp_coord As Double
            For i = 0 To NoPointsX
                temp_coord = X_min + tolerance * i
                Dim found_pointX As Boolean = False
                For j = 0 To noKeyPointsX - 1
                    If lineX(j) > temp_coord - tolerance And lineX(j) < temp_coord + tolerance Then
                        found_pointX = True
                        Exit For

                    End If
                Next
                If found_pointX = False Then
                    lineX.Add(temp_coord)
                End If
            Next
            Dim NoPointsY As Integer = CType((Y_max - Y_min) / tolerance, Integer)
            For i = 0 To NoPointsY
                temp_coord = Y_min + tolerance * i
                Dim found_pointY As Boolean = False
                For j = 0 To noKeyPointsY - 1
                    If lineY(j) > temp_coord - tolerance And lineY(j) < temp_coord + tolerance Then
                        found_pointY = True
                        Exit For

                    End If
                Next
                If found_pointY = False Then
                    lineY.Add(temp_coord)
                End If
            Next
            ' After sorting, cell i spans lineX(i) to lineX(i + 1) and has its centre at
            ' midPointX(i), so there is one fewer midpoint than lines.
            lineX.Sort()
            lineY.Sort()
            NoPointsX = lineX.Count
            NoPointsY = lineY.Count
            Dim xpcount(0 To NoPointsX - 1, 0 To NoPointsY - 1) As Integer
            Dim xpblock(0 To NoPointsX - 1, 0 To NoPointsY - 1) As Integer
            For i = 0 To lineX.Count - 2
                midPointX.Add((lineX(i) + lineX(i + 1)) / 2)
            Next
            For i = 0 To lineY.Count - 2
                midPointY.Add((lineY(i) + lineY(i + 1)) / 2)
            Next
            For j = 0 To NoPointsY - 2 ' Loop over subgrid of possible solid blocks

                ' ***** Count number of cross-overs of lines in the X direction
                Dim a, b, c As Double
                ' The row-centre line is a*x + b*y + c = 0 with a = 0, which gives y = -c/b =
                ' midPointY(j). Each closed-polygon edge is d*x + e*y + f = 0, and Cramer's rule
                ' intersects the two lines. A zero determinant, from a horizontal edge or X_min =
                ' X_max, skips the edge.
                a = 0.0
                b = X_min - X_max
                c = midPointY(j) * (X_max - X_min)

                For il = 0 To UserXY_tmp.Count - 1 'Loop over spline definition to find point of intersection

                    Dim i2 As Integer = il + 1          'Next point in spline
                    If il = UserXY_tmp.Count - 1 Then i2 = 0
                    Dim d As Double = UserXY_tmp(i2).Y - UserXY_tmp(il).Y
                    Dim e As Double = UserXY_tmp(il).X - UserXY_tmp(i2).X
                    Dim f As Double = UserXY_tmp(i2).X * UserXY_tmp(il).Y - UserXY_tmp(il).X * UserXY_tmp(i2).Y
                    If a * e - d * b <> 0 Then
                        ' The first ratio is the intersection's y, tested against the edge's y
                        ' range with the top excluded, so a vertex the row passes through is
                        ' counted once. y_temp holds the intersection's x, and the crossing is
                        ' tallied in the first cell whose centre lies right of it. For example,
                        ' edge (0,0)-(2,4) with X range 0 to 2 and row centre 1 gives determinant
                        ' 8, y = 1 and x = 0.5.
                        If (d * c - a * f) / (a * e - d * b) >= Math.Min(UserXY_tmp(i2).Y, UserXY_tmp(il).Y) And (d * c - a * f) / (a * e - d * b) < Math.Max(UserXY_tmp(il).Y, UserXY_tmp(i2).Y) Then
                            Dim y_temp As Double = (b * f - e * c) / (a * e - d * b)
                            For i = 0 To midPointX.Count - 1
                                If y_temp < midPointX(i) Then
                                    xpcount(i, j) += 1
                                    Exit For

                                End If
                            Next
                        End If
                    End If
                Next il
            Next

            ' Loop over all Grid so only every other pair of lines cross an
            '  axis (odd number of crossovers identifies liquid region)
            '  otherwise the whole x,y-plane would be defined as solid or liquid

            For j = 0 To NoPointsY - 1

                ' ixp is 1 while inside the polygon: an odd count toggles it and an even count
                ' keeps it. A cell is therefore -1 exactly when the crossings summed up to its
                ' column are odd, so counts 1, 0, 0, 1, 0 mark cells 0 to 2. The last row receives
                ' no crossings.
                Dim ixp As Integer = 0

                Dim i As Integer
                For i = 0 To NoPointsX - 1

                    ' Identify existing solid regions that are inside another solid region
                    '  due to the polygon containing an enclosed hole
                    If ixp = 1 Then

                        If (xpcount(i, j) Mod 2) = 0 Then
                            xpblock(i, j) = -1
                        Else
                            ixp = 0
                        End If
                        ' Identify start of a solid region
                    Else

                        If xpcount(i, j) Mod 2 <> 0 Then
                            xpblock(i, j) = -1
                            ixp = 1
                        End If
                    End If
                Next
            Next

            'Determine number of solid regions and assign an identifier to each
            Dim istrb As Integer
            ' istrb starts at 0, so afterwards it equals the number of rectangles, and the labels
            ' run from 1 to istrb.
            BlkCV_SR(xpblock, istrb)
            'Determine start (X1,Y1) and end (X2,Y2) of each solid region

            Dim Block_Boundaries(0 To istrb, 0 To 3) As Double
            ' A row whose x-start equals its x-end, both still 0, is unfilled. The scan order
            ' matches BlkCV_SR, so a rectangle's first cell is its lowest corner and later cells
            ' only push the ends outward.
            For i = 0 To NoPointsX - 2
                For j = 0 To NoPointsY - 2

                    If xpblock(i, j) <> 0 Then


                        If Block_Boundaries(xpblock(i, j), 0) = Block_Boundaries(xpblock(i, j), 1) Then

                            Block_Boundaries(xpblock(i, j), 0) = lineX(i)
                            Block_Boundaries(xpblock(i, j), 1) = lineX(i + 1)
                            Block_Boundaries(xpblock(i, j), 2) = lineY(j)
                            Block_Boundaries(xpblock(i, j), 3) = lineY(j + 1)

                        Else
                            If Block_Boundaries(xpblock(i, j), 1) < lineX(i + 1) Then Block_Boundaries(xpblock(i, j), 1) = lineX(i + 1)
                            If Block_Boundaries(xpblock(i, j), 3) < lineY(j + 1) Then Block_Boundaries(xpblock(i, j), 3) = lineY(j + 1)
                        End If

                    End If
                Next
            Next
            Return Block_Boundaries

        End Function
    End Class


    ''' <summary>
    ''' get_userdef_blocks reads these points as cross-section coordinates before the origin offset.
    ''' </summary>
    <Serializable()> Public Class Point_XY
        Public X As Double
        Public Y As Double
        Public Sub New(ByVal X_ As Double, ByVal Y_ As Double)
            X = X_
            Y = Y_
        End Sub

        Public Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' Three-component counterpart of Point_XY; the parameterless constructor leaves all fields at
    ''' 0.
    ''' </summary>
    <Serializable()> Public Class Point_XYZ
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Sub New(ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double)
            X = X_
            Y = Y_
            Z = Z_
        End Sub

        Public Sub New()
        End Sub
    End Class

    <Serializable()> Partial Public Class Solid_UserDefined
        Inherits Solid_Complex

        'Geometric points defining user spline
        Public UserXY As New List(Of Point_XY)
        Public SubUserXY As New List(Of List(Of Point_XY))

    End Class

End Module
