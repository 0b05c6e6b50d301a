' Draws the on-screen marker for one heat flux boundary condition: an outline, plus rows of short
' arrow segments spaced along its edges in two of the three orthographic views. The single routine
' picks one of two layouts from hflux.PlaneSW. A value of 1 means a flat plane with a PlnDirEnum
' direction, drawn from the flux's own X1..Z2 box. Any other value walks hflux.TSurfaces and draws
' each included block face from that block's coordinates. Model coordinates pass through the
' getXYx/getXYy, getXZx/getXZz and getYZy/getYZz converters first, so Marker_Length and
' Marker_Step are added to converted values, not to model coordinates. RefreshGraphics is called
' once after everything has been drawn.
Partial Module GlbDrawE

    ''' <summary>
    ''' Renders hflux with the model highlight colour; temp is not inspected here and is only
    ''' forwarded unchanged to every DrawRect*, DrawLine*, Draw_Surface and Arr_* call, defaulting
    ''' to True when the caller omits it.
    ''' </summary>
    Public Sub Draw_HFlux(ByVal hflux As BCHeatFlux.HeatFlux, Optional ByVal temp As Boolean = True)

        ' Returning before the Using block means no pen is created and RefreshGraphics is not
        ' called when drawing is switched off globally.
        If GlbDefinition.User.DontDraw = True Then Exit Sub

        Dim col As Drawing.Color = GlbModelE.EMod.HighlightColor
        ' The Using block disposes the pen on every exit path, including the exception thrown for
        ' an unknown direction further down.
        Using pen As New Drawing.Pen(col)
        pen.Width = 2

        Dim X1, Y1, Z1 As Single
        Dim X2, Y2, Z2 As Single
        ' Marker_Length is how far the tail of each arrow segment sits from the edge it points at,
        ' and Marker_Step is the spacing between neighbouring segments; both are applied after
        ' coordinate conversion.
        Dim Marker_Length As Single = 20
        Dim Marker_Step As Single = 10

        ' PlaneSW = 1 selects the plane layout, which uses the flux's own box; every other value
        ' falls to the surface layout below, which ignores the box and uses the blocks behind each
        ' surface.
        If hflux.PlaneSW = 1 Then
            'Draw arrows
            Select Case hflux.Direction

                ' For an X-facing plane, the full rectangle is drawn in the YZ view, where the
                ' plane is seen face on; in the XY and XZ views it is seen edge on, so only a line
                ' is drawn and the arrows are lined up along that line.
                Case GlbGeom.PlnDirEnum.Xneg
                    DrawRectYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, pen, temp)
                    DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, pen, temp)
                    DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, pen, temp)

                    Dim len As Integer
                    ' The difference of two converted Single values is stored in an Integer, so it
                    ' is rounded to a whole number. The Y1 minus Y2 order here means the loop
                    ' below only runs when getXYy(Y1) is at least getXYy(Y2); otherwise it runs
                    ' zero times and only the closing arrow is drawn.
                    len = (getXYy(hflux.Y1) - getXYy(hflux.Y2))
                    ' Segments are placed at offsets 0, Marker_Step, 2*Marker_Step and so on,
                    ' walking down from the Y1 edge; for example, len = 35 gives segments at 0,
                    ' 10, 20 and 30. Each segment runs from X1 + Marker_Length to X1, so the
                    ' second point always lies on the plane's line.
                    For ii = 0 To len Step Marker_Step
                        X1 = getXYx(hflux.X1) + Marker_Length
                        Y1 = getXYy(hflux.Y1) - ii
                        X2 = getXYx(hflux.X1)
                        Y2 = getXYy(hflux.Y1) - ii
                        Arr_xy(X1, Y1, X2, Y2, col, temp)

                    Next
                    ' The loop stops at the last multiple of Marker_Step, so this extra segment
                    ' pins an arrow exactly at the Y2 end; with len = 35 it lands at 35. When len
                    ' is an exact multiple, it repeats the last loop segment.
                    X1 = getXYx(hflux.X1) + Marker_Length
                    Y1 = getXYy(hflux.Y2)
                    X2 = getXYx(hflux.X1)
                    Y2 = getXYy(hflux.Y2)
                    Arr_xy(X1, Y1, X2, Y2, col, temp)


                    ' Same pattern in the XZ view, walking from Z1 toward Z2. Because the Z1 minus
                    ' Z2 order is used, the loop runs only when getXZz(Z1) is at least getXZz(Z2).
                    len = (getXZz(hflux.Z1) - getXZz(hflux.Z2))
                    For ii = 0 To len Step Marker_Step
                        X1 = getXZx(hflux.X1) + Marker_Length
                        Z1 = getXZz(hflux.Z1) - ii
                        X2 = getXZx(hflux.X1)
                        Z2 = getXZz(hflux.Z1) - ii
                        Arr_xz(X1, Z1, X2, Z2, col, temp)

                    Next
                    X1 = getXZx(hflux.X1) + Marker_Length
                    Z1 = getXZz(hflux.Z2)
                    X2 = getXZx(hflux.X1)
                    Z2 = getXZz(hflux.Z2)
                    Arr_xz(X1, Z1, X2, Z2, col, temp)


                ' A Y-facing plane is drawn full size in the XZ view and edge on in the XY and YZ
                ' views; the arrows now run across X in the XY view and across Z in the YZ view,
                ' with the tails offset in Y.
                Case GlbGeom.PlnDirEnum.Yneg
                    DrawRectXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, pen, temp)
                    DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, pen, temp)
                    DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, pen, temp)

                    Dim len As Integer
                    ' Here the X2 minus X1 order is used, so segments step upward from X1, and the
                    ' loop is skipped when getXYx(X2) is below getXYx(X1).
                    len = (getXYx(hflux.X2) - getXYx(hflux.X1))
                    For ii = 0 To len Step Marker_Step
                        X1 = getXYx(hflux.X1) + ii
                        Y1 = getXYy(hflux.Y1) - Marker_Length
                        X2 = getXYx(hflux.X1) + ii
                        Y2 = getXYy(hflux.Y1)
                        Arr_xy(X1, Y1, X2, Y2, col, temp)

                    Next
                    X1 = getXYx(hflux.X2)
                    Y1 = getXYy(hflux.Y1) - Marker_Length
                    X2 = getXYx(hflux.X2)
                    Y2 = getXYy(hflux.Y1)
                    Arr_xy(X1, Y1, X2, Y2, col, temp)


                    ' In the YZ view the tail is offset by +Marker_Length in Y, while in the XY
                    ' view above it was -Marker_Length. This matches the opposite orders in which
                    ' the two views take their Y differences elsewhere in this routine (Y1 minus
                    ' Y2 for getXYy, Y2 minus Y1 for getYZy).
                    len = (getYZz(hflux.Z1) - getYZz(hflux.Z2))
                    For ii = 0 To len Step Marker_Step
                        Y1 = getYZy(hflux.Y1) + Marker_Length
                        Z1 = getYZz(hflux.Z1) - ii
                        Y2 = getYZy(hflux.Y1)
                        Z2 = getYZz(hflux.Z1) - ii
                        Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                    Next
                    Y1 = getYZy(hflux.Y1) + Marker_Length
                    Z1 = getYZz(hflux.Z2)
                    Y2 = getYZy(hflux.Y1)
                    Z2 = getYZz(hflux.Z2)
                    Arr_yz(Y1, Z1, Y2, Z2, col, temp)


                ' A Z-facing plane is drawn full size in the XY view and edge on in the XZ and YZ
                ' views; the tails sit Marker_Length below the converted Z1 in both views.
                Case GlbGeom.PlnDirEnum.Zneg
                    DrawRectXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, pen, temp)
                    DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, pen, temp)
                    DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, pen, temp)

                    Dim len As Integer
                    len = (getXZx(hflux.X2) - getXZx(hflux.X1))
                    For ii = 0 To len Step Marker_Step
                        X1 = getXZx(hflux.X1) + ii
                        Z1 = getXZz(hflux.Z1) - Marker_Length
                        X2 = getXZx(hflux.X1) + ii
                        Z2 = getXZz(hflux.Z1)
                        Arr_xz(X1, Z1, X2, Z2, col, temp)

                    Next
                    X1 = getXZx(hflux.X2)
                    Z1 = getXZz(hflux.Z1) - Marker_Length
                    X2 = getXZx(hflux.X2)
                    Z2 = getXZz(hflux.Z1)
                    Arr_xz(X1, Z1, X2, Z2, col, temp)

                    ' The YZ view walks Y upward from Y1 using Y2 minus Y1, unlike the Xneg and
                    ' Xpos cases, which walk the XY view's Y downward using Y1 minus Y2.
                    len = (getYZy(hflux.Y2) - getYZy(hflux.Y1))
                    For ii = 0 To len Step Marker_Step
                        Y1 = getYZy(hflux.Y1) + ii
                        Z1 = getYZz(hflux.Z1) - Marker_Length
                        Y2 = getYZy(hflux.Y1) + ii
                        Z2 = getYZz(hflux.Z1)
                        Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                    Next
                    Y1 = getYZy(hflux.Y2)
                    Z1 = getYZz(hflux.Z1) - Marker_Length
                    Y2 = getYZy(hflux.Y2)
                    Z2 = getYZz(hflux.Z1)
                    Arr_yz(Y1, Z1, Y2, Z2, col, temp)


                ' Xpos mirrors Xneg step for step; the only change is that every tail is placed at
                ' X1 - Marker_Length instead of X1 + Marker_Length, which reverses the side the
                ' arrows come from.
                Case GlbGeom.PlnDirEnum.Xpos
                    DrawRectYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, pen, temp)
                    DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, pen, temp)
                    DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, pen, temp)

                    Dim len As Integer
                    len = (getXYy(hflux.Y1) - getXYy(hflux.Y2))
                    For ii = 0 To len Step Marker_Step
                        X1 = getXYx(hflux.X1) - Marker_Length
                        Y1 = getXYy(hflux.Y1) - ii
                        X2 = getXYx(hflux.X1)
                        Y2 = getXYy(hflux.Y1) - ii
                        Arr_xy(X1, Y1, X2, Y2, col, temp)

                    Next
                    X1 = getXYx(hflux.X1) - Marker_Length
                    Y1 = getXYy(hflux.Y2)
                    X2 = getXYx(hflux.X1)
                    Y2 = getXYy(hflux.Y2)
                    Arr_xy(X1, Y1, X2, Y2, col, temp)

                    len = (getXZz(hflux.Z1) - getXZz(hflux.Z2))
                    For ii = 0 To len Step Marker_Step
                        X1 = getXZx(hflux.X1) - Marker_Length
                        Z1 = getXZz(hflux.Z1) - ii
                        X2 = getXZx(hflux.X1)
                        Z2 = getXZz(hflux.Z1) - ii
                        Arr_xz(X1, Z1, X2, Z2, col, temp)

                    Next
                    X1 = getXZx(hflux.X1) - Marker_Length
                    Z1 = getXZz(hflux.Z2)
                    X2 = getXZx(hflux.X1)
                    Z2 = getXZz(hflux.Z2)
                    Arr_xz(X1, Z1, X2, Z2, col, temp)


                ' Ypos mirrors Yneg with every Marker_Length offset negated: +Marker_Length in the
                ' XY view and -Marker_Length in the YZ view.
                Case GlbGeom.PlnDirEnum.Ypos
                    DrawRectXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, pen, temp)
                    DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, pen, temp)
                    DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, pen, temp)

                    Dim len As Integer
                    len = (getXYx(hflux.X2) - getXYx(hflux.X1))
                    For ii = 0 To len Step Marker_Step
                        X1 = getXYx(hflux.X1) + ii
                        Y1 = getXYy(hflux.Y1) + Marker_Length
                        X2 = getXYx(hflux.X1) + ii
                        Y2 = getXYy(hflux.Y1)
                        Arr_xy(X1, Y1, X2, Y2, col, temp)

                    Next
                    X1 = getXYx(hflux.X2)
                    Y1 = getXYy(hflux.Y1) + Marker_Length
                    X2 = getXYx(hflux.X2)
                    Y2 = getXYy(hflux.Y1)
                    Arr_xy(X1, Y1, X2, Y2, col, temp)

                    ' The Y1 and Z ends used by Yneg are used here too; only the tail side
                    ' differs.
                    len = (getYZz(hflux.Z1) - getYZz(hflux.Z2))
                    For ii = 0 To len Step Marker_Step
                        Y1 = getYZy(hflux.Y1) - Marker_Length
                        Z1 = getYZz(hflux.Z1) - ii
                        Y2 = getYZy(hflux.Y1)
                        Z2 = getYZz(hflux.Z1) - ii
                        Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                    Next
                    Y1 = getYZy(hflux.Y1) - Marker_Length
                    Z1 = getYZz(hflux.Z2)
                    Y2 = getYZy(hflux.Y1)
                    Z2 = getYZz(hflux.Z2)
                    Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                ' Zpos mirrors Zneg, with tails at Z1 + Marker_Length in both the XZ and YZ views.
                Case GlbGeom.PlnDirEnum.Zpos
                    DrawRectXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, pen, temp)
                    DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, pen, temp)
                    DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, pen, temp)

                    Dim len As Integer
                    len = (getXZx(hflux.X2) - getXZx(hflux.X1))
                    For ii = 0 To len Step Marker_Step
                        X1 = getXZx(hflux.X1) + ii
                        Z1 = getXZz(hflux.Z1) + Marker_Length
                        X2 = getXZx(hflux.X1) + ii
                        Z2 = getXZz(hflux.Z1)
                        Arr_xz(X1, Z1, X2, Z2, col, temp)

                    Next
                    X1 = getXZx(hflux.X2)
                    Z1 = getXZz(hflux.Z1) + Marker_Length
                    X2 = getXZx(hflux.X2)
                    Z2 = getXZz(hflux.Z1)
                    Arr_xz(X1, Z1, X2, Z2, col, temp)

                    len = (getYZy(hflux.Y2) - getYZy(hflux.Y1))
                    For ii = 0 To len Step Marker_Step
                        Y1 = getYZy(hflux.Y1) + ii
                        Z1 = getYZz(hflux.Z1) + Marker_Length
                        Y2 = getYZy(hflux.Y1) + ii
                        Z2 = getYZz(hflux.Z1)
                        Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                    Next
                    Y1 = getYZy(hflux.Y2)
                    Z1 = getYZz(hflux.Z1) + Marker_Length
                    Y2 = getYZy(hflux.Y2)
                    Z2 = getYZz(hflux.Z1)
                    Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                ' Any direction other than the six handled above stops drawing with an exception.
                ' Nothing has been drawn in this branch by that point, and the pen is still
                ' released by the enclosing Using.
                Case Else
                    Throw New Exception("Invalid Direction of Heat Flux")

            End Select

        Else

            ' Surface layout: each surface gets its own outline and arrows, placed on whichever
            ' face of its block the surface lies on.
            For Each surf As GlbSurface.Surface In hflux.TSurfaces

                ' Surfaces whose block's solid is excluded are skipped entirely, with no outline
                ' and no arrows.
                If Not surf.Block.Solid.Include Then Continue For
                ' The outline is drawn before the arrows for every included surface, including
                ' surfaces whose direction matches none of the cases below.
                Draw_Surface(surf, pen, temp)


                ' This Select has no Case Else, so a surface with any other global direction keeps
                ' its outline but gets no arrows, with no error raised.
                Select Case surf.GetGlobalDirection

                    Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                        ' For the X2 face the tails sit at the block's X2 plus Marker_Length, the
                        ' same offset the Xneg plane uses; the X1 face below uses minus
                        ' Marker_Length, like Xpos. The Y and Z runs span the block's full extent.
                        If surf.GetGlobalDirection = GlbGeom.SurfDirEnum.X2 Then
                            Dim len As Integer
                            len = (getXYy(surf.Block.Y1) - getXYy(surf.Block.Y2))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXYx(surf.Block.X2) + Marker_Length
                                Y1 = getXYy(surf.Block.Y1) - ii
                                X2 = getXYx(surf.Block.X2)
                                Y2 = getXYy(surf.Block.Y1) - ii
                                Arr_xy(X1, Y1, X2, Y2, col, temp)

                            Next
                            X1 = getXYx(surf.Block.X2) + Marker_Length
                            Y1 = getXYy(surf.Block.Y2)
                            X2 = getXYx(surf.Block.X2)
                            Y2 = getXYy(surf.Block.Y2)
                            Arr_xy(X1, Y1, X2, Y2, col, temp)


                            len = (getXZz(surf.Block.Z1) - getXZz(surf.Block.Z2))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXZx(surf.Block.X2) + Marker_Length
                                Z1 = getXZz(surf.Block.Z1) - ii
                                X2 = getXZx(surf.Block.X2)
                                Z2 = getXZz(surf.Block.Z1) - ii
                                Arr_xz(X1, Z1, X2, Z2, col, temp)

                            Next
                            X1 = getXZx(surf.Block.X2) + Marker_Length
                            Z1 = getXZz(surf.Block.Z2)
                            X2 = getXZx(surf.Block.X2)
                            Z2 = getXZz(surf.Block.Z2)
                            Arr_xz(X1, Z1, X2, Z2, col, temp)

                        Else
                            ' X1 face: same spans as the X2 branch, but anchored on the block's X1
                            ' with the tail at X1 - Marker_Length.
                            Dim len As Integer
                            len = (getXYy(surf.Block.Y1) - getXYy(surf.Block.Y2))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXYx(surf.Block.X1) - Marker_Length
                                Y1 = getXYy(surf.Block.Y1) - ii
                                X2 = getXYx(surf.Block.X1)
                                Y2 = getXYy(surf.Block.Y1) - ii
                                Arr_xy(X1, Y1, X2, Y2, col, temp)

                            Next
                            X1 = getXYx(surf.Block.X1) - Marker_Length
                            Y1 = getXYy(surf.Block.Y2)
                            X2 = getXYx(surf.Block.X1)
                            Y2 = getXYy(surf.Block.Y2)
                            Arr_xy(X1, Y1, X2, Y2, col, temp)

                            len = (getXZz(surf.Block.Z1) - getXZz(surf.Block.Z2))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXZx(surf.Block.X1) - Marker_Length
                                Z1 = getXZz(surf.Block.Z1) - ii
                                X2 = getXZx(surf.Block.X1)
                                Z2 = getXZz(surf.Block.Z1) - ii
                                Arr_xz(X1, Z1, X2, Z2, col, temp)

                            Next
                            X1 = getXZx(surf.Block.X1) - Marker_Length
                            Z1 = getXZz(surf.Block.Z2)
                            X2 = getXZx(surf.Block.X1)
                            Z2 = getXZz(surf.Block.Z2)
                            Arr_xz(X1, Z1, X2, Z2, col, temp)
                        End If

                    Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                        ' Y2 face: the tail offset is -Marker_Length in the XY view and
                        ' +Marker_Length in the YZ view, the same pair the Yneg plane uses,
                        ' anchored on the block's Y2.
                        If surf.GetGlobalDirection = GlbGeom.SurfDirEnum.Y2 Then
                            Dim len As Integer
                            len = (getXYx(surf.Block.X2) - getXYx(surf.Block.X1))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXYx(surf.Block.X1) + ii
                                Y1 = getXYy(surf.Block.Y2) - Marker_Length
                                X2 = getXYx(surf.Block.X1) + ii
                                Y2 = getXYy(surf.Block.Y2)
                                Arr_xy(X1, Y1, X2, Y2, col, temp)

                            Next
                            X1 = getXYx(surf.Block.X2)
                            Y1 = getXYy(surf.Block.Y2) - Marker_Length
                            X2 = getXYx(surf.Block.X2)
                            Y2 = getXYy(surf.Block.Y2)
                            Arr_xy(X1, Y1, X2, Y2, col, temp)

                            len = (getYZz(surf.Block.Z1) - getYZz(surf.Block.Z2))
                            For ii = 0 To len Step Marker_Step
                                Y1 = getYZy(surf.Block.Y2) + Marker_Length
                                Z1 = getYZz(surf.Block.Z1) - ii
                                Y2 = getYZy(surf.Block.Y2)
                                Z2 = getYZz(surf.Block.Z1) - ii
                                Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                            Next
                            Y1 = getYZy(surf.Block.Y2) + Marker_Length
                            Z1 = getYZz(surf.Block.Z2)
                            Y2 = getYZy(surf.Block.Y2)
                            Z2 = getYZz(surf.Block.Z2)
                            Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                        Else
                            ' Y1 face: anchored on the block's Y1, with both offsets reversed
                            ' relative to the Y2 branch, matching the Ypos plane.
                            Dim len As Integer
                            len = (getXYx(surf.Block.X2) - getXYx(surf.Block.X1))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXYx(surf.Block.X1) + ii
                                Y1 = getXYy(surf.Block.Y1) + Marker_Length
                                X2 = getXYx(surf.Block.X1) + ii
                                Y2 = getXYy(surf.Block.Y1)
                                Arr_xy(X1, Y1, X2, Y2, col, temp)

                            Next
                            X1 = getXYx(surf.Block.X2)
                            Y1 = getXYy(surf.Block.Y1) + Marker_Length
                            X2 = getXYx(surf.Block.X2)
                            Y2 = getXYy(surf.Block.Y1)
                            Arr_xy(X1, Y1, X2, Y2, col, temp)

                            len = (getYZz(surf.Block.Z1) - getYZz(surf.Block.Z2))
                            For ii = 0 To len Step Marker_Step
                                Y1 = getYZy(surf.Block.Y1) - Marker_Length
                                Z1 = getYZz(surf.Block.Z1) - ii
                                Y2 = getYZy(surf.Block.Y1)
                                Z2 = getYZz(surf.Block.Z1) - ii
                                Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                            Next
                            Y1 = getYZy(surf.Block.Y1) - Marker_Length
                            Z1 = getYZz(surf.Block.Z2)
                            Y2 = getYZy(surf.Block.Y1)
                            Z2 = getYZz(surf.Block.Z2)
                            Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                        End If

                    Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                        ' Z2 face: anchored on the block's Z2, with tails at Z2 - Marker_Length in
                        ' both the XZ and YZ views, like the Zneg plane.
                        If surf.GetGlobalDirection = GlbGeom.SurfDirEnum.Z2 Then
                            Dim len As Integer
                            len = (getXZx(surf.Block.X2) - getXZx(surf.Block.X1))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXZx(surf.Block.X1) + ii
                                Z1 = getXZz(surf.Block.Z2) - Marker_Length
                                X2 = getXZx(surf.Block.X1) + ii
                                Z2 = getXZz(surf.Block.Z2)
                                Arr_xz(X1, Z1, X2, Z2, col, temp)

                            Next
                            X1 = getXZx(surf.Block.X2)
                            Z1 = getXZz(surf.Block.Z2) - Marker_Length
                            X2 = getXZx(surf.Block.X2)
                            Z2 = getXZz(surf.Block.Z2)
                            Arr_xz(X1, Z1, X2, Z2, col, temp)

                            len = (getYZy(surf.Block.Y2) - getYZy(surf.Block.Y1))
                            For ii = 0 To len Step Marker_Step
                                Y1 = getYZy(surf.Block.Y1) + ii
                                Z1 = getYZz(surf.Block.Z2) - Marker_Length
                                Y2 = getYZy(surf.Block.Y1) + ii
                                Z2 = getYZz(surf.Block.Z2)
                                Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                            Next
                            Y1 = getYZy(surf.Block.Y2)
                            Z1 = getYZz(surf.Block.Z2) - Marker_Length
                            Y2 = getYZy(surf.Block.Y2)
                            Z2 = getYZz(surf.Block.Z2)
                            Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                        Else
                            ' Z1 face: anchored on the block's Z1, with tails at Z1 +
                            ' Marker_Length, like the Zpos plane; the X and Y runs again cover the
                            ' block's full width.
                            Dim len As Integer
                            len = (getXZx(surf.Block.X2) - getXZx(surf.Block.X1))
                            For ii = 0 To len Step Marker_Step
                                X1 = getXZx(surf.Block.X1) + ii
                                Z1 = getXZz(surf.Block.Z1) + Marker_Length
                                X2 = getXZx(surf.Block.X1) + ii
                                Z2 = getXZz(surf.Block.Z1)
                                Arr_xz(X1, Z1, X2, Z2, col, temp)

                            Next
                            X1 = getXZx(surf.Block.X2)
                            Z1 = getXZz(surf.Block.Z1) + Marker_Length
                            X2 = getXZx(surf.Block.X2)
                            Z2 = getXZz(surf.Block.Z1)
                            Arr_xz(X1, Z1, X2, Z2, col, temp)

                            len = (getYZy(surf.Block.Y2) - getYZy(surf.Block.Y1))
                            For ii = 0 To len Step Marker_Step
                                Y1 = getYZy(surf.Block.Y1) + ii
                                Z1 = getYZz(surf.Block.Z1) + Marker_Length
                                Y2 = getYZy(surf.Block.Y1) + ii
                                Z2 = getYZz(surf.Block.Z1)
                                Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                            Next
                            Y1 = getYZy(surf.Block.Y2)
                            Z1 = getYZz(surf.Block.Z1) + Marker_Length
                            Y2 = getYZy(surf.Block.Y2)
                            Z2 = getYZz(surf.Block.Z1)
                            Arr_yz(Y1, Z1, Y2, Z2, col, temp)

                        End If

                End Select

            Next

        End If

        ' A single refresh follows all rectangles, lines and arrows in either layout, rather than
        ' one refresh per drawing call.
        RefreshGraphics()
        End Using

    End Sub

End Module
