Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports System.Runtime.InteropServices

Partial Module GlbDraw

    ' deals with selections


    ''' <summary>
    ''' Returns the visible, included link that isLinkCloser ranks nearest to the click, measured in
    ''' the plane named by coords. A node end uses the node's position, an XYZ end uses the link's
    ''' own coordinates, and a surface end uses the surface midpoint.
    ''' </summary>
    Public Function getClosestLink(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String) As GlbLink.Link

        ' With no links at all there is nothing to test. Hidden or excluded links are skipped
        ' below, so Nothing can also be returned when links exist.
        If GlbModel.CMod.Links.Count = 0 Then
            Return Nothing
        End If

        Dim ClosestLink As GlbLink.Link = Nothing
        Dim link As GlbLink.Link
        ' The same minCoord is passed to every isLinkCloser call across all links and surfaces.
        ' ClosestLink ends up as the last link for which isLinkCloser returned True. For the
        ' result to be the nearest link, isLinkCloser must answer True only when a candidate beats
        ' every earlier one.
        Dim minCoord As Double = -1  ' initialize to -1 -> indicates that there there are no coordinates
        ' save the first point that is encountered
        Dim xSave, ySave, zSave As Double
        Dim s1, s2 As GlbSurface.Surface
        Dim x1, y1, z1 As Single

        ' Only "XY", "XZ" and "YZ" are handled. Any other value skips every branch and returns
        ' Nothing. In each branch the click coordinate outside the plane is ignored: z for XY, y
        ' for XZ and x for YZ.
        If coords = "XY" Then
            For Each link In GlbModel.CMod.Links.Values
                ' only check links that are not hidden
                If link.Include AndAlso Not link.Hidden Then

                    If link.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from xyz to xyz
                            If isLinkCloser(x, y, link.X1, link.Y1, link.X2, link.Y2, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from xyz to node
                            If isLinkCloser(x, y, link.X1, link.Y1, link.Node2.X, link.Node2.Y, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from xyz to surface2
                            For Each s1 In link.Surfaces2
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    ' A surface end is represented by the midpoint of each surface
                                    ' in this view. A link is therefore tested once per included
                                    ' surface, or once per surface pair when both ends are
                                    ' surfaces, and it can be chosen through any of them. Surfaces
                                    ' of solids with Include off are skipped; if none remain, the
                                    ' link cannot be picked.
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    If isLinkCloser(x, y, link.X1, link.Y1, xSave, ySave, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        End If

                    ElseIf link.AppReg1 = GlbLink.LnkAR1Enum.Node Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from Node1 to xyz
                            If isLinkCloser(x, y, link.Node1.X, link.Node1.Y, link.X2, link.Y2, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from Node1 to Node2
                            If isLinkCloser(x, y, link.Node1.X, link.Node1.Y, link.Node2.X, link.Node2.Y, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from Node1 to a surface2
                            For Each s1 In link.Surfaces2
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    If isLinkCloser(x, y, link.Node1.X, link.Node1.Y, xSave, ySave, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        End If

                    ElseIf link.AppReg1 = GlbLink.LnkAR1Enum.Surface Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from surface1 to xyz
                            For Each s1 In link.Surfaces1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(x, y, xSave, ySave, link.X2, link.Y2, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from surface1 to Node2
                            For Each s1 In link.Surfaces1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(x, y, xSave, ySave, link.Node2.X, link.Node2.Y, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from surface1 to Surface2
                            For Each s1 In link.Surfaces1
                                ' check all surfaces of surfaces 1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    For Each s2 In link.Surfaces2
                                        ' check all surfaces of surfaces 2
                                        ' only check surfaces of solids that are deemed includible
                                        If s2.Block.Solid.Include Then
                                            ' The second surface's midpoint goes into x1, y1, z1
                                            ' so that the first surface's midpoint in xSave,
                                            ' ySave, zSave stays unchanged for the whole inner
                                            ' loop.
                                            s2.getSurfaceMidPt(coords, x1, y1, z1)
                                            If isLinkCloser(x, y, xSave, ySave, x1, y1, minCoord) Then
                                                ClosestLink = link
                                            End If
                                        End If
                                    Next s2
                                End If
                            Next s1
                        End If

                    End If
                End If
            Next link
        ElseIf coords = "XZ" Then
            For Each link In GlbModel.CMod.Links.Values
                ' only check links that are not hidden
                If link.Include AndAlso Not link.Hidden Then

                    If link.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from xyz to xyz
                            If isLinkCloser(x, z, link.X1, link.Z1, link.X2, link.Z2, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from xyz to node
                            If isLinkCloser(x, z, link.X1, link.Z1, link.Node2.X, link.Node2.Z, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from xyz to surface2
                            For Each s1 In link.Surfaces2
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(x, z, link.X1, link.Z1, xSave, zSave, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        End If

                    ElseIf link.AppReg1 = GlbLink.LnkAR1Enum.Node Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from Node1 to xyz
                            If isLinkCloser(x, z, link.X2, link.Z2, link.Node1.X, link.Node1.Z, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from Node1 to Node2
                            If isLinkCloser(x, z, link.Node1.X, link.Node1.Z, link.Node2.X, link.Node2.Z, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from Node1 to surface2
                            For Each s1 In link.Surfaces2
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(x, z, xSave, zSave, link.Node1.X, link.Node1.Z, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        End If

                    ElseIf link.AppReg1 = GlbLink.LnkAR1Enum.Surface Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from surface1 to xyz
                            For Each s1 In link.Surfaces1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(x, z, link.X2, link.Z2, xSave, zSave, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from surface1 to Node2
                            For Each s1 In link.Surfaces1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(x, z, link.Node2.X, link.Node2.Z, xSave, zSave, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from surface1 to Surface2
                            For Each s1 In link.Surfaces1
                                ' check all surfaces of surfaces 1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    For Each s2 In link.Surfaces2
                                        ' get surfaces of solids that are deemed includible
                                        If s2.Block.Solid.Include Then
                                            ' check all surfaces of surfaces 2
                                            s2.getSurfaceMidPt(coords, x1, y1, z1)
                                            If isLinkCloser(x, z, x1, z1, xSave, zSave, minCoord) Then
                                                ClosestLink = link
                                            End If
                                        End If
                                    Next s2
                                End If
                            Next s1
                        End If

                    End If
                End If
            Next link
        ElseIf coords = "YZ" Then


            For Each link In GlbModel.CMod.Links.Values
                ' only check links that are not hidden
                If link.Include AndAlso Not link.Hidden Then

                    If link.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from xyz to xyz
                            If isLinkCloser(y, z, link.Y1, link.Z1, link.Y2, link.Z2, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from xyz to node
                            If isLinkCloser(y, z, link.Y1, link.Z1, link.Node2.Y, link.Node2.Z, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from xyz to surface2
                            For Each s1 In link.Surfaces2
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(y, z, link.Y1, link.Z1, ySave, zSave, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        End If

                    ElseIf link.AppReg1 = GlbLink.LnkAR1Enum.Node Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from Node1 to xyz
                            If isLinkCloser(y, z, link.Node1.Y, link.Node1.Z, link.Y2, link.Z2, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from Node1 to Node2
                            If isLinkCloser(y, z, link.Node1.Y, link.Node1.Z, link.Node2.Y, link.Node2.Z, minCoord) Then
                                ClosestLink = link
                            End If

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from Node1 to surface
                            For Each s1 In link.Surfaces2
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(y, z, link.Node1.Y, link.Node1.Z, ySave, zSave, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        End If

                    ElseIf link.AppReg1 = GlbLink.LnkAR1Enum.Surface Then

                        If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' from surface1 to xyz
                            For Each s1 In link.Surfaces1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(y, z, ySave, zSave, link.Y2, link.Z2, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            ' from surface1 to Node2
                            For Each s1 In link.Surfaces1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    ' check if the link is closer
                                    If isLinkCloser(y, z, ySave, zSave, link.Node2.Y, link.Node2.Z, minCoord) Then
                                        ClosestLink = link
                                    End If
                                End If
                            Next s1

                        ElseIf link.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' from surface1 to Surface2
                            For Each s1 In link.Surfaces1
                                ' check all surfaces of surfaces 1
                                ' only check surfaces of solids that are deemed includible
                                If s1.Block.Solid.Include Then
                                    s1.getSurfaceMidPt(coords, xSave, ySave, zSave)
                                    For Each s2 In link.Surfaces2
                                        ' only check surfaces of solids that are deemed includible
                                        If s2.Block.Solid.Include Then
                                            ' check all surfaces of surfaces 2
                                            s2.getSurfaceMidPt(coords, x1, y1, z1)
                                            If isLinkCloser(y, z, ySave, zSave, y1, z1, minCoord) Then
                                                ClosestLink = link
                                            End If
                                        End If
                                    Next s2
                                End If
                            Next s1
                        End If

                    End If
                End If
            Next link

        End If

        ' Nothing comes back when no visible, included link passed the test, or when coords is not
        ' a known plane.
        Return ClosestLink

    End Function
    

    ''' <summary>
    ''' Selects the link nearest the click in the view named by coords.
    ''' </summary>
    Public Sub Click_Link(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        ' first, find the closest link
        Dim closestLink As GlbLink.Link = getClosestLink(x, y, z, coords)

        ' now select the link - if it is not nothing
        If Not closestLink Is Nothing Then
            ' A click that finds no link leaves the current selection and the picker unchanged.
            Select_Link(closestLink)
        End If

    End Sub

    ''' <summary>
    ''' Makes lnk the only selected item and refreshes the selection text boxes.
    ''' </summary>
    Public Sub Select_Link(ByVal lnk As GlbLink.Link)

        ' start the current geometry
        CurrentGeometry.Clear()

        ' A link always replaces the whole selection. Shift is not consulted here, unlike in the
        ' surface, block and solid routines, and no highlight is drawn.
        CurrentGeometry.Add(lnk)

        MDI3D.setTextBoxesWithSelections(True)

    End Sub
    

    ''' <summary>
    ''' closestSurfaceStr names the surface that was hit. When otherPossibleSurfaces is False, a
    ''' fresh candidate list is started; when True, the surface is added to the list from earlier
    ''' calls. Without Shift the selection becomes just this surface; with Shift the surface is
    ''' toggled in or out.
    ''' </summary>
    Public Sub Select_Surface(ByVal closestSurfaceStr As String, ByVal otherPossibleSurfaces As Boolean)

        Dim surf As GlbSurface.Surface
        Dim surfSelection As GlbSurface.Surface
        Dim Pencil As System.Drawing.Pen
        Dim geometry As Object

        ' An empty name means nothing was hit. Leave before the candidates, the selection or the
        ' highlights are touched.
        If closestSurfaceStr = "" Then
            Exit Sub
        End If

        ' first, get the surface actually selected
        surfSelection = GlbDefinition.User.getSurfFromName(closestSurfaceStr)

        ' now setup the combobox with the possible surfaces
        If otherPossibleSurfaces = False Then
            ' only reset for the initial selection
            PossibleSurfaces.Clear()
        End If

        ' now setup the combobox with the possible surfaces
        MDI3D.PossibleComboBox.Items.Clear()

        ' in case the user is not allowing multiple clicks, remove all selections
        If GlbDefinition.User.ShiftIsPressed() = False Then
            ' clear the current geometry as it is not longer relevant
            CurrentGeometry.Clear()
        End If

        ' The Contains test keeps each surface in the candidate list only once, even when the same
        ' surface is hit again.
        If PossibleSurfaces.Contains(surfSelection) = False Then PossibleSurfaces.Add(surfSelection)
        ' The combo box is emptied above and rebuilt from PossibleSurfaces on every call, so it
        ' always matches the list.
        For Each surf In PossibleSurfaces
            MDI3D.PossibleComboBox.Items.Add(surf)
        Next surf

        ' check whether the geom is already selected and shift is pressed
        ' if so then remove it
        ' otherwise add it
        If CurrentGeometry.Contains(surfSelection) And GlbDefinition.User.ShiftIsPressed() Then
            ' This branch is reached only with Shift held, because without Shift CurrentGeometry
            ' was just cleared. A second Shift click on a selected surface removes it.
            CurrentGeometry.Remove(surfSelection)
        Else
            ' this is needed so the draw surface works on the new selected surface
            CurrentGeometry.Add(surfSelection)

            ' update the values in the combo box to be the selected surface
            MDI3D.PossibleComboBox.SelectedItem = surfSelection
        End If

        Pencil = New System.Drawing.Pen(CMod.HighlightColor)
        Pencil.Width = 2

        ' clear the highlights
        Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)

        Pencil.Color = CMod.HighlightColor
        ' Highlights were cleared just above, so every selected surface is redrawn, not only
        ' the new one (after a removal, the ones still selected). Items of other kinds are
        ' passed over, and surfaces whose solid is excluded are not drawn.
        For Each geometry In CurrentGeometry
            If TypeOf geometry Is GlbSurface.Surface Then
                If CType(geometry, GlbSurface.Surface).Block.Solid.Include Then Draw_Surface(CType(geometry, GlbSurface.Surface), Pencil, True)
            End If
        Next geometry
        Pencil.Dispose()

        ' This runs after CurrentGeometry reaches its final state, so the text boxes show the
        ' updated selection, including after a removal.
        MDI3D.setTextBoxesWithSelections(True)

        ' The refresh comes last so the screen shows the highlights drawn above.
        RefreshGraphics()
    End Sub
    ''' <summary>
    ''' Same selection rules as Select_Surface, applied to blocks. closestBlockStr carries the solid
    ''' name and the component index.
    ''' </summary>
    Public Sub Select_Block(ByVal closestBlockStr As String, ByVal otherPossibleBlocks As Boolean)

        Dim Pencil As System.Drawing.Pen
        Dim geometry As Object
        Dim solidName As String
        Dim solid As GlbGeom.Solid
        Dim blockNameSplit() As String
        Dim blockSelection As GlbBlk.Block
        Dim blockTmp As GlbBlk.Block

        ' An empty name means nothing was hit, so nothing is changed.
        If closestBlockStr = "" Then Exit Sub

        ' first, get the solid actually selected
        blockNameSplit = closestBlockStr.Split(".")
        ' closestBlockStr is read as solidName.componentIndex. For "Tank.3" the solid is looked up
        ' as "Tank" and Components.Item(3) is taken. The string must contain a dot, and the solid
        ' name itself must not contain one.
        solidName = blockNameSplit(0)
        solid = CMod.Solid_GetByName(solidName)

        ' next, get the block which is selected (current selection will not work)
        blockSelection = solid.Components.Item(CInt(blockNameSplit(1)))

        ' now setup the combobox with the possible blocks
        If otherPossibleBlocks = False Then
            ' only reset for the initial selection
            PossibleBlocks.Clear()
        End If

        ' now setup the combobox with the possible blocks
        MDI3D.PossibleComboBox.Items.Clear()

        ' in case the user is not allowing multiple clicks, remove all selections
        If GlbDefinition.User.ShiftIsPressed() = False Then
            ' clear the current geometry as it is not longer relevant
            CurrentGeometry.Clear()
        End If

        ' remove all highlights
        Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)

        ' The Contains test keeps each block in the candidate list only once.
        If PossibleBlocks.Contains(blockSelection) = False Then PossibleBlocks.Add(blockSelection)
        ' The picker is rebuilt in full from PossibleBlocks.
        For Each blockTmp In PossibleBlocks
            MDI3D.PossibleComboBox.Items.Add(blockTmp)
        Next blockTmp

        ' check whether the geom is already selected and shift is pressed
        ' if so then remove it
        ' otherwise add it
        If CurrentGeometry.Contains(blockSelection) And GlbDefinition.User.ShiftIsPressed() Then
            ' Highlights were already cleared above, so a block removed with Shift is also no
            ' longer highlighted.
            CurrentGeometry.Remove(blockSelection)
        Else
            Pencil = New System.Drawing.Pen(CMod.HighlightColor)
            Pencil.Width = 2

            ' this is needed so the draw block works on the new selected block
            CurrentGeometry.Add(blockSelection)

            ' update the values in the combo box to be the selected block
            MDI3D.PossibleComboBox.SelectedItem = blockSelection

            Pencil.Color = CMod.HighlightColor
            ' Every selected block is redrawn because all highlights were cleared. Blocks of
            ' excluded solids are skipped.
            For Each geometry In CurrentGeometry
                If TypeOf geometry Is GlbBlk.Block Then
                    ' draw non-filled in case of transparency
                    If CType(geometry, GlbBlk.Block).Solid.Include Then Draw_Block(CType(geometry, GlbBlk.BlockBase), Pencil, False, True)
                End If
            Next geometry
            Pencil.Dispose()

        End If

        ' This runs once CurrentGeometry is final, so the text boxes match the selection.
        MDI3D.setTextBoxesWithSelections(True)

        RefreshGraphics()
    End Sub
    ''' <summary>
    ''' Same selection rules as Select_Surface, applied to solids, which are looked up by name.
    ''' </summary>
    Public Sub Select_Solid(ByVal closestSolidStr As String, ByVal otherPossibleSolids As Boolean)

        Dim solid As GlbGeom.Solid
        Dim solidSelection As GlbGeom.Solid
        Dim Pencil As System.Drawing.Pen

        ' An empty name means nothing was hit, so nothing is changed.
        If closestSolidStr = "" Then Exit Sub

        ' first, get the solid actually selected
        solidSelection = CMod.Solid_GetByName(closestSolidStr)


        ' now setup the combobox with the possible solids
        If otherPossibleSolids = False Then
            ' only reset for the initial selection
            PossibleSolids.Clear()
        End If

        ' now setup the combobox with the possible solids
        MDI3D.PossibleComboBox.Items.Clear()

        ' in case the user is not allowing multiple clicks, remove all selections
        If GlbDefinition.User.ShiftIsPressed() = False Then
            ' clear the current geometry as it is not longer relevant
            CurrentGeometry.Clear()
        End If

        ' Highlights are cleared in every view before the selection changes. This routine draws no
        ' solid outline itself.
        Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)

        ' The Contains test keeps each solid in the candidate list only once.
        If PossibleSolids.Contains(solidSelection) = False Then PossibleSolids.Add(solidSelection)
        For Each solid In PossibleSolids
            MDI3D.PossibleComboBox.Items.Add(solid)
        Next solid

        ' check whether the geom is already selected and shift is pressed
        ' if so then remove it
        ' otherwise add it
        If CurrentGeometry.Contains(solidSelection) And GlbDefinition.User.ShiftIsPressed() Then
            ' This is reached only with Shift held, since without Shift the selection was just
            ' cleared. It removes a solid that was already selected.
            CurrentGeometry.Remove(solidSelection)
        Else
            Pencil = New System.Drawing.Pen(CMod.HighlightColor)
            Pencil.Width = 2

            ' this is needed so the selection works on the new selected solid
            CurrentGeometry.Add(solidSelection)

            ' update the values in the combo box to be the selected solid
            MDI3D.PossibleComboBox.SelectedItem = solidSelection

            Pencil.Color = CMod.HighlightColor
            Pencil.Dispose()

        End If

        ' Called after the toggle so the text boxes reflect the final selection.
        MDI3D.setTextBoxesWithSelections(True)

        ' The refresh comes last so the cleared highlights and the updated picker are shown
        ' together.
        RefreshGraphics()
    End Sub

End Module
