' Draws the model's geometry in three orthographic views (XY, YZ, XZ) through the DrawRect,
' FillRect, DrawLine and DrawOval helpers. Each helper takes a coordinate pair for its plane, a
' pen or brush, and a temp flag. Shadow blocks are hatched, then outlined with dashes, then
' crossed by shadow key lines that span the model between its first and last key values.
' Draw_Solid picks a drawing routine by solid kind: prisms go by cross-section type, user-defined
' solids by their profile, and every other solid goes to Draw_SolidBlocks. Groups and assembly
' parts each create one highlight pen and brush, share them across their solids, links and nodes,
' and dispose of them at the end.
Imports System.Math

Partial Module GlbDrawE
    '------------------------------------------------------------------------------------------
    'This draws the 'shadow' blocks for entire model, not shadow blocks of a Solid
    Friend Sub Draw_ShadowBlocks()
        ' Dashed gray pen used only for the outline pass below.
        Dim penS As New Pen(Color.Gray)
        penS.DashStyle = Drawing2D.DashStyle.Dash

        ' All fills are done in this first pass and all outlines in the second. This keeps a later
        ' block's hatching from painting over an earlier block's outline.
        For Each sh As GlbBlk.ShadowBlock In EMod.ShadowBlocks
            ' A new brush is made for each block and disposed of at the end of the same iteration.
            Dim brushS As Drawing2D.HatchBrush = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, Color.Gray)

            ' Each box is projected onto the three planes. YZ takes (y, z) pairs and XZ takes (x,
            ' z) pairs.
            FillRectXY(sh.X1, sh.Y1, sh.X2, sh.Y2, brushS, False)
            FillRectYZ(sh.Y1, sh.Z1, sh.Y2, sh.Z2, brushS, False)
            FillRectXZ(sh.X1, sh.Z1, sh.X2, sh.Z2, brushS, False)
            brushS.Dispose()
        Next

        For Each sh As GlbBlk.ShadowBlock In EMod.ShadowBlocks
            DrawRectXY(sh.X1, sh.Y1, sh.X2, sh.Y2, penS, False)
            DrawRectYZ(sh.Y1, sh.Z1, sh.Y2, sh.Z2, penS, False)
            DrawRectXZ(sh.X1, sh.Z1, sh.X2, sh.Z2, penS, False)
        Next
        penS.Dispose()

        ' Key lines are drawn last, so they sit on top of the shadow blocks.
        Draw_ShadowKeys()
    End Sub
    ''' <summary>
    ''' A key at a fixed coordinate is a plane, so it appears as a line only in the two views that
    ''' contain that axis. Example: an X key with ValNK 5 and Y keys running from 0 to 10 gives the
    ''' XY segment (5,0)-(5,10) and an XZ segment at x=5 across the full Z range.
    ''' </summary>
    Friend Sub Draw_ShadowKeys()
        Dim pen As New Pen(Color.White)

        For Each I As GlbKey.UserKey In projE.MSData.ShadowKeysX.Values
            DrawLineXY(I.ValNK, EMod.FirstYkeyVal, I.ValNK, EMod.LastYkeyVal, pen, False)
            DrawLineXZ(I.ValNK, EMod.FirstZkeyVal, I.ValNK, EMod.LastZkeyVal, pen, False)
        Next
        ' Y keys run horizontally across the XY view and, as the first YZ coordinate, across the
        ' full Z range.
        For Each I As GlbKey.UserKey In projE.MSData.ShadowKeysY.Values
            DrawLineXY(EMod.FirstXkeyVal, I.ValNK, EMod.LastXkeyVal, I.ValNK, pen, False)
            DrawLineYZ(I.ValNK, EMod.FirstZkeyVal, I.ValNK, EMod.LastZkeyVal, pen, False)
        Next
        ' Z keys are the second coordinate in both the XZ and YZ views.
        For Each I As GlbKey.UserKey In projE.MSData.ShadowKeysZ.Values
            DrawLineXZ(EMod.FirstXkeyVal, I.ValNK, EMod.LastXkeyVal, I.ValNK, pen, False)
            DrawLineYZ(EMod.FirstYkeyVal, I.ValNK, EMod.LastYkeyVal, I.ValNK, pen, False)
        Next
        pen.Dispose()

    End Sub

    '------------------------------------------------------------------------------------------
    'Solids
    Friend Sub Draw_Solid(sol As GlbGeom.Solid, pen As Pen, Optional temp As Boolean = False)
        ' This changes the caller's pen, so the pen is still dotted after the call returns.
        pen.DashStyle = Drawing2D.DashStyle.Dot
        If TypeOf (sol) Is GlbGeom.Prism Then
            ' A prism whose CrossType matches none of these four cases draws nothing.
            Select Case DirectCast(sol, GlbGeom.Prism).CrossType
                Case GlbGeom.Solid_Complex.CTEnum.Rectangular : Draw_Rectangular(DirectCast(sol, GlbGeom.Prism), pen)
                Case GlbGeom.Solid_Complex.CTEnum.Circular : Draw_Circular(DirectCast(sol, GlbGeom.Prism), pen)
                Case GlbGeom.Solid_Complex.CTEnum.Ovular : Draw_Ovular(DirectCast(sol, GlbGeom.Prism), pen)
                Case GlbGeom.Solid_Complex.CTEnum.Triangular : Draw_Triangular(DirectCast(sol, GlbGeom.Prism), pen)
            End Select
        ElseIf TypeOf (sol) Is GlbGeom.Solid_UserDefined Then
            ' User-defined solids are checked only after the Prism test has failed.
            Draw_UserDefined(DirectCast(sol, GlbGeom.Solid_UserDefined), pen)
        Else
            ' Every remaining solid kind ends here, and this is the only branch that passes temp
            ' on.
            Draw_SolidBlocks(sol, pen, temp)
        End If
    End Sub
    ''' <summary>
    ''' Draws the axis-aligned box with corners (x1,y1,z1) and (x2,y2,z2) as three projected
    ''' rectangles. With fill set, each rectangle is filled with a solid brush in the pen's colour
    ''' instead of outlined.
    ''' </summary>
    Friend Sub Draw_Region(x1 As Single, y1 As Single, z1 As Single, x2 As Single, y2 As Single, z2 As Single, pen As Pen, Optional temp As Boolean = False, Optional fill As Boolean = False)
        If fill = False Then
            DrawRectXY(x1, y1, x2, y2, pen, temp)
            DrawRectYZ(y1, z1, y2, z2, pen, temp)
            DrawRectXZ(x1, z1, x2, z2, pen, temp)
        Else
            ' The brush is created here and disposed of below, so the caller still owns only the
            ' pen.
            Dim brushT As New SolidBrush(pen.Color)
            FillRectXY(x1, y1, x2, y2, brushT, temp)
            FillRectYZ(y1, z1, y2, z2, brushT, temp)
            FillRectXZ(x1, z1, x2, z2, brushT, temp)
            brushT.Dispose()
        End If
    End Sub
    '------------------------------------------------------------------------------------------
    'Groups
    Friend Sub Draw_Group(grp As GlbGroup.Group, Optional temp As Boolean = False)
        ' Solids go straight to Draw_SolidBlocks, bypassing Draw_Solid's dispatch. The shared pen
        ' is therefore never switched to dotted.
        Dim pen As New Pen(EMod.HighlightColor)
        For Each sol As GlbGeom.Solid In grp.Solids
            Draw_SolidBlocks(sol, pen, temp)
        Next
        For Each b As GlbBC.BC In grp.BCList
            Draw_BC(b, temp)
        Next
        Dim brushL As New SolidBrush(EMod.HighlightColor)
        For Each lnk As GlbLink.Link In grp.Links.Values
            ' Links are drawn in every window with temp False, whatever temp value the group was
            ' drawn with.
            Draw_Link(lnk, pen, brushL, False, Draw2DWindow.All, False)
        Next
        For Each nd As GlbLink.Node In grp.Nodes
            Draw_Node(nd, temp)
        Next
        ' The pen and brush are disposed of only after all three loops have finished using them.
        brushL.Dispose()
        pen.Dispose()
    End Sub

    'Assemblies
    Friend Sub Draw_Assembly(asm As GlbAssembly.Assembly, Optional temp As Boolean = False)
        ' Each part creates and disposes of its own pen and brush inside Draw_Part.
        For Each prt As GlbAssembly.PaRtE In asm.PaRts
            Draw_Part(prt, temp)
        Next
    End Sub
    ''' <summary>
    ''' Same sequence as Draw_Group, but a part has no boundary-condition list to draw.
    ''' </summary>
    Friend Sub Draw_Part(prt As GlbAssembly.PaRtE, Optional temp As Boolean = False)
        Dim pen As New Pen(EMod.HighlightColor)

        For Each sol As GlbGeom.Solid In prt.SOlids
            Draw_SolidBlocks(sol, pen, temp)
        Next

        Dim brushL As New SolidBrush(EMod.HighlightColor)
        For Each lnk As GlbLink.Link In prt.Links.Values
            Draw_Link(lnk, pen, brushL, False, Draw2DWindow.All, False)
        Next

        For Each nd As GlbLink.Node In prt.Nodes
            Draw_Node(nd, temp)
        Next
        brushL.Dispose()
        pen.Dispose()
    End Sub

    'MISC.
    Friend Sub Draw_UserDefined(ud As GlbGeom.Solid_UserDefined, pen As Pen)
        ' UserXY is a 2D profile offset by the solid's origin. Its two coordinates map onto the
        ' plane perpendicular to ExtDir. The profile is drawn as a closed polygon in that view,
        ' and its bounding range swept over ExtDist is drawn as a rectangle in each of the other
        ' two views.
        With ud

            ' With fewer than two points there is no edge to draw, so nothing appears.
            If .UserXY.Count < 2 Then Exit Sub
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then
                Dim YcurvMin As Double
                ' Bounds start at the first point, which is why the ElseIf tests below cannot miss
                ' a new extreme.
                Dim YcurvMax As Double = .UserXY(0).X
                YcurvMin = .UserXY(0).X
                Dim ZcurvMin As Double = .UserXY(0).Y
                Dim ZcurvMax As Double = .UserXY(0).Y
                ' The loop visits points 0 to Count-2 and draws each edge i to i+1. The last
                ' point's bounds are checked after the loop.
                For I As Integer = 0 To .UserXY.Count - 2
                    Dim Y1 As Single = .UserXY(I).X
                    Dim Z1 As Single = .UserXY(I).Y
                    DrawLineYZ(Y1 + .Y1, Z1 + .Z1, .UserXY(I + 1).X + .Y1, .UserXY(I + 1).Y + .Z1, pen, False)
                    If Y1 < YcurvMin Then
                        YcurvMin = Y1
                    ElseIf Y1 > YcurvMax Then
                        YcurvMax = Y1
                    End If
                    If Z1 < ZcurvMin Then
                        ZcurvMin = Z1
                    ElseIf Z1 > ZcurvMax Then
                        ZcurvMax = Z1
                    End If
                Next
                ' The last point is never Y1/Z1 inside the loop, so its coordinates are folded
                ' into the bounds here.
                If .UserXY(.UserXY.Count - 1).X < YcurvMin Then
                    YcurvMin = .UserXY(.UserXY.Count - 1).X
                ElseIf .UserXY(.UserXY.Count - 1).X > YcurvMax Then
                    YcurvMax = .UserXY(.UserXY.Count - 1).X
                End If
                If .UserXY(.UserXY.Count - 1).Y < ZcurvMin Then
                    ZcurvMin = .UserXY(.UserXY.Count - 1).Y
                ElseIf .UserXY(.UserXY.Count - 1).Y > ZcurvMax Then
                    ZcurvMax = .UserXY(.UserXY.Count - 1).Y
                End If
                ' This closing edge from the last point back to the first makes the outline a
                ' closed polygon.
                DrawLineYZ(.UserXY(.UserXY.Count - 1).X + .Y1, .UserXY(.UserXY.Count - 1).Y + .Z1, .UserXY(0).X + .Y1, .UserXY(0).Y + .Z1, pen, False)
                ' Example: points (0,0), (2,1), (1,3) with origin (10,20,30) and ExtDist 5 give a
                ' Y range of 0..2 and a Z range of 0..3. The XY rectangle is (10,20)-(15,22) and
                ' the XZ rectangle is (10,30)-(15,33).
                DrawRectXY(.X1, YcurvMin + .Y1, .X1 + .ExtDist, YcurvMax + .Y1, pen, False)
                DrawRectXZ(.X1, ZcurvMin + .Z1, .X1 + .ExtDist, ZcurvMax + .Z1, pen, False)
            ' For Y extrusion the profile's first coordinate is X and its second is Z, both drawn
            ' in the XZ view.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then
                Dim XcurvMin As Double
                Dim XcurvMax As Double = .UserXY(0).X
                XcurvMin = .UserXY(0).X
                Dim ZcurvMin As Double = .UserXY(0).Y
                Dim ZcurvMax As Double = .UserXY(0).Y
                For I As Integer = 0 To .UserXY.Count - 2
                    Dim X1 As Single = .UserXY(I).X
                    Dim Z1 As Single = .UserXY(I).Y
                    DrawLineXZ(X1 + .X1, Z1 + .Z1, .UserXY(I + 1).X + .X1, .UserXY(I + 1).Y + .Z1, pen, False)
                    If X1 < XcurvMin Then
                        XcurvMin = X1
                    ElseIf X1 > XcurvMax Then
                        XcurvMax = X1
                    End If
                    If Z1 < ZcurvMin Then
                        ZcurvMin = Z1
                    ElseIf Z1 > ZcurvMax Then
                        ZcurvMax = Z1
                    End If
                Next
                If .UserXY(.UserXY.Count - 1).X < XcurvMin Then
                    XcurvMin = .UserXY(.UserXY.Count - 1).X
                ElseIf .UserXY(.UserXY.Count - 1).X > XcurvMax Then
                    XcurvMax = .UserXY(.UserXY.Count - 1).X
                End If
                If .UserXY(.UserXY.Count - 1).Y < ZcurvMin Then
                    ZcurvMin = .UserXY(.UserXY.Count - 1).Y
                ElseIf .UserXY(.UserXY.Count - 1).Y > ZcurvMax Then
                    ZcurvMax = .UserXY(.UserXY.Count - 1).Y
                End If
                DrawLineXZ(.UserXY(.UserXY.Count - 1).X + .X1, .UserXY(.UserXY.Count - 1).Y + .Z1, .UserXY(0).X + .X1, .UserXY(0).Y + .Z1, pen, False)
                ' Along Y the rectangle runs from Y1 to Y1+ExtDist, and across it spans the
                ' profile's X range.
                DrawRectXY(XcurvMin + .X1, .Y1, XcurvMax + .X1, .Y1 + .ExtDist, pen, False)
                DrawRectYZ(.Y1, ZcurvMin + .Z1, .Y1 + .ExtDist, ZcurvMax + .Z1, pen, False)
            ' For Z extrusion the profile lies in the XY view, and its bounds are swept from Z1 to
            ' Z1+ExtDist.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then
                Dim XcurvMin As Double
                Dim XcurvMax As Double = .UserXY(0).X
                XcurvMin = .UserXY(0).X
                Dim YcurvMin As Double = .UserXY(0).Y
                Dim YcurvMax As Double = .UserXY(0).Y
                For I As Integer = 0 To .UserXY.Count - 2
                    Dim X1 As Single = .UserXY(I).X
                    Dim Y1 As Single = .UserXY(I).Y
                    DrawLineXY(X1 + .X1, Y1 + .Y1, .UserXY(I + 1).X + .X1, .UserXY(I + 1).Y + .Y1, pen, False)
                    If X1 < XcurvMin Then
                        XcurvMin = X1
                    ElseIf X1 > XcurvMax Then
                        XcurvMax = X1
                    End If
                    If Y1 < YcurvMin Then
                        YcurvMin = Y1
                    ElseIf Y1 > YcurvMax Then
                        YcurvMax = Y1
                    End If
                Next
                If .UserXY(.UserXY.Count - 1).X < XcurvMin Then
                    XcurvMin = .UserXY(.UserXY.Count - 1).X
                ElseIf .UserXY(.UserXY.Count - 1).X > XcurvMax Then
                    XcurvMax = .UserXY(.UserXY.Count - 1).X
                End If
                If .UserXY(.UserXY.Count - 1).Y < YcurvMin Then
                    YcurvMin = .UserXY(.UserXY.Count - 1).Y
                ElseIf .UserXY(.UserXY.Count - 1).Y > YcurvMax Then
                    YcurvMax = .UserXY(.UserXY.Count - 1).Y
                End If
                DrawLineXY(.UserXY(.UserXY.Count - 1).X + .X1, .UserXY(.UserXY.Count - 1).Y + .Y1, .UserXY(0).X + .X1, .UserXY(0).Y + .Y1, pen, False)
                DrawRectXZ(XcurvMin + .X1, .Z1, XcurvMax + .X1, .Z1 + .ExtDist, pen, False)
                DrawRectYZ(YcurvMin + .Y1, .Z1, YcurvMax + .Y1, .Z1 + .ExtDist, pen, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The prism is centred on (X1,Y1,Z1) and extends by ExtDist along ExtDir. Half-widths are L1
    ''' and L2 at the start face, multiplied by L1Scale and L2Scale at the far face, so the prism
    ''' can taper. Example: L1=2 with L1Scale=0.5 spans Y1-2..Y1+2 at the start and Y1-1..Y1+1 at
    ''' the end.
    ''' </summary>
    Friend Sub Draw_Rectangular(prm As GlbGeom.Prism, pen As Pen)
        With prm
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then

                ' Both end faces appear in the cross-section view, one inside the other when
                ' scaled.
                DrawRectYZ(.Y1 - .L1, .Z1 - .L2, .Y1 + .L1, .Z1 + .L2, pen, False)
                DrawRectYZ(.Y1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .Y1 + .L1 * .L1Scale, .Z1 + .L2 * .L2Scale, pen, False)
                ' Each side view gets the start edge, the end edge, and two slanted edges joining
                ' their matching corners.
                DrawLineXY(.X1, .Y1 - .L1, .X1, .Y1 + .L1, pen, False)
                DrawLineXY(.X1 + .ExtDist, .Y1 - .L1 * .L1Scale, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen, False)
                DrawLineXY(.X1, .Y1 - .L1, .X1 + .ExtDist, .Y1 - .L1 * .L1Scale, pen, False)
                DrawLineXY(.X1, .Y1 + .L1, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen, False)
                ' The XZ side view uses L2 and L2Scale, the Z half-widths for this direction.
                DrawLineXZ(.X1, .Z1 - .L2, .X1, .Z1 + .L2, pen, False)
                DrawLineXZ(.X1 + .ExtDist, .Z1 - .L2 * .L2Scale, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                DrawLineXZ(.X1, .Z1 - .L2, .X1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen, False)
                DrawLineXZ(.X1, .Z1 + .L2, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)

            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then

                ' For Y extrusion, L1 applies along X and L2 along Z.
                DrawRectXZ(.X1 - .L1, .Z1 - .L2, .X1 + .L1, .Z1 + .L2, pen, False)
                DrawRectXZ(.X1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Z1 + .L2 * .L2Scale, pen, False)
                ' The XY side view needs four edges: the start face, the end face, and the two
                ' slanted sides.
                DrawLineXY(.X1 - .L1, .Y1, .X1 + .L1, .Y1, pen, False)
                DrawLineXY(.X1 - .L1 * .L1Scale, .Y1 + .ExtDist, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                DrawLineXY(.X1 - .L1, .Y1, .X1 - .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                DrawLineXY(.X1 + .L1, .Y1, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1, .Z1 + .L2, pen, False)
                DrawLineYZ(.Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen, False)
                DrawLineYZ(.Y1, .Z1 + .L2, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)

            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then

                ' For Z extrusion, L1 applies along X and L2 along Y.
                DrawRectXY(.X1 - .L1, .Y1 - .L2, .X1 + .L1, .Y1 + .L2, pen, False)
                DrawRectXY(.X1 - .L1 * .L1Scale, .Y1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Y1 + .L2 * .L2Scale, pen, False)
                DrawLineXZ(.X1 - .L1, .Z1, .X1 + .L1, .Z1, pen, False)
                DrawLineXZ(.X1 - .L1 * .L1Scale, .Z1 + .ExtDist, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.X1 - .L1, .Z1, .X1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.X1 + .L1, .Z1, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                ' Same four-edge layout in YZ, using L2 for the Y half-width.
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 + .L2, .Z1, pen, False)
                DrawLineYZ(.Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1 + .L2, .Z1, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)

            End If
        End With
    End Sub
    ''' <summary>
    ''' Same layout as Draw_Rectangular, but the end faces are ovals. Their bounds come from the
    ''' Xmin1/Xmax1/Ymin1/Ymax1 members for the start face and the ...2 members for the far face.
    ''' Each member is evaluated at the solid's centre coordinate on that axis.
    ''' </summary>
    Friend Sub Draw_Ovular(prm As GlbGeom.Prism, pen As Pen)
        With prm
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then

                ' With X extrusion, the X-named bounds are called with Y1 and the Y-named bounds
                ' with Z1. Their results are the Y and Z extents in the YZ view.
                DrawOvalYZ(.Xmin1(.Y1), .Ymin1(.Z1), .Xmax1(.Y1), .Ymax1(.Z1), pen, False)
                DrawOvalYZ(.Xmin2(.Y1), .Ymin2(.Z1), .Xmax2(.Y1), .Ymax2(.Z1), pen, False)
                ' The side lines reuse the same bound values as the ovals, so the outlines meet at
                ' the oval extremes.
                DrawLineXY(.X1, .Xmin1(.Y1), .X1, .Xmax1(.Y1), pen, False)
                DrawLineXY(.X1 + .ExtDist, .Xmin2(.Y1), .X1 + .ExtDist, .Xmax2(.Y1), pen, False)
                DrawLineXY(.X1, .Xmin1(.Y1), .X1 + .ExtDist, .Xmin2(.Y1), pen, False)
                DrawLineXY(.X1, .Xmax1(.Y1), .X1 + .ExtDist, .Xmax2(.Y1), pen, False)
                ' XZ side edges use the Y-named bounds, evaluated at Z1, as Z extents.
                DrawLineXZ(.X1, .Ymin1(.Z1), .X1, .Ymax1(.Z1), pen, False)
                DrawLineXZ(.X1 + .ExtDist, .Ymin2(.Z1), .X1 + .ExtDist, .Ymax2(.Z1), pen, False)
                DrawLineXZ(.X1, .Ymin1(.Z1), .X1 + .ExtDist, .Ymin2(.Z1), pen, False)
                DrawLineXZ(.X1, .Ymax1(.Z1), .X1 + .ExtDist, .Ymax2(.Z1), pen, False)

            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then

                ' With Y extrusion, the X-named bounds are evaluated at X1 and the Y-named bounds
                ' at Z1, in the XZ view.
                DrawOvalXZ(.Xmin1(.X1), .Ymin1(.Z1), .Xmax1(.X1), .Ymax1(.Z1), pen, False)
                DrawOvalXZ(.Xmin2(.X1), .Ymin2(.Z1), .Xmax2(.X1), .Ymax2(.Z1), pen, False)
                DrawLineXY(.Xmin1(.X1), .Y1, .Xmax1(.X1), .Y1, pen, False)
                DrawLineXY(.Xmin2(.X1), .Y1 + .ExtDist, .Xmax2(.X1), .Y1 + .ExtDist, pen, False)
                DrawLineXY(.Xmin1(.X1), .Y1, .Xmin2(.X1), .Y1 + .ExtDist, pen, False)
                DrawLineXY(.Xmax1(.X1), .Y1, .Xmax2(.X1), .Y1 + .ExtDist, pen, False)
                ' The YZ side view takes its Z extents from the Y-named bounds at Z1.
                DrawLineYZ(.Y1, .Ymin1(.Z1), .Y1, .Ymax1(.Z1), pen, False)
                DrawLineYZ(.Y1 + .ExtDist, .Ymin2(.Z1), .Y1 + .ExtDist, .Ymax2(.Z1), pen, False)
                DrawLineYZ(.Y1, .Ymin1(.Z1), .Y1 + .ExtDist, .Ymin2(.Z1), pen, False)
                DrawLineYZ(.Y1, .Ymax1(.Z1), .Y1 + .ExtDist, .Ymax2(.Z1), pen, False)

            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then

                ' With Z extrusion, the ovals lie in the XY view, with the Y-named bounds
                ' evaluated at Y1.
                DrawOvalXY(.Xmin1(.X1), .Ymin1(.Y1), .Xmax1(.X1), .Ymax1(.Y1), pen, False)
                DrawOvalXY(.Xmin2(.X1), .Ymin2(.Y1), .Xmax2(.X1), .Ymax2(.Y1), pen, False)
                DrawLineXZ(.Xmin1(.X1), .Z1, .Xmax1(.X1), .Z1, pen, False)
                DrawLineXZ(.Xmin2(.X1), .Z1 + .ExtDist, .Xmax2(.X1), .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.Xmin1(.X1), .Z1, .Xmin2(.X1), .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.Xmax1(.X1), .Z1, .Xmax2(.X1), .Z1 + .ExtDist, pen, False)
                ' The YZ side view draws the start and end edges plus the two slanted edges at Z1
                ' and Z1+ExtDist.
                DrawLineYZ(.Ymin1(.Y1), .Z1, .Ymax1(.Y1), .Z1, pen, False)
                DrawLineYZ(.Ymin2(.Y1), .Z1 + .ExtDist, .Ymax2(.Y1), .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Ymin1(.Y1), .Z1, .Ymin2(.Y1), .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Ymax1(.Y1), .Z1, .Ymax2(.Y1), .Z1 + .ExtDist, pen, False)

            End If
        End With
    End Sub
End Module
