' Draws wireframe projections of model geometry into three orthogonal 2D views (XY, XZ and YZ),
' turning each 3D object into calls to the module's per-plane DrawLine, DrawRect, DrawOval,
' DrawTri and DrawArrow helpers. An extruded prism becomes its base and scaled end cross-sections
' plus the edges joining them. A block surface or a plane becomes a rectangle in the view it faces
' and a single edge line in the two views that see it side-on. The mesh and key-plane routines
' read the shared EMod model for coordinate arrays and overall key extents. The mesh routine
' builds the mesh on demand, calling Block_Priority before Create_Mesh.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module GlbDrawE

#Region "Prism"
    ''' <summary>
    ''' Draws a circular prism that is extruded a distance ExtDist from (X1, Y1, Z1) along ExtDir.
    ''' It uses two radii, L1 and L2, and each radius is scaled at the far end by L1Scale or
    ''' L2Scale. A value of ExtDir that matches none of the three cases draws nothing.
    ''' </summary>
    Public Sub Draw_Circular(ByVal prm As GlbGeom.Prism, ByVal pen As Pen)
        With prm
            Select Case .ExtDir
                Case GlbGeom.Solid_Complex.ExtDirEnum.X_Axis
                    ' Each oval gets centre minus and plus the same length on both axes, so it is
                    ' bounded by a square of half-width L. This view looks straight down the
                    ' extrusion axis, so the base and scaled-end circles of both radii all share
                    ' the centre (Y1, Z1) and show as concentric rings.
                    DrawOvalYZ(.Y1 - .L1, .Z1 - .L1, .Y1 + .L1, .Z1 + .L1, pen)
                    DrawOvalYZ(.Y1 - .L1 * .L1Scale, .Z1 - .L1 * .L1Scale, .Y1 + .L1 * .L1Scale, .Z1 + .L1 * .L1Scale, pen)
                    DrawOvalYZ(.Y1 - .L2, .Z1 - .L2, .Y1 + .L2, .Z1 + .L2, pen)
                    DrawOvalYZ(.Y1 - .L2 * .L2Scale, .Z1 - .L2 * .L2Scale, .Y1 + .L2 * .L2Scale, .Z1 + .L2 * .L2Scale, pen)
                    'Draw the lines
                    DrawLineXY(.X1, .Y1 - .L2, .X1, .Y1 + .L2, pen)
                    ' Example: with X1=0, Y1=0, L2=2, L2Scale=0.5 and ExtDist=10, the base line
                    ' runs from y=-2 to 2 at x=0, and this end line runs from y=-1 to 1 at x=10.
                    ' Only the L2 outline gets base and end cross-lines; L1 contributes only the
                    ' slanted edges below.
                    DrawLineXY(.X1 + .ExtDist, .Y1 - .L2 * .L2Scale, .X1 + .ExtDist, .Y1 + .L2 * .L2Scale, pen)
                    ' These four edges join base to end for each radius on both sides, so a scale
                    ' other than 1 shows as a taper. In the example above, this edge runs from
                    ' (0,-2) to (10,-1).
                    DrawLineXY(.X1, .Y1 - .L2, .X1 + .ExtDist, .Y1 - .L2 * .L2Scale, pen)
                    DrawLineXY(.X1, .Y1 + .L2, .X1 + .ExtDist, .Y1 + .L2 * .L2Scale, pen)
                    DrawLineXY(.X1, .Y1 - .L1, .X1 + .ExtDist, .Y1 - .L1 * .L1Scale, pen)
                    DrawLineXY(.X1, .Y1 + .L1, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen)
                    ' The XZ view repeats the same six lines with Z in place of Y, because a
                    ' circular section has the same extent along both cross axes.
                    DrawLineXZ(.X1, .Z1 - .L2, .X1, .Z1 + .L2, pen)
                    DrawLineXZ(.X1 + .ExtDist, .Z1 - .L2 * .L2Scale, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                    DrawLineXZ(.X1, .Z1 - .L2, .X1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen)
                    DrawLineXZ(.X1, .Z1 + .L2, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                    DrawLineXZ(.X1, .Z1 - .L1, .X1 + .ExtDist, .Z1 - .L1 * .L1Scale, pen)
                    DrawLineXZ(.X1, .Z1 + .L1, .X1 + .ExtDist, .Z1 + .L1 * .L1Scale, pen)
                ' This is the same construction with the extrusion along Y. The circles lie in XZ,
                ' and the side views place the base at Y1 and the end at Y1+ExtDist.
                Case GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis
                    DrawOvalXZ(.X1 - .L1, .Z1 - .L1, .X1 + .L1, .Z1 + .L1, pen)
                    DrawOvalXZ(.X1 - .L1 * .L1Scale, .Z1 - .L1 * .L1Scale, .X1 + .L1 * .L1Scale, .Z1 + .L1 * .L1Scale, pen)
                    DrawOvalXZ(.X1 - .L2, .Z1 - .L2, .X1 + .L2, .Z1 + .L2, pen)
                    DrawOvalXZ(.X1 - .L2 * .L2Scale, .Z1 - .L2 * .L2Scale, .X1 + .L2 * .L2Scale, .Z1 + .L2 * .L2Scale, pen)
                    'Draw the lines
                    DrawLineXY(.X1 - .L2, .Y1, .X1 + .L2, .Y1, pen)
                    DrawLineXY(.X1 - .L2 * .L2Scale, .Y1 + .ExtDist, .X1 + .L2 * .L2Scale, .Y1 + .ExtDist, pen)
                    DrawLineXY(.X1 - .L2, .Y1, .X1 - .L2 * .L2Scale, .Y1 + .ExtDist, pen)
                    DrawLineXY(.X1 + .L2, .Y1, .X1 + .L2 * .L2Scale, .Y1 + .ExtDist, pen)
                    DrawLineXY(.X1 - .L1, .Y1, .X1 - .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                    DrawLineXY(.X1 + .L1, .Y1, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                    DrawLineYZ(.Y1, .Z1 - .L2, .Y1, .Z1 + .L2, pen)
                    DrawLineYZ(.Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                    DrawLineYZ(.Y1, .Z1 - .L2, .Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen)
                    DrawLineYZ(.Y1, .Z1 + .L2, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                    DrawLineYZ(.Y1, .Z1 - .L1, .Y1 + .ExtDist, .Z1 - .L1 * .L1Scale, pen)
                    DrawLineYZ(.Y1, .Z1 + .L1, .Y1 + .ExtDist, .Z1 + .L1 * .L1Scale, pen)
                ' With the extrusion along Z, the circles lie in XY, and both side views measure
                ' the extrusion from Z1 to Z1+ExtDist.
                Case GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis
                    DrawOvalXY(.X1 - .L1, .Y1 - .L1, .X1 + .L1, .Y1 + .L1, pen)
                    DrawOvalXY(.X1 - .L1 * .L1Scale, .Y1 - .L1 * .L1Scale, .X1 + .L1 * .L1Scale, .Y1 + .L1 * .L1Scale, pen)
                    DrawOvalXY(.X1 - .L2, .Y1 - .L2, .X1 + .L2, .Y1 + .L2, pen)
                    DrawOvalXY(.X1 - .L2 * .L2Scale, .Y1 - .L2 * .L2Scale, .X1 + .L2 * .L2Scale, .Y1 + .L2 * .L2Scale, pen)
                    'Draw the Lines
                    DrawLineXZ(.X1 - .L2, .Z1, .X1 + .L2, .Z1, pen)
                    DrawLineXZ(.X1 - .L2 * .L2Scale, .Z1 + .ExtDist, .X1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineXZ(.X1 - .L2, .Z1, .X1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineXZ(.X1 + .L2, .Z1, .X1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineXZ(.X1 - .L1, .Z1, .X1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                    DrawLineXZ(.X1 + .L1, .Z1, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 - .L2, .Z1, .Y1 + .L2, .Z1, pen)
                    DrawLineYZ(.Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 - .L2, .Z1, .Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 + .L2, .Z1, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 - .L1, .Z1, .Y1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 + .L1, .Z1, .Y1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen)
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Draws a prism whose cross-section is a triangle. L1 is half the base width and L2 is half
    ''' the height, and both are scaled at the far end by L1Scale and L2Scale. An ExtDir outside the
    ''' three cases draws nothing.
    ''' </summary>
    Public Sub Draw_Triangular(ByVal prm As GlbGeom.Prism, ByVal pen As Pen)
        With prm
            Select Case .ExtDir
                Case GlbGeom.Solid_Complex.ExtDirEnum.X_Axis
                    ' The base edge lies at Z1-L2 and spans Y1±L1, and the apex is at (Y1, Z1+L2).
                    ' Example: with L1=3, L2=2 and Y1=Z1=0, the vertices are (-3,-2), (3,-2) and
                    ' (0,2). The second call draws the end triangle with both lengths scaled.
                    DrawTriYZ(.Y1 - .L1, .Z1 - .L2, .Y1 + .L1, .Z1 - .L2, .Y1, .Z1 + .L2, pen)
                    DrawTriYZ(.Y1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .Y1 + .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .Y1, .Z1 + .L2 * .L2Scale, pen)
                    ' This is the XY projection of the ridge edge through the apex, which stays at
                    ' Y1 for the whole extrusion. The next four lines outline the width ±L1 at the
                    ' base and the width ±L1*L1Scale at the end.
                    DrawLineXY(.X1, .Y1, .X1 + .ExtDist, .Y1, pen)
                    DrawLineXY(.X1, .Y1 - .L1, .X1, .Y1 + .L1, pen)
                    DrawLineXY(.X1 + .ExtDist, .Y1 - .L1 * .L1Scale, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen)
                    DrawLineXY(.X1, .Y1 - .L1, .X1 + .ExtDist, .Y1 - .L1 * .L1Scale, pen)
                    DrawLineXY(.X1, .Y1 + .L1, .X1 + .ExtDist, .Y1 + .L1 * .L1Scale, pen)
                    ' The XZ view shows the height of the triangle, ±L2, tapering to ±L2*L2Scale.
                    ' It has no centre line, because here the apex lies on the outline.
                    DrawLineXZ(.X1, .Z1 - .L2, .X1, .Z1 + .L2, pen)
                    DrawLineXZ(.X1 + .ExtDist, .Z1 - .L2 * .L2Scale, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                    DrawLineXZ(.X1, .Z1 - .L2, .X1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen)
                    DrawLineXZ(.X1, .Z1 + .L2, .X1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                Case GlbGeom.Solid_Complex.ExtDirEnum.Y_Axis
                    ' With the extrusion along Y, the triangle lies in XZ with its base at Z1-L2.
                    ' The ridge in the XY view lies at X1.
                    DrawTriXZ(.X1 - .L1, .Z1 - .L2, .X1 + .L1, .Z1 - .L2, .X1, .Z1 + .L2, pen)
                    DrawTriXZ(.X1 - .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Z1 - .L2 * .L2Scale, .X1, .Z1 + .L2 * .L2Scale, pen)
                    DrawLineXY(.X1, .Y1, .X1, .Y1 + .ExtDist, pen)
                    DrawLineXY(.X1 - .L1, .Y1, .X1 + .L1, .Y1, pen)
                    DrawLineXY(.X1 - .L1 * .L1Scale, .Y1 + .ExtDist, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                    DrawLineXY(.X1 - .L1, .Y1, .X1 - .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                    DrawLineXY(.X1 + .L1, .Y1, .X1 + .L1 * .L1Scale, .Y1 + .ExtDist, pen)
                    DrawLineYZ(.Y1, .Z1 - .L2, .Y1, .Z1 + .L2, pen)
                    DrawLineYZ(.Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                    DrawLineYZ(.Y1, .Z1 - .L2, .Y1 + .ExtDist, .Z1 - .L2 * .L2Scale, pen)
                    DrawLineYZ(.Y1, .Z1 + .L2, .Y1 + .ExtDist, .Z1 + .L2 * .L2Scale, pen)
                Case GlbGeom.Solid_Complex.ExtDirEnum.Z_Axis
                    ' With the extrusion along Z, the triangle lies in XY with its base at Y1-L2,
                    ' so in this case L2 is measured along Y. The ridge in the XZ view lies at X1.
                    DrawTriXY(.X1 - .L1, .Y1 - .L2, .X1 + .L1, .Y1 - .L2, .X1, .Y1 + .L2, pen)
                    DrawTriXY(.X1 - .L1 * .L1Scale, .Y1 - .L2 * .L2Scale, .X1 + .L1 * .L1Scale, .Y1 - .L2 * .L2Scale, .X1, .Y1 + .L2 * .L2Scale, pen)
                    DrawLineXZ(.X1, .Z1, .X1, .Z1 + .ExtDist, pen)
                    DrawLineXZ(.X1 - .L1, .Z1, .X1 + .L1, .Z1, pen)
                    DrawLineXZ(.X1 - .L1 * .L1Scale, .Z1 + .ExtDist, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                    DrawLineXZ(.X1 - .L1, .Z1, .X1 - .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                    DrawLineXZ(.X1 + .L1, .Z1, .X1 + .L1 * .L1Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 - .L2, .Z1, .Y1 + .L2, .Z1, pen)
                    DrawLineYZ(.Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 - .L2, .Z1, .Y1 - .L2 * .L2Scale, .Z1 + .ExtDist, pen)
                    DrawLineYZ(.Y1 + .L2, .Z1, .Y1 + .L2 * .L2Scale, .Z1 + .ExtDist, pen)
            End Select
        End With
    End Sub
#End Region
#Region "Surf"
    ''' <summary>
    ''' Draws one face of surf.Block, chosen by GetGlobalSurfDir, in all three views. The temp flag
    ''' is passed unchanged to every helper.
    ''' </summary>
    Public Sub Draw_Surface(ByVal surf As GlbSurface.Surface, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.GetGlobalSurfDir
            Case GlbGeom.SurfDirEnum.X1
                ' The view parallel to the face shows the full rectangle, and this rectangle is
                ' the same for X1 and X2 because the view discards X. The face's own coordinate
                ' (X1 here, X2 in the next case) appears only in the two edge lines.
                DrawRectYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X1, surf.Block.Y2, pen, temp)
                DrawLineXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X1, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.X2
                DrawRectYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X2, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
                DrawLineXZ(surf.Block.X2, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y1
                DrawRectXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y1, pen, temp)
                DrawLineYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y1, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y2
                DrawRectXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
                DrawLineXY(surf.Block.X1, surf.Block.Y2, surf.Block.X2, surf.Block.Y2, pen, temp)
                DrawLineYZ(surf.Block.Y2, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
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
    ''' This is the single-view form of Draw_Surface for the XY view. Z1 and Z2 faces lie parallel
    ''' to the view and draw as the full rectangle. X and Y faces are seen edge-on and draw as one
    ''' line at the face's coordinate.
    ''' </summary>
    Public Sub Draw_SurfaceXY(ByVal surf As GlbSurface.Surface, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.GetGlobalSurfDir
            Case GlbGeom.SurfDirEnum.X1
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X1, surf.Block.Y2, pen, temp)
            Case GlbGeom.SurfDirEnum.X2
                DrawLineXY(surf.Block.X2, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y1
                DrawLineXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y1, pen, temp)
            Case GlbGeom.SurfDirEnum.Y2
                DrawLineXY(surf.Block.X1, surf.Block.Y2, surf.Block.X2, surf.Block.Y2, pen, temp)
            Case GlbGeom.SurfDirEnum.Z1
                DrawRectXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
            Case GlbGeom.SurfDirEnum.Z2
                DrawRectXY(surf.Block.X1, surf.Block.Y1, surf.Block.X2, surf.Block.Y2, pen, temp)
        End Select
    End Sub
    ''' <summary>
    ''' This is the XZ-only form: Y faces draw as a rectangle, and X and Z faces draw as one edge
    ''' line.
    ''' </summary>
    Public Sub Draw_SurfaceXZ(ByVal surf As GlbSurface.Surface, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.GetGlobalSurfDir
            Case GlbGeom.SurfDirEnum.X1
                DrawLineXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X1, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.X2
                DrawLineXZ(surf.Block.X2, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y1
                DrawRectXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Y2
                DrawRectXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.Z1
                DrawLineXZ(surf.Block.X1, surf.Block.Z1, surf.Block.X2, surf.Block.Z1, pen, temp)
            Case GlbGeom.SurfDirEnum.Z2
                DrawLineXZ(surf.Block.X1, surf.Block.Z2, surf.Block.X2, surf.Block.Z2, pen, temp)
        End Select
    End Sub
    ''' <summary>
    ''' This is the YZ-only form: X faces draw as a rectangle, and Y and Z faces draw as one edge
    ''' line.
    ''' </summary>
    Public Sub Draw_SurfaceYZ(ByVal surf As GlbSurface.Surface, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        Select Case surf.GetGlobalSurfDir
            Case GlbGeom.SurfDirEnum.X1
                DrawRectYZ(surf.Block.Y1, surf.Block.Z1, surf.Block.Y2, surf.Block.Z2, pen, temp)
            Case GlbGeom.SurfDirEnum.X2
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
    ''' <summary>
    ''' Chooses the drawing by the runtime type of pln. Each plane type has a single fixed
    ''' coordinate and extents on the other two axes. A Plane that is none of the three types draws
    ''' nothing.
    ''' </summary>
    Public Sub Draw_Plane(ByVal pln As GlbSurface.Plane, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        If TypeOf (pln) Is GlbSurface.XPlane Then
            With CType(pln, GlbSurface.XPlane)
                DrawRectYZ(.Y1, .Z1, .Y2, .Z2, pen, temp)
                ' The arrow runs from the Z2 end to the Z1 end of one vertical side of the
                ' rectangle. Direction Xpos puts it on the Y2 side; any other direction puts it on
                ' the Y1 side.
                If pln.Direction = GlbGeom.PlnDirEnum.Xpos Then
                    DrawArrowYZ(.Y2, .Z2, .Y2, .Z1, pen, temp)
                Else
                    DrawArrowYZ(.Y1, .Z2, .Y1, .Z1, pen, temp)
                End If
                ' In the two side views, the plane collapses to a line at its fixed X.
                DrawLineXY(.X, .Y1, .X, .Y2, pen, temp)
                DrawLineXZ(.X, .Z1, .X, .Z2, pen, temp)
            End With
        ElseIf TypeOf (pln) Is GlbSurface.YPlane Then
            With CType(pln, GlbSurface.YPlane)
                DrawRectXZ(.X1, .Z1, .X2, .Z2, pen, temp)
                ' Unlike the X case, this test checks the negative direction: Yneg puts the arrow
                ' on the X1 side, and anything else puts it on the X2 side.
                If pln.Direction = GlbGeom.PlnDirEnum.Yneg Then
                    DrawArrowXZ(.X1, .Z2, .X1, .Z1, pen, temp)
                Else
                    DrawArrowXZ(.X2, .Z2, .X2, .Z1, pen, temp)
                End If
                DrawLineXY(.X1, .Y, .X2, .Y, pen, temp)
                DrawLineYZ(.Y, .Z1, .Y, .Z2, pen, temp)
            End With
        ElseIf TypeOf (pln) Is GlbSurface.ZPlane Then
            With CType(pln, GlbSurface.ZPlane)
                DrawRectXY(.X1, .Y1, .X2, .Y2, pen, temp)
                ' Zneg puts the arrow on the X2 side, and any other direction puts it on the X1
                ' side. In both cases it runs from Y2 to Y1.
                If pln.Direction = GlbGeom.PlnDirEnum.Zneg Then
                    DrawArrowXY(.X2, .Y2, .X2, .Y1, pen, temp)
                Else
                    DrawArrowXY(.X1, .Y2, .X1, .Y1, pen, temp)
                End If
                DrawLineXZ(.X1, .Z, .X2, .Z, pen, temp)
                DrawLineYZ(.Y1, .Z, .Y2, .Z, pen, temp)
            End With
        End If
    End Sub
#End Region
#Region "Model_Mesh"
    ''' <summary>
    ''' Draws grid lines at the mesh face coordinates of EMod, limited to the view or views named by
    ''' draw2d. Each line spans the model's first-to-last key values on the other axis.
    ''' </summary>
    Public Sub Draw_ModelMesh(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim pen As New Pen(EMod.MeshColor)
        pen.Width = 0.7
        ' Nothing is drawn unless EMod is in MeshModelsDrawn. The pen is still disposed below in
        ' either case.
        If MeshModelsDrawn.Contains(EMod) Then
            ' A Nothing x1fm means no mesh has been built yet. Block_Priority runs first, then
            ' Create_Mesh fills x1fm, x2fm, x3fm and the index limits used by the loops.
            If EMod.MeshProperties.x1fm Is Nothing Then
                EMod.Block_Priority()
                EMod.MeshProperties.Create_Mesh(0, 0, 0, 0, 0)
            End If
            Dim x1s As Double = EMod.FirstXkeyVal
            Dim y1s As Double = EMod.FirstYkeyVal
            Dim z1s As Double = EMod.FirstZkeyVal
            Dim x2s As Double = EMod.LastXkeyVal
            Dim y2s As Double = EMod.LastYkeyVal
            Dim z2s As Double = EMod.LastZkeyVal
            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                ' The loops run from 0 to imax, jmax or kmax inclusive, so each face array must
                ' hold at least limit+1 entries. Example: if imax=2 and x1fm={0,1,3}, the XY view
                ' gets three lines at x=0, 1 and 3, running from y1s to y2s.
                For i As Integer = 0 To EMod.MeshProperties.imax
                    DrawLineXY(EMod.MeshProperties.x1fm(i), y1s, EMod.MeshProperties.x1fm(i), y2s, pen, False)
                Next
                For j As Integer = 0 To EMod.MeshProperties.jmax
                    DrawLineXY(x1s, EMod.MeshProperties.x2fm(j), x2s, EMod.MeshProperties.x2fm(j), pen, False)
                Next
            End If
            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                For i As Integer = 0 To EMod.MeshProperties.imax
                    DrawLineXZ(EMod.MeshProperties.x1fm(i), z1s, EMod.MeshProperties.x1fm(i), z2s, pen, False)
                Next
                For k As Integer = 0 To EMod.MeshProperties.kmax
                    DrawLineXZ(x1s, EMod.MeshProperties.x3fm(k), x2s, EMod.MeshProperties.x3fm(k), pen, False)
                Next
            End If
            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                For j As Integer = 0 To EMod.MeshProperties.jmax
                    DrawLineYZ(EMod.MeshProperties.x2fm(j), z1s, EMod.MeshProperties.x2fm(j), z2s, pen, False)
                Next
                For k As Integer = 0 To EMod.MeshProperties.kmax
                    DrawLineYZ(y1s, EMod.MeshProperties.x3fm(k), y2s, EMod.MeshProperties.x3fm(k), pen, False)
                Next
            End If
        End If
        pen.Dispose()
    End Sub
#End Region
#Region "KeyPlanes"
    ''' <summary>
    ''' Marks two key positions as full-length lines across the model extent, in the two views that
    ''' contain the named axis. The value of both keys is read from XK, whichever axis is chosen.
    ''' </summary>
    Public Sub Draw_KeyPlanes(ByVal key1 As GlbKey.Key, ByVal key2 As GlbKey.Key, ByVal dir As String)
        Dim pen As New Pen(Color.Blue)
        With EMod
            ' The comparison ignores case, so "x" and "X" both match. Any dir other than X or Y is
            ' drawn as Z.
            If dir.ToUpper = "X" Then
                DrawLineXY(key1.XK, .LastYkeyVal, key1.XK, .FirstYkeyVal, pen)
                DrawLineXY(key2.XK, .LastYkeyVal, key2.XK, .FirstYkeyVal, pen)
                DrawLineXZ(key1.XK, .LastZkeyVal, key1.XK, .FirstZkeyVal, pen)
                DrawLineXZ(key2.XK, .LastZkeyVal, key2.XK, .FirstZkeyVal, pen)
            ElseIf dir.ToUpper = "Y" Then
                DrawLineXY(.LastXkeyVal, key1.XK, .FirstXkeyVal, key1.XK, pen)
                DrawLineXY(.LastXkeyVal, key2.XK, .FirstXkeyVal, key2.XK, pen)
                DrawLineYZ(key1.XK, .LastZkeyVal, key1.XK, .FirstZkeyVal, pen)
                DrawLineYZ(key2.XK, .LastZkeyVal, key2.XK, .FirstZkeyVal, pen)
            Else
                ' In the Z case, each key becomes a horizontal line at its value, spanning the
                ' full X extent in the XZ view and the full Y extent in the YZ view.
                DrawLineXZ(.LastXkeyVal, key1.XK, .FirstXkeyVal, key1.XK, pen)
                DrawLineXZ(.LastXkeyVal, key2.XK, .FirstXkeyVal, key2.XK, pen)
                DrawLineYZ(.LastYkeyVal, key1.XK, .FirstYkeyVal, key1.XK, pen)
                DrawLineYZ(.LastYkeyVal, key2.XK, .FirstYkeyVal, key2.XK, pen)
            End If
        End With
        pen.Dispose()
    End Sub
#End Region
End Module
