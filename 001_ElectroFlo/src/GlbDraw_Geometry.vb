' Draws wireframe projections of model geometry (prisms, surfaces, planes, mesh lines and key
' planes) into the three orthographic 2D views XY, XZ and YZ, using the per-view line, rectangle,
' oval, triangle and arrow helpers. For each shape, the axis or direction picks the one view where
' the shape is seen face-on, which gets the full outline. The other two views get the shape
' edge-on, as straight lines. The prism routines always pass False as the last helper flag, while
' the surface and plane routines forward the caller's temp value. The mesh and key-plane routines
' read the current model GlbModel.CMod for their extents, and the mesh routine may build the mesh
' first.
Partial Module GlbDraw

#Region "Geometry"

    ''' <summary>
    ''' Outlines an extruded circular prism that starts at (X1,Y1,Z1) and runs ExtDist along the
    ''' chosen axis. L1 and L2 act as two half-widths, and L1Scale and L2Scale shrink or grow each
    ''' of them at the far end, so the solid can taper.
    ''' </summary>
    Public Sub Draw_Circular(ByVal prm As GlbGeom.Prism, ByVal pen As System.Drawing.Pen)
        With prm
            ' Extruding along X means the circles are seen face-on in the YZ view: each radius is
            ' drawn once at the start size and once at the scaled far-end size, giving four
            ' concentric outlines around (Y1,Z1).
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then
                'draw first circle
                DrawOvalYZ(.Y1 - .L1, .Z1 - .L1, .Y1 + .L1, .Z1 + .L1, pen, False)
                ' Scaled copy of the L1 circle. For example, L1=2 with L1Scale=0.5 gives a box
                ' from Y1-1 to Y1+1, so it is drawn inside the unscaled one.
                DrawOvalYZ(.Y1 - .L1 * .L1Scale, .Z1 - .L1 * .L1Scale, .Y1 + .L1 * .L1Scale, .Z1 + .L1 * .L1Scale, pen, False)
                'draw second circle 
                DrawOvalYZ(.Y1 - .L2, .Z1 - .L2, .Y1 + .L2, .Z1 + .L2, pen, False)
                DrawOvalYZ(.Y1 - .L2 * .L2Scale, .Z1 - .L2 * .L2Scale, .Y1 + .L2 * .L2Scale, .Z1 + .L2 * .L2Scale, pen, False)
                '                      Top Circle                	Bottom Circle       
                DrawLineXY(.X1, .Y1 - .L2, .X1, .Y1 + .L2, pen, False)
                ' In the edge-on XY view, each end face is a segment at its X position spanning
                ' ±L2, or ±L2*L2Scale at the far end. For example, with X1=0, Y1=5, L2=2,
                ' L2Scale=0.5 and ExtDist=10, the near end runs from (0,3) to (0,7) and the far
                ' end from (10,4) to (10,6).
                DrawLineXY(.X1 + .ExtDist, .Y1 - .L2 * .L2Scale, .X1 + .ExtDist, .Y1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXY(.X1, .Y1 - .L2, .X1 + .ExtDist, .Y1 - .L2 * .L2Scale, pen, False)
                DrawLineXY(.X1, .Y1 + .L2, .X1 + .ExtDist, .Y1 + .L2 * .L2Scale, pen, False)
                ' The end-face segments above use only L2, so the L1 profile appears in this view
                ' only as these two taper lines, from ±L1 at X1 to ±L1*L1Scale at X1+ExtDist.
                DrawLineXY(.X1, .Y1 - .L1, .X1 + .ExtDist, .Y1 - .L1 * .L1Scale, pen, False)
                DrawLineXY(.X1, .Y1 + .L1, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen, False)
                '                   		Top Circle                	Bottom Circle       
                DrawLineXZ(.X1, .Z1 - .L2, .X1, .Z1 + .L2, pen, False)
                ' The XZ view repeats the XY construction with Z in place of Y, because a circle
                ' projects to the same width in both side views.
                DrawLineXZ(.X1 + .ExtDist, .Z1 - .L2 * .L2Scale, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXZ(.X1, .Z1 - .L2, .X1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen, False)
                DrawLineXZ(.X1, .Z1 + .L2, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                ' Taper lines of the L1 profile in the XZ view, matching the ones drawn in XY.
                DrawLineXZ(.X1, .Z1 - .L1, .X1 + .ExtDist, .Z1 - .L1 * .L1Scale, pen, False)
                DrawLineXZ(.X1, .Z1 + .L1, .X1 + .ExtDist, .Z1 + .L1 * .L1Scale, pen, False)

            ' Extruding along Y puts the face-on circles in the XZ view, centred on (X1,Z1). In
            ' the XY and YZ views, the extrusion now runs along Y from Y1 to Y1+ExtDist.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then
                'draw first circle
                DrawOvalXZ(.X1 - .L1, .Z1 - .L1, .X1 + .L1, .Z1 + .L1, pen, False)
                DrawOvalXZ(.X1 - .L1 * .L1Scale, .Z1 - .L1 * .L1Scale, .X1 + .L1 * .L1Scale, .Z1 + .L1 * .L1Scale, pen, False)
                'draw second circle 
                DrawOvalXZ(.X1 - .L2, .Z1 - .L2, .X1 + .L2, .Z1 + .L2, pen, False)
                DrawOvalXZ(.X1 - .L2 * .L2Scale, .Z1 - .L2 * .L2Scale, .X1 + .L2 * .L2Scale, .Z1 + .L2 * .L2Scale, pen, False)
                '                      Top Circle                	Bottom Circle       
                DrawLineXY(.X1 - .L2, .Y1, .X1 + .L2, .Y1, pen, False)
                ' Far end face in XY lies at Y1+ExtDist and spans X1±L2*L2Scale.
                DrawLineXY(.X1 - .L2 * .L2Scale, .Y1 + .ExtDist, .X1 + .L2 * .L2Scale, .Y1 + .ExtDist, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXY(.X1 - .L2, .Y1, .X1 - .L2 * .L2Scale, .Y1 + .ExtDist, pen, False)
                DrawLineXY(.X1 + .L2, .Y1, .X1 + .L2 * .L2Scale, .Y1 + .ExtDist, pen, False)
                ' Taper lines for the L1 profile in XY, from X1±L1 at Y1 to X1±L1*L1Scale at the
                ' far end.
                DrawLineXY(.X1 - .L1, .Y1, .X1 - .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                DrawLineXY(.X1 + .L1, .Y1, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                '                   		Top Circle                	Bottom Circle       
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1, .Z1 + .L2, pen, False)
                ' The YZ view shows the extrusion horizontally along Y, with the end faces as
                ' vertical segments in Z.
                DrawLineYZ(.Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen, False)
                DrawLineYZ(.Y1, .Z1 + .L2, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                DrawLineYZ(.Y1, .Z1 - .L1, .Y1 + .ExtDist, .Z1 - .L1 * .L1Scale, pen, False)
                DrawLineYZ(.Y1, .Z1 + .L1, .Y1 + .ExtDist, .Z1 + .L1 * .L1Scale, pen, False)

            ' Extruding along Z puts the face-on circles in the XY view, and both XZ and YZ show
            ' the length running along Z from Z1 to Z1+ExtDist.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then
                'draw first circle
                DrawOvalXY(.X1 - .L1, .Y1 - .L1, .X1 + .L1, .Y1 + .L1, pen, False)
                DrawOvalXY(.X1 - .L1 * .L1Scale, .Y1 - .L1 * .L1Scale, .X1 + .L1 * .L1Scale, .Y1 + .L1 * .L1Scale, pen, False)
                'draw second circle 
                DrawOvalXY(.X1 - .L2, .Y1 - .L2, .X1 + .L2, .Y1 + .L2, pen, False)
                DrawOvalXY(.X1 - .L2 * .L2Scale, .Y1 - .L2 * .L2Scale, .X1 + .L2 * .L2Scale, .Y1 + .L2 * .L2Scale, pen, False)
                '                      Top Circle                	Bottom Circle       
                DrawLineXZ(.X1 - .L2, .Z1, .X1 + .L2, .Z1, pen, False)
                DrawLineXZ(.X1 - .L2 * .L2Scale, .Z1 + .ExtDist, .X1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXZ(.X1 - .L2, .Z1, .X1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.X1 + .L2, .Z1, .X1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.X1 - .L1, .Z1, .X1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.X1 + .L1, .Z1, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                '                   		Top Circle                	Bottom Circle       
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 + .L2, .Z1, pen, False)
                DrawLineYZ(.Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1 + .L2, .Z1, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1 - .L1, .Z1, .Y1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1 + .L1, .Z1, .Y1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)

            ' For Arbitrary, and for any value not matched above, no view is drawn.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Arbitrary Then
            End If
        End With
    End Sub

    ''' <summary>
    ''' Outlines an extruded triangular prism, using the same start point, ExtDist and per-end scale
    ''' factors as the circular version. Here L1 is the half base along the first in-plane axis, and
    ''' L2 sets both the base offset and the apex offset along the second in-plane axis.
    ''' </summary>
    Public Sub Draw_Triangular(ByVal prm As GlbGeom.Prism, ByVal pen As System.Drawing.Pen)
        With prm
            If .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.X_Axis Then
                ' Triangle vertices in YZ are (Y1-L1, Z1-L2), (Y1+L1, Z1-L2) and the apex (Y1,
                ' Z1+L2). For example, Y1=0, Z1=0, L1=3 and L2=2 give a base from (-3,-2) to
                ' (3,-2) and an apex at (0,2).
                DrawTriYZ(.Y1 - .L1, .Z1 - .L2, .Y1 + .L1, .Z1 - .L2, .Y1, .Z1 + .L2, pen, False)
                ' Far-end triangle: both base half-width and height are scaled independently, by
                ' L1Scale and L2Scale.
                DrawTriYZ(.Y1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .Y1 + .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .Y1, .Z1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXY(.X1, .Y1, .X1 + .ExtDist, .Y1, pen, False)
                ' The line just above traces the apex position Y1 along the full length. These end
                ' segments span ±L1, the base half-width, because that is the triangle's widest
                ' extent in Y.
                DrawLineXY(.X1, .Y1 - .L1, .X1, .Y1 + .L1, pen, False)
                DrawLineXY(.X1 + .ExtDist, .Y1 - .L1 * .L1Scale, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen, False)
                DrawLineXY(.X1, .Y1 - .L1, .X1 + .ExtDist, .Y1 - .L1 * .L1Scale, pen, False)
                DrawLineXY(.X1, .Y1 + .L1, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen, False)
                ' In XZ the end faces span Z1-L2 to Z1+L2, from the base to the apex height, and
                ' the two taper lines follow those extremes to the scaled far end.
                DrawLineXZ(.X1, .Z1 - .L2, .X1, .Z1 + .L2, pen, False)
                DrawLineXZ(.X1 + .ExtDist, .Z1 - .L2 * .L2Scale, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXZ(.X1, .Z1 - .L2, .X1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen, False)
                DrawLineXZ(.X1, .Z1 + .L2, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)

            ' Same construction with the triangle face-on in XZ and the extrusion running along Y.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis Then
                DrawTriXZ(.X1 - .L1, .Z1 - .L2, .X1 + .L1, .Z1 - .L2, .X1, .Z1 + .L2, pen, False)
                DrawTriXZ(.X1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .X1, .Z1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXY(.X1, .Y1, .X1, .Y1 + .ExtDist, pen, False)
                ' Near end face in XY spans the base X1±L1 at Y1, below the centre line drawn just
                ' above along the extrusion.
                DrawLineXY(.X1 - .L1, .Y1, .X1 + .L1, .Y1, pen, False)
                DrawLineXY(.X1 - .L1 * .L1Scale, .Y1 + .ExtDist, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                DrawLineXY(.X1 - .L1, .Y1, .X1 - .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                DrawLineXY(.X1 + .L1, .Y1, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1, .Z1 + .L2, pen, False)
                DrawLineYZ(.Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineYZ(.Y1, .Z1 - .L2, .Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen, False)
                DrawLineYZ(.Y1, .Z1 + .L2, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen, False)

            ' Same construction with the triangle face-on in XY and the extrusion running along Z.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis Then
                DrawTriXY(.X1 - .L1, .Y1 - .L2, .X1 + .L1, .Y1 - .L2, .X1, .Y1 + .L2, pen, False)
                DrawTriXY(.X1 - .L1 * .L1Scale, .Y1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Y1 - .L2 * .L2Scale, .X1, .Y1 + .L2 * .L2Scale, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineXZ(.X1, .Z1, .X1, .Z1 + .ExtDist, pen, False)
                ' Near end face in XZ spans the base X1±L1 at Z1, below the centre line drawn just
                ' above.
                DrawLineXZ(.X1 - .L1, .Z1, .X1 + .L1, .Z1, pen, False)
                DrawLineXZ(.X1 - .L1 * .L1Scale, .Z1 + .ExtDist, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.X1 - .L1, .Z1, .X1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                DrawLineXZ(.X1 + .L1, .Z1, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 + .L2, .Z1, pen, False)
                DrawLineYZ(.Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                '                     Top-Left           		Top-Right            		Bot-Left             		Bot-Right
                DrawLineYZ(.Y1 - .L2, .Z1, .Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)
                DrawLineYZ(.Y1 + .L2, .Z1, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen, False)

            ' For Arbitrary, and for any other value, nothing is drawn.
            ElseIf .ExtDir = GlbGeom.Solid_Complex.ExtDirEnum.Arbitrary Then
            End If
        End With
    End Sub

#End Region

#Region "Surface"

    ''' <summary>
    ''' Draws one face of the surface's bounding Block in all three views. The face shows as a full
    ''' rectangle in the view normal to its direction and as a single edge line in the other two.
    ''' The suffix 1 or 2 picks the low or high coordinate of the block on that axis.
    ''' </summary>
    Public Sub Draw_Surface(ByVal surf As GlbSurface.Surface, ByVal pen As System.Drawing.Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.Direction
            ' An X1 face sits at Block.X1. For example, with Block X1=0, X2=4, Y 1..3 and Z 2..5,
            ' the YZ view gets rectangle (1,2)-(3,5), XY gets the line x=0 from y=1 to 3, and XZ
            ' gets the line x=0 from z=2 to 5.
            Case GlbGeom.SurfDirEnum.X1
                DrawRectYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X1, surf.Block.Y2, pen, temp)
                DrawLineXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X1, surf.Block.Z2, pen, temp)
            ' The YZ rectangle is the same for X1 and X2, because both faces project onto it
            ' identically; only the edge lines move to Block.X2.
            Case GlbGeom.SurfDirEnum.X2
                DrawRectYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X2, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
                DrawLineXZ(surf.Block.X2, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)

            ' Y faces are rectangles in XZ, and edge lines at Block.Y1 or Block.Y2 in XY and YZ.
            Case GlbGeom.SurfDirEnum.Y1
                DrawRectXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y1, pen, temp)
                DrawLineYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y1, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y2
                DrawRectXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X1, surf.Block.Y2, surf.Block.X2, surf.Block.Y2, pen, temp)
                DrawLineYZ(surf.Block.Y2, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)

            ' Z faces are rectangles in XY, and edge lines at Block.Z1 or Block.Z2 in XZ and YZ.
            Case GlbGeom.SurfDirEnum.Z1
                DrawRectXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
                DrawLineXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z1, pen, temp)
                DrawLineYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z1, pen, temp)
            Case GlbGeom.SurfDirEnum.Z2
                DrawRectXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
                DrawLineXZ(surf.Block.X1, surf.Block.Z2, surf.Block.X2, surf.Block.Z2, pen, temp)
                DrawLineYZ(surf.Block.Y1, surf.Block.Z2, surf.Block.Y2, surf.Block.Z2, pen, temp)
        End Select
    End Sub

    ''' <summary>
    ''' Single-view version of Draw_Surface for XY only: X and Y faces reduce to an edge line, and
    ''' either Z face becomes the full rectangle.
    ''' </summary>
    Public Sub Draw_SurfaceXY(ByVal surf As GlbSurface.Surface, ByVal pen As System.Drawing.Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.Direction
            Case GlbGeom.SurfDirEnum.X1
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X1, surf.Block.Y2, pen, temp)
            Case GlbGeom.SurfDirEnum.X2
                DrawLineXY(surf.Block.X2, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y1
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y1, pen, temp)
            Case GlbGeom.SurfDirEnum.Y2
                DrawLineXY(surf.Block.X1, surf.Block.Y2, surf.Block.X2, surf.Block.Y2, pen, temp)
            ' Z1 and Z2 share one case, because their rectangles coincide in this view.
            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                DrawRectXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
        End Select
    End Sub
    ''' <summary>
    ''' Single-view version for XZ: only Y faces are seen face-on here.
    ''' </summary>
    Public Sub Draw_SurfaceXZ(ByVal surf As GlbSurface.Surface, ByVal pen As System.Drawing.Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.Direction
            Case GlbGeom.SurfDirEnum.X1
                DrawLineXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X1, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.X2
                DrawLineXZ(surf.Block.X2, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
            ' Y1 and Y2 project to the same XZ rectangle.
            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                DrawRectXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Z1
                DrawLineXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z1, pen, temp)
            Case GlbGeom.SurfDirEnum.Z2
                DrawLineXZ(surf.Block.X1, surf.Block.Z2, surf.Block.X2, surf.Block.Z2, pen, temp)
        End Select
    End Sub

    ''' <summary>
    ''' Single-view version for YZ: only X faces are seen face-on here.
    ''' </summary>
    Public Sub Draw_SurfaceYZ(ByVal surf As GlbSurface.Surface, ByVal pen As System.Drawing.Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.Direction
            ' X1 and X2 project to the same YZ rectangle.
            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                DrawRectYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y1
                DrawLineYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y1, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y2
                DrawLineYZ(surf.Block.Y2, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Z1
                DrawLineYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z1, pen, temp)
            Case GlbGeom.SurfDirEnum.Z2
                DrawLineYZ(surf.Block.Y1, surf.Block.Z2, surf.Block.Y2, surf.Block.Z2, pen, temp)
        End Select
    End Sub

#End Region

#Region "Plane"

    ''' <summary>
    ''' Draws an axis-aligned plane chosen by its runtime subtype: a rectangle in the view it faces,
    ''' an arrow along one rectangle edge whose placement shows the plane's Direction, and edge
    ''' lines at its fixed coordinate in the other two views. A Plane that is none of the three
    ''' subtypes draws nothing.
    ''' </summary>
    Public Sub Draw_Plane(ByVal pln As GlbSurface.Plane, ByVal pen As System.Drawing.Pen, Optional ByVal temp As Boolean = False)
        ' Each With block casts to the subtype, so members such as .X and .Y1 come from XPlane,
        ' while Direction is read through the base reference pln.
        If TypeOf pln Is GlbSurface.XPlane Then
            With CType(pln, GlbSurface.XPlane)
                DrawRectYZ(.Y1, .Z1, .Y2, .Z2, pen, temp)
                ' Xneg places the arrow on the Y2 edge, running from Z2 to Z1; any other direction
                ' places it on the Y1 edge.
                If pln.Direction = GlbGeom.PlnDirEnum.Xneg Then
                    DrawArrowYZ(.Y2, .Z2, .Y2, .Z1, pen, temp)
                Else
                    DrawArrowYZ(.Y1, .Z2, .Y1, .Z1, pen, temp)
                End If
                ' The plane sits at the single coordinate X, so in XY and XZ it is a line at that
                ' X, spanning its Y or Z range.
                DrawLineXY(.X, .Y1, .X, .Y2, pen, temp)
                DrawLineXZ(.X, .Z1, .X, .Z2, pen, temp)
            End With
        ElseIf TypeOf pln Is GlbSurface.YPlane Then
            ' A YPlane spans X1..X2 and Z1..Z2 at the fixed coordinate Y.
            With CType(pln, GlbSurface.YPlane)
                DrawRectXZ(.X1, .Z1, .X2, .Z2, pen, temp)
                ' Yneg puts the arrow on the X1 edge and any other direction on the X2 edge, the
                ' opposite edge choice from the X and Z planes.
                If pln.Direction = GlbGeom.PlnDirEnum.Yneg Then
                    DrawArrowXZ(.X1, .Z2, .X1, .Z1, pen, temp)
                Else
                    DrawArrowXZ(.X2, .Z2, .X2, .Z1, pen, temp)
                End If
                DrawLineXY(.X1, .Y, .X2, .Y, pen, temp)
                DrawLineYZ(.Y, .Z1, .Y, .Z2, pen, temp)
            End With
        ElseIf TypeOf pln Is GlbSurface.ZPlane Then
            ' A ZPlane spans X1..X2 and Y1..Y2 at the fixed coordinate Z.
            With CType(pln, GlbSurface.ZPlane)
                DrawRectXY(.X1, .Y1, .X2, .Y2, pen, temp)
                ' Zneg puts the arrow on the X2 edge; any other direction uses the X1 edge.
                If pln.Direction = GlbGeom.PlnDirEnum.Zneg Then
                    DrawArrowXY(.X2, .Y2, .X2, .Y1, pen, temp)
                Else
                    DrawArrowXY(.X1, .Y2, .X1, .Y1, pen, temp)
                End If
                ' Edge-on lines at height Z in the XZ and YZ views.
                DrawLineXZ(.X1, .Z, .X2, .Z, pen, temp)
                DrawLineYZ(.Y1, .Z, .Y2, .Z, pen, temp)
            End With
        End If
    End Sub

#End Region

#Region "Model"

    ''' <summary>
    ''' Draws the current model's mesh grid lines in the views selected by draw2d, with each line
    ''' spanning the model's first-to-last key extents. Nothing is drawn unless the current model is
    ''' listed in MeshModelsDrawn.
    ''' </summary>
    Public Sub Draw_ModelMesh(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim pen As System.Drawing.Pen
        Dim i, j, k As Integer, xmin, ymin, zmin, xmax, ymax, zmax As Single

        ' The pen is built from the model's own mesh colour and is disposed at the end, whether or
        ' not any line was drawn.
        pen = New System.Drawing.Pen(GlbModel.CMod.MeshColor)
        pen.Width = 0.7F

        If MeshModelsDrawn.Contains(GlbModel.CMod) = True Then
            With GlbModel.CMod
                ' Mesh positions are built on demand: if x1fm is not yet set, Block_Priority runs
                ' before Create_Mesh, and the loops below then index the fresh arrays. Only x1fm
                ' is tested, so x2fm and x3fm are expected to be filled by the same call.
                If .MeshProperties.x1fm Is Nothing = True Then
                    .Block_Priority()
                    .MeshProperties.Create_Mesh(0, 0, 0, 0, 0)
                End If

                ' These key extents bound every grid line, so the lines stop at the model's outer
                ' key positions and do not fill the whole view.
                xmin = .FirstXkeyVal
                ymin = .FirstYkeyVal
                zmin = .FirstZkeyVal
                xmax = .LastXkeyVal
                ymax = .LastYkeyVal
                zmax = .LastZkeyVal

                ' The three view branches are independent, so All draws every view and XY, XZ or
                ' YZ draws just that one.
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                    ' Loops run 0 To imax inclusive, so x1fm needs imax+1 entries. For example,
                    ' imax=2 and jmax=1 give three vertical and two horizontal lines in XY.
                    For i = 0 To .MeshProperties.imax
                        DrawLineXY(.MeshProperties.x1fm(i), ymin, .MeshProperties.x1fm(i), ymax, pen, False)
                    Next i
                    For j = 0 To .MeshProperties.jmax
                        DrawLineXY(xmin, .MeshProperties.x2fm(j), xmax, .MeshProperties.x2fm(j), pen, False)
                    Next j
                End If
                ' XZ uses the x positions again, plus the z positions from x3fm up to kmax.
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                    For i = 0 To .MeshProperties.imax
                        DrawLineXZ(.MeshProperties.x1fm(i), zmin, .MeshProperties.x1fm(i), zmax, pen, False)
                    Next i
                    For k = 0 To .MeshProperties.kmax
                        DrawLineXZ(xmin, .MeshProperties.x3fm(k), xmax, .MeshProperties.x3fm(k), pen, False)
                    Next k
                End If
                ' YZ combines the y positions from x2fm with the z positions from x3fm.
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                    For j = 0 To .MeshProperties.jmax
                        DrawLineYZ(.MeshProperties.x2fm(j), zmin, .MeshProperties.x2fm(j), zmax, pen, False)
                    Next j
                    For k = 0 To .MeshProperties.kmax
                        DrawLineYZ(ymin, .MeshProperties.x3fm(k), ymax, .MeshProperties.x3fm(k), pen, False)
                    Next k
                End If
            End With
        End If
        pen.Dispose()
    End Sub

#End Region

#Region "Misc"

    ''' <summary>
    ''' Draws two key positions as blue lines spanning the model's key extents, in the two views
    ''' where a plane normal to dir is seen edge-on. dir is compared case-insensitively, and
    ''' anything other than "X" or "Y" is treated as Z.
    ''' </summary>
    Public Sub Draw_KeyPlanes(ByVal key1 As GlbKey.Key, ByVal key2 As GlbKey.Key, ByVal dir As String)
        Dim pen As System.Drawing.Pen
        Dim Model As GlbModel.Model

        ' A new pen is created per call and disposed at the end.
        pen = New System.Drawing.Pen(Color.Blue)
        Model = GlbModel.CMod

        With Model
            ' For X, each key gives a vertical line at x = XK in both the XY and XZ views, running
            ' from the last to the first key value of the other axis.
            If dir.ToUpper = "X" Then
                DrawLineXY(key1.XK, .LastYkeyVal, key1.XK, .FirstYkeyVal, pen, False)
                DrawLineXY(key2.XK, .LastYkeyVal, key2.XK, .FirstYkeyVal, pen, False)
                DrawLineXZ(key1.XK, .LastZkeyVal, key1.XK, .FirstZkeyVal, pen, False)
                DrawLineXZ(key2.XK, .LastZkeyVal, key2.XK, .FirstZkeyVal, pen, False)
            ElseIf dir.ToUpper = "Y" Then
                ' For Y the same XK member is used as the y coordinate, giving horizontal lines in
                ' XY and lines at y = XK in YZ.
                DrawLineXY(.LastXkeyVal, key1.XK, .FirstXkeyVal, key1.XK, pen, False)
                DrawLineXY(.LastXkeyVal, key2.XK, .FirstXkeyVal, key2.XK, pen, False)
                DrawLineYZ(key1.XK, .LastZkeyVal, key1.XK, .FirstZkeyVal, pen, False)
                DrawLineYZ(key2.XK, .LastZkeyVal, key2.XK, .FirstZkeyVal, pen, False)
            Else
                ' The fallback branch uses XK as the z coordinate, in the XZ and YZ views.
                DrawLineXZ(.LastXkeyVal, key1.XK, .FirstXkeyVal, key1.XK, pen, False)
                DrawLineXZ(.LastXkeyVal, key2.XK, .FirstXkeyVal, key2.XK, pen, False)
                DrawLineYZ(.LastYkeyVal, key1.XK, .FirstYkeyVal, key1.XK, pen, False)
                DrawLineYZ(.LastYkeyVal, key2.XK, .FirstYkeyVal, key2.XK, pen, False)
            End If
        End With
        ' Disposed here, after both keys are drawn in every branch.
        pen.Dispose()
    End Sub

#End Region

End Module
