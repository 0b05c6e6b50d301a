' Draws the model in three 2D views, XY, YZ and XZ, by projecting each object onto every plane
' through the shared DrawLine/DrawRect/DrawOval helpers for those planes. Draw_Solid sets a dotted
' pen and picks a routine by solid type and, for prisms, by cross-section type. Draw_Assembly
' walks its parts through Draw_Part, which with Draw_Group draws solids, links and nodes in the
' model's highlight colour. Extruded shapes are drawn with the outline in the plane normal to the
' extrusion axis and side edges spanning ExtDist in the two other planes. Bounds for shadow lines
' come from the model's first and last key values on each axis.
Partial Module GlbDraw

#Region "3D Related"

    Public Sub Draw_ShadowKeys()
        ' Created here and disposed once all three key sets are drawn, so it serves every shadow
        ' line.
        Dim pKey As New Pen(Color.White)
        Dim xSKey As GlbKey.UserKey
        Dim ySKey As GlbKey.UserKey
        Dim zSKey As GlbKey.UserKey

        '' Draw the shadow line in the X-Y plane
        '' ======================================
        For Each xSKey In GlbProject.proj.MSData.ShadowKeysX.Values
            ' Each X shadow key becomes a line at x = ValNK across the whole Y key range in the XY
            ' view and the whole Z key range in the XZ view; it has no line in YZ, where x is not
            ' shown.
            DrawLineXY(xSKey.ValNK, GlbModel.CMod.FirstYkeyVal, xSKey.ValNK, GlbModel.CMod.LastYkeyVal, pKey)
            DrawLineXZ(xSKey.ValNK, GlbModel.CMod.FirstZkeyVal, xSKey.ValNK, GlbModel.CMod.LastZkeyVal, pKey)
        Next xSKey
        For Each ySKey In GlbProject.proj.MSData.ShadowKeysY.Values
            ' Y keys span the X range in XY and the Z range in YZ, drawn at y = ValNK in each.
            DrawLineXY(GlbModel.CMod.FirstXkeyVal, ySKey.ValNK, GlbModel.CMod.LastXkeyVal, ySKey.ValNK, pKey)
            DrawLineYZ(ySKey.ValNK, GlbModel.CMod.FirstZkeyVal, ySKey.ValNK, GlbModel.CMod.LastZkeyVal, pKey)
        Next ySKey
        For Each zSKey In GlbProject.proj.MSData.ShadowKeysZ.Values
            ' Z keys span the X range in XZ and the Y range in YZ, drawn at z = ValNK in each.
            DrawLineXZ(GlbModel.CMod.FirstXkeyVal, zSKey.ValNK, GlbModel.CMod.LastXkeyVal, zSKey.ValNK, pKey)
            DrawLineYZ(GlbModel.CMod.FirstYkeyVal, zSKey.ValNK, GlbModel.CMod.LastYkeyVal, zSKey.ValNK, pKey)
        Next zSKey
        pKey.Dispose()

    End Sub

    ''' <summary>
    ''' Draws one solid in all views by dispatching on its runtime type; only the block branch gets
    ''' the temp flag.
    ''' </summary>
    Public Sub Draw_Solid(ByVal sol As GlbGeom.Solid, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        ' This changes the caller's pen, so it stays dotted after the call returns.
        pen.DashStyle = Drawing2D.DashStyle.Dot
        ' Prisms are split by CrossType: 0 rectangular, 1 circular, 2 oval, 3 triangular; any
        ' other value draws nothing.
        If TypeOf (sol) Is GlbGeom.Prism Then
            'draw by cross-type
            '------------------
            If CType(sol, GlbGeom.Prism).CrossType = 0 Then
                Draw_Rectangular(CType(sol, GlbGeom.Prism), pen)
            ElseIf CType(sol, GlbGeom.Prism).CrossType = 1 Then
                Draw_Circular(CType(sol, GlbGeom.Prism), pen)
            ElseIf CType(sol, GlbGeom.Prism).CrossType = 2 Then
                Draw_Ovular(CType(sol, GlbGeom.Prism), pen)
            ElseIf CType(sol, GlbGeom.Prism).CrossType = 3 Then
                Draw_Triangular(CType(sol, GlbGeom.Prism), pen)
            End If
        ElseIf TypeOf (sol) Is GlbGeom.Solid_UserDefined Then
            Draw_UserDefined(CType(sol, GlbGeom.Solid_UserDefined), pen)
        Else
            ' Any solid that is neither a prism nor user-defined falls through to block drawing.
            Draw_SolidBlocks(sol, pen, temp)
        End If
    End Sub

    ''' <summary>
    ''' Draws the axis-aligned box from (x1,y1,z1) to (x2,y2,z2) as three rectangles, outlined or
    ''' filled in the pen's colour.
    ''' </summary>
    Public Sub Draw_Region(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False, Optional ByVal fill As Boolean = False)
        '' This allows for drawing 3D rectangles, not in 3D, but in 2D (for each of the planes)
        '' =====================================================================================
        Dim brush As SolidBrush

        ' The YZ helper takes (y, z) pairs and the XZ helper (x, z) pairs, so the corner
        ' coordinates are reordered for each plane.
        If fill = False Then
            DrawRectXY(x1, y1, x2, y2, pen, temp)
            DrawRectYZ(y1, z1, y2, z2, pen, temp)
            DrawRectXZ(x1, z1, x2, z2, pen, temp)
        Else
            ' The brush exists only for the filled case and is disposed after the third fill.
            brush = New SolidBrush(pen.Color)
            FillRectXY(x1, y1, x2, y2, brush, temp)
            FillRectYZ(y1, z1, y2, z2, brush, temp)
            FillRectXZ(x1, z1, x2, z2, brush, temp)
            brush.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Draws every solid, boundary condition, link and node of a group in the highlight colour,
    ''' with temp passed to solids, BCs and nodes.
    ''' </summary>
    Public Sub Draw_Group(ByVal grp As GlbGroup.Group, Optional ByVal temp As Boolean = False)
        '' Draws the entire group
        '' =======================
        Dim pen As New Pen(GlbModel.CMod.HighlightColor)
        Dim sol As GlbGeom.Solid
        Dim bc As GlbBC.BC
        Dim lnk As GlbLink.Link
        Dim nd As GlbLink.Node
        Dim lnkBrush As SolidBrush

        ' Solids go straight to Draw_SolidBlocks, so Draw_Solid's type dispatch and dotted pen are
        ' not used here.
        For Each sol In grp.Solids 'draw each solid in the group
            Draw_SolidBlocks(sol, pen, temp)
        Next sol

        For Each bc In grp.BCList 'draw each bc in the group
            Draw_BC(bc, temp)
        Next bc

        '' draws the links, with the filled node
        lnkBrush = New SolidBrush(GlbModel.CMod.HighlightColor)
        ' One brush serves all links; links get no temp flag.
        For Each lnk In grp.Links.Values 'draw each link in the group
            Draw_Link(lnk, pen, lnkBrush)
        Next lnk

        ' Nodes here are drawn with the temp flag, as in Draw_Part.
        For Each nd In grp.Nodes 'draw each node in the group
            Draw_Node(nd, temp)
        Next nd
        ' Brush and pen are disposed only after every loop that uses them.
        lnkBrush.Dispose()
        pen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws an assembly by handing each part, with the same temp flag, to Draw_Part.
    ''' </summary>
    Public Sub Draw_Assembly(ByVal asm As GlbAssembly.Assembly, Optional ByVal temp As Boolean = False)
        '' Draw each part of the assembly
        '' ==============================
        Dim prt As GlbAssembly.PaRt

        For Each prt In asm.PaRts
            Draw_Part(prt, temp)
        Next prt

    End Sub

    ''' <summary>
    ''' Works like Draw_Group but a part carries no boundary conditions, so only solids, links and
    ''' nodes are drawn.
    ''' </summary>
    Public Sub Draw_Part(ByVal prt As GlbAssembly.PaRt, Optional ByVal temp As Boolean = False)
        '' This draws a part of an ASSEMBLY
        '' This DOES NOT draw the flowtubes as fully opaque objects, rather as rectangles
        ''   for the purposes of the 2D cross-section
        '' =======================================================================
        Dim pen As New Pen(GlbModel.CMod.HighlightColor)
        Dim sol As GlbGeom.Solid
        Dim lnk As GlbLink.Link
        Dim nd As GlbLink.Node
        Dim lnkBrush As SolidBrush

        For Each sol In prt.SOlids 'draws each solid
            Draw_SolidBlocks(sol, pen, temp)
        Next sol

        '' draws the links, with a filled node
        ''====================================
        lnkBrush = New SolidBrush(GlbModel.CMod.HighlightColor)
        ' The link brush matches the pen colour so each node is filled in the line colour.
        For Each lnk In prt.Links.Values
            Draw_Link(lnk, pen, lnkBrush)
        Next lnk

        For Each nd In prt.Nodes
            Draw_Node(nd, temp)
        Next nd
        lnkBrush.Dispose()
        pen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a user-defined solid as a closed polygon profile in the plane normal to its extrusion
    ''' axis, plus its bounding box projected into the other two planes.
    ''' </summary>
    Public Sub Draw_UserDefined(ByVal ud As GlbGeom.Solid_UserDefined, ByVal pen As Pen)
        With ud
            Dim i As Integer
            ' With fewer than two points there is no edge to draw; this also keeps the UserXY(0)
            ' reads below from failing on an empty list.
            If .UserXY.Count < 2 Then Exit Sub 'need at least 2 points for the function

            ' For X extrusion the profile's X maps to world Y (offset by Y1) and its Y to world Z
            ' (offset by Z1), so the outline appears in the YZ view.
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then
                Dim xmax, xmin, ymax, ymin As Single
                Dim x_pt, y_pt As Single
                ' Seeding min and max from point 0 keeps min <= max, so one value can never be
                ' both below min and above max, which makes the ElseIf checks below enough.
                xmax = .UserXY(0).X
                xmin = .UserXY(0).X
                ymax = .UserXY(0).Y
                ymin = .UserXY(0).Y

                ' The loop draws segment i to i+1 and updates extremes for every point except the
                ' last, whose extremes are checked after the loop and which is then joined back to
                ' point 0 to close the shape.
                For i = 0 To .UserXY.Count - 2
                    'get min/max values
                    x_pt = .UserXY(i).X
                    y_pt = .UserXY(i).Y
                    DrawLineYZ(x_pt + .Y1, y_pt + .Z1, .UserXY.Item(i + 1).X + .Y1, .UserXY.Item(i + 1).Y + .Z1, pen)

                    If x_pt < xmin Then
                        xmin = x_pt
                    ElseIf x_pt > xmax Then
                        xmax = x_pt
                    End If
                    If y_pt < ymin Then
                        ymin = y_pt
                    ElseIf y_pt > ymax Then
                        ymax = y_pt
                    End If
                Next i
                'check the last point
                If .UserXY.Item(.UserXY.Count - 1).X < xmin Then
                    xmin = .UserXY.Item(.UserXY.Count - 1).X
                ElseIf .UserXY.Item(.UserXY.Count - 1).X > xmax Then
                    xmax = .UserXY.Item(.UserXY.Count - 1).X
                End If
                If .UserXY.Item(.UserXY.Count - 1).Y < ymin Then
                    ymin = .UserXY.Item(.UserXY.Count - 1).Y
                ElseIf .UserXY.Item(.UserXY.Count - 1).Y > ymax Then
                    ymax = .UserXY.Item(.UserXY.Count - 1).Y
                End If

                'draw the rubber band line
                DrawLineYZ(.UserXY.Item(.UserXY.Count - 1).X + .Y1, .UserXY.Item(.UserXY.Count - 1).Y + .Z1, .UserXY(0).X + .Y1, .UserXY(0).Y + .Z1, pen)

                'draw the bounding box
                DrawRectXY(.X1, xmin + .Y1, .X1 + .ExtDist, xmax + .Y1, pen)
                ' Example: points (0,0), (2,1), (1,3) with X1=0, Y1=10, Z1=5, ExtDist=4 give
                ' xmin=0, xmax=2, ymin=0, ymax=3, so the XY box runs from (0,10) to (4,12) and the
                ' XZ box from (0,5) to (4,8).
                DrawRectXZ(.X1, ymin + .Z1, .X1 + .ExtDist, ymax + .Z1, pen)

            ' For Y extrusion the profile's X stays world X (offset by X1) and its Y becomes world
            ' Z (offset by Z1), so the outline is in the XZ view.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then
                Dim xmax, xmin, ymax, ymin As Single
                Dim x_pt, y_pt As Single
                xmax = .UserXY(0).X
                xmin = .UserXY(0).X
                ymax = .UserXY(0).Y
                ymin = .UserXY(0).Y

                ' Same segment drawing and min/max tracking as the X case, now in the XZ plane.
                For i = 0 To .UserXY.Count - 2
                    x_pt = .UserXY(i).X
                    y_pt = .UserXY(i).Y
                    DrawLineXZ(x_pt + .X1, y_pt + .Z1, .UserXY.Item(i + 1).X + .X1, .UserXY.Item(i + 1).Y + .Z1, pen)


                    'get min/max values
                    If x_pt < xmin Then
                        xmin = x_pt
                    ElseIf x_pt > xmax Then
                        xmax = x_pt
                    End If
                    If y_pt < ymin Then
                        ymin = y_pt
                    ElseIf y_pt > ymax Then
                        ymax = y_pt
                    End If
                Next i
                'check the last point
                If .UserXY.Item(.UserXY.Count - 1).X < xmin Then
                    xmin = .UserXY.Item(.UserXY.Count - 1).X
                ElseIf .UserXY.Item(.UserXY.Count - 1).X > xmax Then
                    xmax = .UserXY.Item(.UserXY.Count - 1).X
                End If
                If .UserXY.Item(.UserXY.Count - 1).Y < ymin Then
                    ymin = .UserXY.Item(.UserXY.Count - 1).Y
                ElseIf .UserXY.Item(.UserXY.Count - 1).Y > ymax Then
                    ymax = .UserXY.Item(.UserXY.Count - 1).Y
                End If

                'draw the rubber band line
                DrawLineXZ(.UserXY.Item(.UserXY.Count - 1).X + .X1, .UserXY.Item(.UserXY.Count - 1).Y + .Z1, .UserXY(0).X + .X1, .UserXY(0).Y + .Z1, pen)

                'draw the bounding box
                DrawRectXY(xmin + .X1, .Y1, xmax + .X1, .Y1 + .ExtDist, pen)
                ' The side boxes span Y1 to Y1 + ExtDist along the extrusion, with the profile's X
                ' extent in XY and its Y extent, as Z, in YZ.
                DrawRectYZ(.Y1, ymin + .Z1, .Y1 + .ExtDist, ymax + .Z1, pen)

            ' For Z extrusion the profile lies in XY, offset by X1 and Y1, and the boxes span Z1
            ' to Z1 + ExtDist in XZ and YZ.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then
                Dim xmax, xmin, ymax, ymin As Single
                Dim x_pt, y_pt As Single
                xmax = .UserXY(0).X
                xmin = .UserXY(0).X
                ymax = .UserXY(0).Y
                ymin = .UserXY(0).Y

                For i = 0 To .UserXY.Count - 2
                    x_pt = .UserXY(i).X
                    y_pt = .UserXY(i).Y
                    ' Each segment is drawn in the XY view.
                    DrawLineXY(x_pt + .X1, y_pt + .Y1, .UserXY.Item(i + 1).X + .X1, .UserXY.Item(i + 1).Y + .Y1, pen)


                    'get min/max values
                    If x_pt < xmin Then
                        xmin = x_pt
                    ElseIf x_pt > xmax Then
                        xmax = x_pt
                    End If
                    If y_pt < ymin Then
                        ymin = y_pt
                    ElseIf y_pt > ymax Then
                        ymax = y_pt
                    End If
                Next i
                'check the last point
                If .UserXY.Item(.UserXY.Count - 1).X < xmin Then
                    xmin = .UserXY.Item(.UserXY.Count - 1).X
                ElseIf .UserXY.Item(.UserXY.Count - 1).X > xmax Then
                    xmax = .UserXY.Item(.UserXY.Count - 1).X
                End If
                If .UserXY.Item(.UserXY.Count - 1).Y < ymin Then
                    ymin = .UserXY.Item(.UserXY.Count - 1).Y
                ElseIf .UserXY.Item(.UserXY.Count - 1).Y > ymax Then
                    ymax = .UserXY.Item(.UserXY.Count - 1).Y
                End If

                'draw the rubber band line
                DrawLineXY(.UserXY.Item(.UserXY.Count - 1).X + .X1, .UserXY.Item(.UserXY.Count - 1).Y + .Y1, .UserXY(0).X + .X1, .UserXY(0).Y + .Y1, pen)

                'draw the bounding box
                DrawRectXZ(xmin + .X1, .Z1, xmax + .X1, .Z1 + .ExtDist, pen)
                ' The profile's Y extent, offset by Y1, gives the YZ box's horizontal span.
                DrawRectYZ(ymin + .Y1, .Z1, ymax + .Y1, .Z1 + .ExtDist, pen)

            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Arbitrary Then

            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws a rectangular prism whose start face has half-widths L1 and L2 around the centre, and
    ''' whose end face at ExtDist has those half-widths multiplied by L1Scale and L2Scale, so a
    ''' scale other than 1 tapers it.
    ''' </summary>
    Public Sub Draw_Rectangular(ByVal prm As GlbGeom.Prism, ByVal pen As Pen)
        With prm
            '' The following is for drawing a solid
            '' =====================================
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then
                ' The start face and the scaled end face both appear in the YZ view because it
                ' looks along the extrusion.
                DrawRectYZ(.Y1 - .L1, .Z1 - .L2, .Y1 + .L1, .Z1 + .L2, pen)
                DrawRectYZ(.Y1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .Y1 + .L1 * .L1Scale, .Z1 + .L2 * .L2Scale, pen) 'draws the scale line
                ' Side views draw the start edge, the end edge and two slanted edges. Example:
                ' X1=0, ExtDist=10, Y1=0, L1=2, L1Scale=0.5 gives an edge from y=-2 to 2 at x=0,
                ' one from y=-1 to 1 at x=10, and sides (0,-2) to (10,-1) and (0,2) to (10,1).
                DrawLineXY(.X1, .Y1 - .L1, .X1, .Y1 + .L1, pen)
                DrawLineXY(.X1 + .ExtDist, .Y1 - .L1 * .L1Scale, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen)
                DrawLineXY(.X1, .Y1 - .L1, .X1 + .ExtDist, .Y1 - .L1 * .L1Scale, pen)
                DrawLineXY(.X1, .Y1 + .L1, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen)
                DrawLineXZ(.X1, .Z1 - .L2, .X1, .Z1 + .L2, pen)
                DrawLineXZ(.X1 + .ExtDist, .Z1 - .L2 * .L2Scale, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                DrawLineXZ(.X1, .Z1 - .L2, .X1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen)
                DrawLineXZ(.X1, .Z1 + .L2, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
            ' Y extrusion: faces in XZ, with L1 along X and L2 along Z; side edges run from Y1 to
            ' Y1 + ExtDist in XY and YZ.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then
                DrawRectXZ(.X1 - .L1, .Z1 - .L2, .X1 + .L1, .Z1 + .L2, pen)
                DrawRectXZ(.X1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Z1 + .L2 * .L2Scale, pen) 'draws the scale line
                DrawLineXY(.X1 - .L1, .Y1, .X1 + .L1, .Y1, pen)
                DrawLineXY(.X1 - .L1 * .L1Scale, .Y1 + .ExtDist, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                DrawLineXY(.X1 - .L1, .Y1, .X1 - .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                DrawLineXY(.X1 + .L1, .Y1, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1, .Z1 + .L2, pen)
                DrawLineYZ(.Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen)
                DrawLineYZ(.Y1, .Z1 + .L2, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
            ' Z extrusion: faces in XY, with L1 along X and L2 along Y; side edges run from Z1 to
            ' Z1 + ExtDist in XZ and YZ.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then
                DrawRectXY(.X1 - .L1, .Y1 - .L2, .X1 + .L1, .Y1 + .L2, pen)
                DrawRectXY(.X1 - .L1 * .L1Scale, .Y1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Y1 + .L2 * .L2Scale, pen) 'draws the scale line
                DrawLineXZ(.X1 - .L1, .Z1, .X1 + .L1, .Z1, pen)
                DrawLineXZ(.X1 - .L1 * .L1Scale, .Z1 + .ExtDist, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                DrawLineXZ(.X1 - .L1, .Z1, .X1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                DrawLineXZ(.X1 + .L1, .Z1, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 + .L2, .Z1, pen)
                DrawLineYZ(.Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                DrawLineYZ(.Y1 + .L2, .Z1, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Arbitrary Then

            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws an oval prism in the same way as the rectangular one, but takes its bounds from the
    ''' prism's Xmin/Xmax/Ymin/Ymax members, the 1 forms for the start face and the 2 forms for the
    ''' end face.
    ''' </summary>
    Public Sub Draw_Ovular(ByVal prm As GlbGeom.Prism, ByVal pen As Pen)
        With prm
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then
                ' In X extrusion the X bound members take Y1 and give the Y extent, and the Y
                ' bound members take Z1 and give the Z extent; the two ovals are both drawn in YZ.
                DrawOvalYZ(.Xmin1(.Y1), .Ymin1(.Z1), .Xmax1(.Y1), .Ymax1(.Z1), pen)
                DrawOvalYZ(.Xmin2(.Y1), .Ymin2(.Z1), .Xmax2(.Y1), .Ymax2(.Z1), pen)
                ' The side views join the start bounds at X1 to the end bounds at X1 + ExtDist,
                ' giving the outline of a possibly tapered oval prism.
                DrawLineXY(.X1, .Xmin1(.Y1), .X1, .Xmax1(.Y1), pen)
                DrawLineXY(.X1 + .ExtDist, .Xmin2(.Y1), .X1 + .ExtDist, .Xmax2(.Y1), pen)
                DrawLineXY(.X1, .Xmin1(.Y1), .X1 + .ExtDist, .Xmin2(.Y1), pen)
                DrawLineXY(.X1, .Xmax1(.Y1), .X1 + .ExtDist, .Xmax2(.Y1), pen)
                DrawLineXZ(.X1, .Ymin1(.Z1), .X1, .Ymax1(.Z1), pen)
                DrawLineXZ(.X1 + .ExtDist, .Ymin2(.Z1), .X1 + .ExtDist, .Ymax2(.Z1), pen)
                DrawLineXZ(.X1, .Ymin1(.Z1), .X1 + .ExtDist, .Ymin2(.Z1), pen)
                DrawLineXZ(.X1, .Ymax1(.Z1), .X1 + .ExtDist, .Ymax2(.Z1), pen)
            ' Y extrusion: the bound members take X1 and Z1, the ovals go in XZ, and the sides run
            ' along Y in XY and YZ.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then
                DrawOvalXZ(.Xmin1(.X1), .Ymin1(.Z1), .Xmax1(.X1), .Ymax1(.Z1), pen)
                DrawOvalXZ(.Xmin2(.X1), .Ymin2(.Z1), .Xmax2(.X1), .Ymax2(.Z1), pen)
                DrawLineXY(.Xmin1(.X1), .Y1, .Xmax1(.X1), .Y1, pen)
                DrawLineXY(.Xmin2(.X1), .Y1 + .ExtDist, .Xmax2(.X1), .Y1 + .ExtDist, pen)
                DrawLineXY(.Xmin1(.X1), .Y1, .Xmin2(.X1), .Y1 + .ExtDist, pen)
                DrawLineXY(.Xmax1(.X1), .Y1, .Xmax2(.X1), .Y1 + .ExtDist, pen)
                DrawLineYZ(.Y1, .Ymin1(.Z1), .Y1, .Ymax1(.Z1), pen)
                DrawLineYZ(.Y1 + .ExtDist, .Ymin2(.Z1), .Y1 + .ExtDist, .Ymax2(.Z1), pen)
                DrawLineYZ(.Y1, .Ymin1(.Z1), .Y1 + .ExtDist, .Ymin2(.Z1), pen)
                DrawLineYZ(.Y1, .Ymax1(.Z1), .Y1 + .ExtDist, .Ymax2(.Z1), pen)
            ' Z extrusion: the bound members take X1 and Y1, the ovals go in XY, and the sides run
            ' along Z in XZ and YZ.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then
                DrawOvalXY(.Xmin1(.X1), .Ymin1(.Y1), .Xmax1(.X1), .Ymax1(.Y1), pen)
                DrawOvalXY(.Xmin2(.X1), .Ymin2(.Y1), .Xmax2(.X1), .Ymax2(.Y1), pen)
                DrawLineXZ(.Xmin1(.X1), .Z1, .Xmax1(.X1), .Z1, pen)
                DrawLineXZ(.Xmin2(.X1), .Z1 + .ExtDist, .Xmax2(.X1), .Z1 + .ExtDist, pen)
                DrawLineXZ(.Xmin1(.X1), .Z1, .Xmin2(.X1), .Z1 + .ExtDist, pen)
                DrawLineXZ(.Xmax1(.X1), .Z1, .Xmax2(.X1), .Z1 + .ExtDist, pen)
                DrawLineYZ(.Ymin1(.Y1), .Z1, .Ymax1(.Y1), .Z1, pen)
                DrawLineYZ(.Ymin2(.Y1), .Z1 + .ExtDist, .Ymax2(.Y1), .Z1 + .ExtDist, pen)
                DrawLineYZ(.Ymin1(.Y1), .Z1, .Ymin2(.Y1), .Z1 + .ExtDist, pen)
                DrawLineYZ(.Ymax1(.Y1), .Z1, .Ymax2(.Y1), .Z1 + .ExtDist, pen)
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Arbitrary Then

            End If
        End With
    End Sub

#End Region
End Module
