' Builds solids out of axis-aligned blocks for two kinds of shape. For a user-defined solid,
' GridMerge groups the marked cells of a 2D grid into rectangles. Two helpers write point lists as
' "[x y]" text, and modify_userdef_data reads that text back to replace the points and rebuild the
' blocks. For a prism, create_prism first checks and stores the parameters through
' create_parameters, then builds the blocks in set_prism_blocks, redraws the model and records a
' delete command as its undo. delete_prism records a matching create_prism call before it deletes.
' Each public command runs its inner calls between User.incMultiFuncLevel and
' User.decMultiFuncLevel, and only then prints its own command line.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbDefinition.User
Imports ElectroFlo.GlbIO
Imports ElectroFlo.GlbIO.User
Imports ElectroFlo.GlbMatrix
Imports ElectroFlo.GlbGeom.Sheet_Planar
Imports ElectroFlo.GlbBlk
Imports ElectroFlo.GlbBlk.Block
Imports ElectroFlo.GlbGeom.Sheet_Planar.PolyLines
Imports ElectroFlo.GlbGeom.ExternalModel

Partial Module GlbGeom

#Region " Solid_UserDefined object definitions"

    'Solid_UserDefined object
    Partial Public Class Solid_UserDefined
        Inherits Solid_Complex


#Region " Support Code "

        ''' <summary>
        ''' Greedy rectangle cover: a cell with a negative num is unassigned. The scan starts at the
        ''' first such cell and grows down in +i while the cells keep the same num and direction,
        ''' which gives the height rbh. It then adds whole columns in +j while every cell of a
        ''' column matches over those rbh rows, and labels the rectangle with the next isrb.
        ''' Example: a 3x2 grid of -1 cells in one direction, with isrb = 0, becomes a single block
        ''' numbered 1. isrb is ByRef so the caller gets the last number used.
        ''' </summary>
        Public Sub GridMerge(ByRef Grid(,) As GlbBC.MatNum, ByRef isrb As Integer)
            'Take each square in Out and check to see if it has already been assigned to a solid block
            'This is the same routine used for two dimensional planar cross-sections under the "Blocks" class

            If Grid.Rank <> 2 OrElse (Grid.GetLength(0) = 0 Or Grid.GetLength(1) = 0) Then Exit Sub

            ' Cells already labelled by an earlier rectangle have num >= 0, so later rectangles
            ' never overlap them.
            For i As Integer = 0 To Grid.GetLength(0) - 1
                For j As Integer = 0 To Grid.GetLength(1) - 1
                    Dim internalNum As Integer
                    Dim internalDir As Boolean = False
                    ' A Nothing cell counts as num 0, so the check below skips it and the
                    ' assignment to Grid(i, j).num is never reached for it.
                    If Grid(i, j) Is Nothing Then
                        internalNum = 0
                    Else
                        internalNum = Grid(i, j).num
                        internalDir = Grid(i, j).blnPositiveDir
                    End If

                    ' Only the seed's own negative value is matched, so cells with different
                    ' negative numbers end up in separate rectangles even when they touch.
                    If internalNum >= 0 Then Continue For
                    'This square of Out has not been included into a block

                    'Subroutine GetBlock
                    '=================
                    'First calculate height of square
                    'Then calculate width of square
                    isrb = isrb + 1
                    Grid(i, j).num = isrb
                    Dim rbh As Integer = 1
                    For k As Integer = i + 1 To Grid.GetLength(0) - 1 'Outgrowth in +i
                        ' The direction flag must match too, so cells with equal num but opposite
                        ' direction are split into different blocks.
                        If Grid(k, j) Is Nothing OrElse Grid(k, j).num <> internalNum OrElse Grid(k, j).blnPositiveDir <> internalDir Then Exit For
                        Grid(k, j).num = isrb
                        rbh = rbh + 1
                    Next k
                    Dim rbw As Integer = 1
                    For m As Integer = j + 1 To Grid.GetLength(1) - 1
                        For k As Integer = i To i + rbh - 1 'Outgrowth in +j
                            ' One mismatched cell rejects the whole column; the GoTo leaves both
                            ' loops at once with rbw holding the columns accepted so far.
                            If Grid(k, m) Is Nothing OrElse Grid(k, m).num <> internalNum OrElse Grid(k, m).blnPositiveDir <> internalDir Then GoTo Nextj2
                        Next
                        'If we did not GoTo Nextj2
                        rbw = rbw + 1
                    Next m
Nextj2:
                    ' Starts at column j because column j was already labelled while the height
                    ' grew.
                    For m As Integer = j + 1 To j + rbw - 1
                        For k As Integer = i To i + rbh - 1 'Replace all ractangle values with same block number
                            Grid(k, m).num = isrb
                        Next k
                    Next m
                    'End of Subroutine
                Next j
            Next i

            Exit Sub
        End Sub

        ''' <summary>
        ''' Rows 0 to RowCount-1 are read through the offset index i-2. A row is kept only when both
        ''' cells are numeric, so empty or partly filled rows are dropped. Rows 1,2 and 3,4 give "[1
        ''' 2][3 4]".
        ''' </summary>
        Public Function getUserXYstrFromDGV(DGV As DataGridView) As String
            Dim UXY_ As String = ""
            For i As Integer = 2 To DGV.RowCount + 1
                Dim s1 As String = DGV(0, i - 2).Value
                Dim s2 As String = DGV(1, i - 2).Value
                If IsNumeric(s1) AndAlso IsNumeric(s2) Then
                    UXY_ += "[" & s1 & " " & s2 & "]"
                End If
            Next
            Return UXY_
        End Function

        ''' <summary>
        ''' generate user points string from a pointF list
        ''' </summary>
        ''' <param name="XYs"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function getUserXYstrFromList(XYs As List(Of Point_XY)) As String
            ' Writes the same bracketed form as getUserXYstrFromDGV, so the result can be passed
            ' to modify_userdef_data; points (0,0) and (2,1) give "[0 0][2 1]".
            Dim UXY_ As String = ""
            For Each XY In XYs
                UXY_ += "[" & XY.X & " " & XY.Y & "]"
            Next
            Return UXY_
        End Function

#End Region

#Region " Solid Modify Routine "

        Public Sub modify_userdef_data(ByVal Name_ As String, ByVal UserXYStr_ As String, ByVal ExtDir_ As String, ByVal ExtDist_ As String, ByVal CrossType_ As String, ByVal Tolerance_ As String)
            ' The solid is found by name in EMod, so the changes go to that solid and not to the
            ' instance the method is called on.
            Dim s As Solid_UserDefined = EMod.Solid_GetByName(Name_)
            ' These four settings are stored before the point text is checked, so they stay
            ' changed even when the early exit below is taken.
            s.ExtDir = CInt(ExtDir_)
            s.ExtDist = ExtDist_
            s.CrossType = CrossType_
            s.Tolerance = Tolerance_
            Dim UXYstr As String = UserXYStr_
            ' Removes the outer "[" and "]". Example: "[0 0][2 1]" becomes "0 0][2 1", which
            ' splits on "]" into "0 0" and "[2 1"; the loop then strips the leading "[" of each
            ' later piece.
            UXYstr = UXYstr.Substring(1, UXYstr.Length - 2)
            Dim UXYStrs As String() = UXYstr.Split(New Char() {"]"})
            ' A single bracketed point yields only one piece, so the method returns without
            ' replacing the points or rebuilding blocks.
            If UXYStrs.Length <= 1 Then
                Exit Sub
            End If
            User.incMultiFuncLevel()
            s.UserXY.Clear()
            For i As Integer = 0 To UXYStrs.Length - 1
                Dim xy As New Point_XY
                Dim str As String
                If UXYStrs(i).StartsWith("[") Then
                    str = UXYStrs(i).Remove(0, 1)
                Else
                    str = UXYStrs(i)
                End If
                ' Each piece must hold at least two space-separated tokens; the first becomes X
                ' and the second Y through implicit string-to-number conversion.
                Dim strArr As String() = str.Split(New Char() {" "})
                xy.X = strArr(0)
                xy.Y = strArr(1)
                s.UserXY.Add(xy)
            Next i
            If s.UserXY.Count < 1 Then
                Throw New Exception("User Define Point list error " & UserXYStr_)
            End If
            'remove all block key dictionaries
            Dim blklist As New List(Of Block)
            ' The blocks are copied into a separate list first, so the loop that calls Delete does
            ' not enumerate s.Components directly.
            For Each blk In s.Components.Values
                blklist.Add(blk)
            Next
            For i As Integer = blklist.Count - 1 To 0 Step -1
                blklist(i).Delete()
            Next
            'Here, create the user defined blocks
            s.set_userdef_blocks()
            User.decMultiFuncLevel()

            ' The command is logged with the original argument strings, not the parsed values.
            User.PrintCmd("sol_userdef.modify_userdef_data(" & Name_ & ", " & UserXYStr_ & ", " & ExtDir_ & ", " & ExtDist_ & ", " & CrossType_ & ", " & Tolerance_ & ")", True)
            User.PrintComment("User Defined Solid < " & Name & " > modified successfully.", False)
        End Sub

#End Region

    End Class

#End Region

#Region " Prism object definitions "

    'Prism object
    <Serializable()> _
    Partial Public Class Prism
        Inherits Solid_Complex

        '        L1 -|   L1   |-
        'L2 -  
        '              +-----+    
        '         |    |     |    |
        '      L2 |    |(x,y)|    | 
        '         |    |     |    | 
        '              +-----+    
        '                   ^
        'Notice:
        'L1 and L2 are for one half the length and breadth of the prism
        'Therefore the total length and breadth of the prism are given by 2 * L1 and 2 * L2.
        'L1Scale is the ratio of L1 at the top of the prism to L1 at the bottom.
        'L2Scale is the ratio of L2 at the top of the prism to L2 at the bottom.
        Public L1 As Double = 0
        Public L1Scale As Double = 0
        Public L2 As Double = 0
        Public L2Scale As Double = 0
        ''' <summary>
        ''' The Xmin1/Xmax1/Ymin1/Ymax1 group works from the unscaled L1 and L2; the group ending in
        ''' 2 multiplies them by the scale factors. Example: x = 10, L1 = 4, L1Scale = 0.5 gives
        ''' Xmin1 = 8, Xmax1 = 12, Xmin2 = 9, Xmax2 = 11.
        ''' </summary>
        Public Function Xmin1(ByVal x As Double) As Double
            Return x - L1 / 2.0
        End Function
        Public Function Xmax1(ByVal x As Double) As Double
            Return x + L1 / 2.0
        End Function
        Public Function Ymin1(ByVal y As Double) As Double
            Return y - L2 / 2
        End Function
        Public Function Ymax1(ByVal y As Double) As Double
            Return y + L2 / 2.0
        End Function
        Public Function Xmin2(ByVal x As Double) As Double
            Return x - L1 * L1Scale / 2.0
        End Function
        Public Function Xmax2(ByVal x As Double) As Double
            Return x + L1 * L1Scale / 2.0
        End Function
        Public Function Ymin2(ByVal y As Double) As Double
            Return y - L2 * L2Scale / 2.0
        End Function
        Public Function Ymax2(ByVal y As Double) As Double
            Return y + L2 * L2Scale / 2.0
        End Function

        ''' <summary>
        ''' Checks the arguments, turns the text choices into ExtDir and CrossType, stores L1, L2,
        ''' their scales, BestApprox and Tolerance, and then hands the shared solid fields to
        ''' Create_solid_helper. Every check runs before any field is changed, so a failed check
        ''' leaves the prism untouched.
        ''' </summary>
        Public Sub create_parameters(ByVal Name_ As String, ByVal Coord_ As String, ByVal mat_ As String, ByVal Xorigin_ As String, ByVal Yorigin_ As String, ByVal Zorigin_ As String, ByVal ExtDir_ As String, ByVal ExtDist_ As String, ByVal CrType_ As String, ByVal L1_ As String, ByVal L1Scale_ As String, ByVal L2_ As String, ByVal L2Scale_ As String, ByVal Hidden_ As String, ByVal Include_ As String, ByVal Overwrite_ As String, ByVal Best_ As String, ByVal Tolerance_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal ColorName_ As String, ByVal Priority_ As String, ByVal is2D_ As String)
            'This command can be entered with either the format
            'sldefine prism 1 3 11 22 33 4 4 10 20 3 40 50 60 0 1 yes yes 1.0D-04 1 1 m 3
            '          1 2 3  4  5  6 7 8  9 10 11 12 13 14 15 16  17  18     19  20  21 22 23
            'or with format
            'sldefine prism 1 3 xorig 22 yorig 33 zorigin 4 extdir 4 extdist 10 crtype 20 L1 3 L1scale 40 L2 50 L2scale 60 Hidden 0 Include 1 overwrite yes best yes tolerance 1.0D-04 asmname 1 partname 1 colorname m priority 3 is2d 1
            '          1 2 3  4  5    6  7   8  9       10 11     12 13 14      15 16 17      18 19 20                21 22 23        24 25 26      27 28 29         30 31 32    33 34 35      36 37 38

            'Perform same translation to standard format as in the create_solid_helper subroutine
            If CSng(Tolerance_) < CSng(EMod.Tolerance) Then Throw New Exception("Prism tolerance must be greater than or equal to model tolerance < " & EMod.Tolerance & " >")

            ' Circular requires each half-length, at the bottom and scaled at the top, to reach
            ' the model tolerance. Cylinder skips the size check. Every other type checks the full
            ' widths: with tolerance 1.0E-04, L1 = 3 and L1Scale = 0, the top width 2*3*0 = 0
            ' fails.
            If CrType_ = "Circular" Then
                If Min(CDbl(L1_) * CDbl(L1Scale_), CDbl(L1_)) < CDbl(EMod.Tolerance) Or Min(CDbl(L2_), CDbl(L2_) * CDbl(L2Scale_)) < CDbl(EMod.Tolerance) Then Throw New Exception("L1 and L2 must be >= model tolerance < " & EMod.Tolerance & " > for circular")
            ElseIf CrType_ <> "Cylinder" Then
                If Min(CDbl(L1_) * 2, CDbl(L1_) * 2 * CDbl(L1Scale_)) < CDbl(EMod.Tolerance) Or Min(CDbl(L2_) * 2, CDbl(L2_) * 2 * CDbl(L2Scale_)) < CDbl(EMod.Tolerance) Then Throw New Exception("L1 and L2 must be at least twice as much as the model tolerance < " & EMod.Tolerance & " >")
            End If

            ' A text that matches none of these leaves ExtDir at its previous value; the same
            ' holds for CrossType below.
            If ExtDir_ = "X_Axis" Then
                ExtDir = ExtDirEnum.X_Axis
            ElseIf ExtDir_ = "Y_Axis" Then
                ExtDir = ExtDirEnum.Y_Axis
            ElseIf ExtDir_ = "Z_Axis" Then
                ExtDir = ExtDirEnum.Z_Axis
            ElseIf ExtDir_ = "Arbitrary" Then
                ExtDir = ExtDirEnum.Arbitrary
            End If
            ExtDist = ExtDist_

            If CrType_ = "Rectangular" Then
                CrossType = 0
            ElseIf CrType_ = "Circular" Then
                ' Swaps so that L1 is never the larger of the two, and moves each scale with its
                ' length. Example: L1 = 5, L2 = 3 become L1 = 3, L2 = 5. set_prism_blocks uses L1
                ' as the circle radius, so the circle takes the smaller size.
                If CDbl(L1_) > CDbl(L2_) Then
                    Dim temp As Double = L1_
                    Dim temps As Double = L1Scale_
                    L1_ = L2_
                    L1Scale_ = L2Scale_
                    L2_ = temp
                    L2Scale_ = temps
                End If
                CrossType = 1
            ElseIf CrType_ = "Ovular" Then
                CrossType = 2
            ElseIf CrType_ = "Triangular" Then
                CrossType = 3
            ElseIf CrType_ = "Cylinder" Then
                ' No text here maps to CrossType 4, which set_prism_blocks treats as user defined.
                CrossType = 5
            End If

            L1 = L1_
            L1Scale = L1Scale_
            L2 = L2_
            L2Scale = L2Scale_
            BestApprox = Best_
            Tolerance = Tolerance_
            ' The remaining shared fields (coordinates, material, part, assembly, colour,
            ' visibility, priority, 2D flag) go to Create_solid_helper. The fields above must be
            ' set first, because set_prism_blocks reads them later.
            Create_solid_helper(Name_, Coord_, mat_, PartName_, ColorName_, AsmName_, Include_, Hidden_, Xorigin_, Yorigin_, Zorigin_, Overwrite_, Priority_, "", CBool(is2D_))

        End Sub

        Public Sub create_prism(ByVal Name_ As String, ByVal Coord_ As String, ByVal mat_ As String, ByVal Xorigin_ As String, ByVal Yorigin_ As String, ByVal Zorigin_ As String, ByVal ExtDir_ As String, ByVal ExtDist_ As String, ByVal CrType_ As String, ByVal L1_ As String, ByVal L1Scale_ As String, ByVal L2_ As String, ByVal L2Scale_ As String, ByVal Hidden_ As String, ByVal Include_ As String, ByVal Overwrite_ As String, ByVal Best_ As String, ByVal Tolerance_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal ColorName_ As String, ByVal Priority_ As String, ByVal is2d_ As String)
            ' The undo is a delete by the name given, built before anything is created.
            Dim undoStr As String = "prism.delete_prism(" & Name_ & ")"
            create_parameters(Name_, Coord_, mat_, Xorigin_, Yorigin_, Zorigin_, ExtDir_, ExtDist_, CrType_, L1_, L1Scale_, L2_, L2Scale_, Hidden_, Include_, Overwrite_, Best_, Tolerance_, AsmName_, PartName_, ColorName_, Priority_, is2d_)
            User.incMultiFuncLevel()
            ' Blocks are built only after create_parameters has stored the shape and position, and
            ' the model is redrawn after that.
            set_prism_blocks()
            Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
            User.PrintUndoRedo(undoStr)
            User.decMultiFuncLevel()
            User.PrintCmd("prism.create_prism(" & Name_ & ", " & Coord_ & ", " & mat_ & ", " & Xorigin_ & ", " & Yorigin_ & ", " & Zorigin_ & ", " & ExtDir_ & ", " & ExtDist_ & ", " & CrType_ & ", " & L1_ & ", " & L1Scale_ & ", " & L2_ & ", " & L2Scale_ & ", " & Hidden_ & ", " & Include_ & ", " & Overwrite_ & ", " & Best_ & ", " & Tolerance_ & ", " & AsmName_ & ", " & PartName_ & ", " & ColorName_ & ", " & Priority_ & ", " & is2d_ & ")", True)
            User.PrintComment("Prism < " & Name & " > created successfully.", False)
        End Sub

        Public Sub delete_prism(ByVal Name_ As String)
            Dim p As Prism = EMod.Solid_GetByName(Name_)
            ' The undo command is built before Delete because it reads the prism's fields, its
            ' part and assembly, and its position in the solid list. That position is passed as
            ' the priority argument, overwrite is fixed to True, and the 2D flag comes last.
            Dim undoStr As String = "prism.create_prism(" & p.Name & ", " & p.Coord & ", " & p.mat.Name & ", " & CStr(p.X1) & ", " & CStr(p.Y1) & ", " & CStr(p.Z1) & ", " & CStr(p.ExtDir) & ", " & CStr(p.ExtDist) & ", " & CStr(p.CrossType) & ", " & CStr(p.L1) & ", " & CStr(p.L1Scale) & ", " & CStr(p.L2) & ", " & CStr(p.L2Scale) & ", " & CStr(p.Hidden()) & ", " & CStr(p.Include()) & ", True, " & CStr(p.BestApprox) & ", " & CStr(p.Tolerance) & ", " & p.PartPtr.AssemblyPtr.Name & ", " & p.PartPtr.Name & ", " & User.getColorName(p.Color) & ", " & CStr(EMod.Solid_IndexOf(p)) & ", " & CStr(p.is2D) & ")"
            User.incMultiFuncLevel()
            p.Delete()
            User.PrintUndoRedo(undoStr)
            User.decMultiFuncLevel()
            User.PrintCmd("prism.delete_prism(" & Name_ & ")", True)
            User.PrintComment("Prism < " & Name_ & " > deleted successfully.", False)
        End Sub

        ''' <summary>
        ''' The angle is in degrees and is converted to radians. Example: angle 90 with radius 2
        ''' gives x close to 0 and y = 2 through the next function.
        ''' </summary>
        Private Function getCirclePointX(ByVal angle As Single, ByVal radius As Single) As Single
            Return CSng(radius * Math.Cos(angle * CSng(Math.PI / 180)))
        End Function

        Private Function getCirclePointY(ByVal angle As Single, ByVal radius As Single) As Single
            Return CSng(radius * Math.Sin(angle * CSng(Math.PI / 180)))
        End Function

        ''' <summary>
        ''' Turns the stored shape into blocks on the prism's axis. Rectangle, ellipse and triangle
        ''' all give one box of 2*L1 by 2*L2, and circle and cylinder give a stack of rectangles.
        ''' L1Scale and L2Scale are not read here, so the blocks do not taper.
        ''' </summary>
        Private Sub set_prism_blocks()
            'This is solely for blocks
            Dim UXYblocks(,) As Double

            ' No section makes a block on an arbitrary direction: there the circle and cylinder
            ' outlines would have no plane to be mapped onto.
            If ExtDir = ExtDirEnum.Arbitrary Then Exit Sub

            Select Case CrossType
                Case 0, 2, 3 'Rectangle, Ellipse, Triangle
                    Dim b As New Block
                    If Not is2D Then
                        ' In 3D the box runs from the base to base + ExtDist along the axis. With
                        ' Y_Axis, L1 spans X and L2 spans Z; with X_Axis, L1 spans Y and L2 spans
                        ' Z.
                        If ExtDir = ExtDirEnum.Z_Axis Then b.create_block(Name, 0, X1 - L1, Y1 - L2, Z1, X1 + L1, Y1 + L2, Z1 + ExtDist, "False", Coord, "", "0", "0", True) 'Change to standard command
                        If ExtDir = ExtDirEnum.Y_Axis Then b.create_block(Name, 0, X1 - L1, Y1, Z1 - L2, X1 + L1, Y1 + ExtDist, Z1 + L2, "False", Coord, "", "0", "0", True) 'Change to standard command
                        If ExtDir = ExtDirEnum.X_Axis Then b.create_block(Name, 0, X1, Y1 - L1, Z1 - L2, X1 + ExtDist, Y1 + L1, Z1 + L2, "False", Coord, "", "0", "0", True) 'Change to standard command
                    Else
                        ' In 2D the box has no thickness along the axis; the axis number (3 for Z,
                        ' 2 for Y, 1 for X) and ExtDist are passed as separate arguments.
                        If ExtDir = ExtDirEnum.Z_Axis Then b.create_block(Name, 0, X1 - L1, Y1 - L2, Z1, X1 + L1, Y1 + L2, Z1, "False", Coord, "", 3, ExtDist, True) 'Change to standard command
                        If ExtDir = ExtDirEnum.Y_Axis Then b.create_block(Name, 0, X1 - L1, Y1, Z1 - L2, X1 + L1, Y1, Z1 + L2, "False", Coord, "", 2, ExtDist, True) 'Change to standard command
                        If ExtDir = ExtDirEnum.X_Axis Then b.create_block(Name, 0, X1, Y1 - L1, Z1 - L2, X1, Y1 + L1, Z1 + L2, "False", Coord, "", 1, ExtDist, True) 'Change to standard command
                    End If
                Case 1, 5 'cirlce and cylinder
                    ' The outline is 17 points at fixed angles, and 360 repeats the point at 0, so
                    ' the polygon closes on itself.
                    Dim angleRange As Single() = {0, 30, 45, 60, 90, 120, 135, 150, 180, 210, 225, 240, 270, 300, 315, 330, 360}
                    Dim UserPts As New List(Of Point_XY)
                    ' The radius is always L1, so L2 does not affect the circle.
                    Dim r As Single = CSng(L1)
                    For i As Integer = 0 To angleRange.Length - 1
                        Dim p As New Point_XY(getCirclePointX(angleRange(i), r), getCirclePointY(angleRange(i), r))
                        UserPts.Add(p)
                    Next
                    UXYblocks = get_userdef_blocks(UserPts, ExtDir, X1, Y1, Z1, Tolerance)
                    ' Row 0 of the result is never used. For each row i from 1 on, columns 0 and 2
                    ' form one corner and columns 1 and 3 the opposite corner in the plane across
                    ' the axis.
                    Dim NumRows As Integer = UXYblocks.GetUpperBound(0)

                    If Not is2D Then
                        If ExtDir = ExtDirEnum.Z_Axis Then
                            For i As Integer = 1 To NumRows
                                Dim b As New Block
                                b.create_block(Name, 0, UXYblocks(i, 0), UXYblocks(i, 2), Z1, UXYblocks(i, 1), UXYblocks(i, 3), Z1 + ExtDist, "False", Coord, "", "0", "0", True) 'Call the standard command
                            Next
                        ElseIf ExtDir = ExtDirEnum.Y_Axis Then
                            For i As Integer = 1 To NumRows
                                Dim b As New Block
                                b.create_block(Name, 0, UXYblocks(i, 0), Y1, UXYblocks(i, 2), UXYblocks(i, 1), Y1 + ExtDist, UXYblocks(i, 3), "False", Coord, "", "0", "0", True) 'Call the standard command
                            Next
                        ElseIf ExtDir = ExtDirEnum.X_Axis Then
                            For i As Integer = 1 To NumRows
                                Dim b As New Block
                                ' The two plane coordinates go into Y and Z, and the extrusion
                                ' runs along X from X1 to X1 + ExtDist.
                                b.create_block(Name, 0, X1, UXYblocks(i, 0), UXYblocks(i, 2), X1 + ExtDist, UXYblocks(i, 1), UXYblocks(i, 3), "False", Coord, "", "0", "0", True)
                            Next
                        End If
                    Else
                        If ExtDir = ExtDirEnum.Z_Axis Then
                            For i As Integer = 1 To NumRows
                                Dim b As New Block
                                ' As with the box shapes, each 2D rectangle is flat along the axis
                                ' and gets the axis number and ExtDist as separate arguments.
                                b.create_block(Name, 0, UXYblocks(i, 0), UXYblocks(i, 2), Z1, UXYblocks(i, 1), UXYblocks(i, 3), Z1, "False", Coord, "", 3, ExtDist, True) 'Change to standard command
                            Next
                        ElseIf ExtDir = ExtDirEnum.Y_Axis Then
                            For i As Integer = 1 To NumRows
                                Dim b As New Block
                                b.create_block(Name, 0, UXYblocks(i, 0), Y1, UXYblocks(i, 2), UXYblocks(i, 1), Y1, UXYblocks(i, 3), "False", Coord, "", 2, ExtDist, True) 'Change to standard command
                            Next
                        ElseIf ExtDir = ExtDirEnum.X_Axis Then
                            For i As Integer = 1 To NumRows
                                Dim b As New Block
                                b.create_block(Name, 0, X1, UXYblocks(i, 0), UXYblocks(i, 2), X1, UXYblocks(i, 1), UXYblocks(i, 3), "False", Coord, "", 1, ExtDist, True) 'Change to standard command
                            Next
                        End If
                    End If
                ' A user-defined cross-section adds no blocks in this method.
                Case 4 'user defined

            End Select
        End Sub

    End Class
#End Region

End Module
