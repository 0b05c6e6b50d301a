' Handles mouse picking in the 2D drawing views. Hovering highlights either the nearest face of a
' visible block or the nearest mesh key point, and clicks select a whole solid or write
' coordinates into the location text boxes. Each routine takes a world point plus a plane name
' ("XY", "XZ" or "YZ") that decides which two axes are compared. Module state links the calls:
' LastSurface, LastPointX and LastPointY remember the last hover target so repainting happens only
' when it changes, while CurrentGeometry and PossibleSolids hold the selection. That selection is
' repainted after each highlight clear, then RefreshGraphics is called last.
Partial Module GlbDrawE

#Region " UI "

    ''' <summary>
    ''' Selects the named solid; an empty name returns at once with nothing changed. With Shift
    ''' held, the existing selection is kept and an already selected solid is toggled off. Without
    ''' Shift, the selection is replaced by this solid.
    ''' </summary>
    Public Sub Select_Solid(ByVal closestSolidStr As String, ByVal otherPossibleSolids As Boolean)

        If closestSolidStr = "" Then
            Exit Sub
        End If

        ' The name is expected to match a model solid; the returned object is used directly as a
        ' list item and selection member below.
        Dim closestSolid As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(closestSolidStr)

        ' Passing True keeps earlier candidates, so the combo box can offer several overlapping
        ' solids found for the same click.
        If Not otherPossibleSolids Then
            PossibleSolids.Clear()
        End If

        ' The combo box is emptied and refilled from PossibleSolids on every call, so it always
        ' mirrors that list in the same order.
        MDI3D.PossibleComboBox.Items.Clear()

        ' Holding Shift keeps the current selection so this click extends it or toggles within it.
        If Not GlbDefinition.User.ShiftIsPressed Then
            CurrentGeometry.Clear()
        End If

        Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, False, GlbDrawE.Draw2DWindow.All, False)

        ' The Contains check keeps the candidate list free of duplicates when the same solid is
        ' picked again.
        If Not PossibleSolids.Contains(closestSolid) Then
            PossibleSolids.Add(closestSolid)
        End If

        For Each solidi As GlbGeom.Solid In PossibleSolids
            MDI3D.PossibleComboBox.Items.Add(solidi)
        Next

        ' Toggle case: the solid is only removed from CurrentGeometry. Nothing is redrawn in this
        ' branch, so only the final RefreshGraphics follows.
        If CurrentGeometry.Contains(closestSolid) And GlbDefinition.User.ShiftIsPressed Then
            CurrentGeometry.Remove(closestSolid)
        Else
            ' The same pen, width 2 in the highlight colour, draws every selected solid and is
            ' disposed once after the loop.
            Dim currentSelectedPen As New System.Drawing.Pen(GlbModelE.EMod.HighlightColor)
            currentSelectedPen.Width = 2
            CurrentGeometry.Add(closestSolid)
            ' Pointing the combo box at the clicked solid makes it show the solid just added.
            MDI3D.PossibleComboBox.SelectedItem = closestSolid
            currentSelectedPen.Color = GlbModelE.EMod.HighlightColor

            'Select all of the blocks for each solid in the list 
            GlbFormDeclaration.frmDraw3D.OGLControl.UnSelectAllObjects()

            ' Every included solid in CurrentGeometry is redrawn and re-marked, not only the new
            ' one, because highlights were cleared above. Non-solid entries and excluded solids
            ' are skipped here.
            For Each CurrentGeometryObjects As Object In CurrentGeometry
                If TypeOf CurrentGeometryObjects Is GlbGeom.Solid Then
                    If CType(CurrentGeometryObjects, GlbGeom.Solid).Include = True Then
                        Draw_SolidBlocks(CType(CurrentGeometryObjects, GlbGeom.Solid), currentSelectedPen, True)
                        'Select each of the blocks
                        With CType(CurrentGeometryObjects, GlbGeom.Solid)
                            For Each blockX As GlbBlk.Block In .Components.Values
                                ' Blocks are handed to the 3D control by their ToString text, one
                                ' call per block of the solid.
                                GlbFormDeclaration.frmDraw3D.OGLControl.SelectObject(blockX.ToString, 3, True)
                            Next blockX
                        End With
                    End If
                End If
            Next CurrentGeometryObjects
            currentSelectedPen.Dispose()

        End If

        ' Runs on both the add and the toggle-off path, after the selection list has its final
        ' contents.
        MDI3D.setTextBoxesWithSelections(True)

        RefreshGraphics()

    End Sub

    'Selects the solid or connector face
    Public Sub Mouse_Edge(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal coords As String)
        ' Gathers candidate faces from every block of each solid that is not hidden and is
        ' included. In XY, a block whose X range strictly contains the cursor offers its Y1 and Y2
        ' faces, and one whose Y range contains it offers X1 and X2. Faces are always added in
        ' pairs, and a block straddling both coordinates adds four.
        Dim usablesurfaces As New List(Of GlbSurface.Surface)
        Dim currentSelectedPen As New System.Drawing.Pen(GlbModelE.EMod.MouseOverColor)

        currentSelectedPen.Width = 2
        Dim closestSurface As GlbSurface.Surface = Nothing
        ' -1 marks "no candidate scored yet", since an absolute distance is never negative.
        Dim closestVal As Single = -1
        Dim Value As Single

        'This will determine the possible surface for selection
        If coords = "XY" Then

            For Each solidi As GlbGeom.Solid In GlbModelE.EMod.Solids
                If solidi.Hidden = False And solidi.Include = True Then
                    For Each blockx As GlbBlk.Block In solidi.Components.Values
                        'add the surfacez X1 and X2 to the list 
                        If blockx.X1 < x And blockx.X2 > x Then
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1))
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2))
                        End If

                        If blockx.Y1 < y And blockx.Y2 > y Then
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1))
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next blockx
                End If
            Next solidi

        ElseIf coords = "XZ" Then

            For Each solidi As GlbGeom.Solid In GlbModelE.EMod.Solids
                If solidi.Hidden = False And solidi.Include = True Then
                    For Each blockx As GlbBlk.Block In solidi.Components.Values
                        'add the surfacez X1 and X2 to the list 
                        If blockx.X1 < x And blockx.X2 > x Then
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1))
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2))
                        End If

                        If blockx.Z1 < z And blockx.Z2 > z Then
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1))
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next blockx
                End If
            Next solidi

        ElseIf coords = "YZ" Then

            For Each solidi As GlbGeom.Solid In GlbModelE.EMod.Solids
                If solidi.Hidden = False And solidi.Include = True Then
                    For Each blockx As GlbBlk.Block In solidi.Components.Values
                        'add the surfacez X1 and X2 to the list 
                        If blockx.Y1 < y And blockx.Y2 > y Then
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1))
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2))
                        End If

                        If blockx.Z1 < z And blockx.Z2 > z Then
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1))
                            usablesurfaces.Add(blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2))
                        End If
                    Next blockx
                End If
            Next solidi

        End If

        'if there are any surfaces then we will find the closest one to the center of the face 
        If usablesurfaces.Count <> 0 Then
            closestSurface = usablesurfaces(0)
            'if there is only possible surface then push it on to the selected object  
            If usablesurfaces.Count = 1 Then
                closestSurface = usablesurfaces(0)
            ElseIf usablesurfaces.Count > 1 Then
                'there are more than one possible surface that could be selected 
                'depending on what surfaces need to be checked
                If coords = "XY" Then

                    ' Each face is scored by its distance from the cursor along its own normal
                    ' axis. Example: a block with X1 = 0 and X2 = 10 and x = 4 scores the X1 face
                    ' 4 and the X2 face 6, so X1 wins.
                    For Each surfacei As GlbSurface.Surface In usablesurfaces
                        Select Case surfacei.GetGlobalSurfDir()
                            Case GlbGeom.SurfDirEnum.X1
                                Value = Math.Abs(surfacei.Block.X1 - x)
                            Case GlbGeom.SurfDirEnum.X2
                                Value = Math.Abs(surfacei.Block.X2 - x)
                            Case GlbGeom.SurfDirEnum.Y1
                                Value = Math.Abs(surfacei.Block.Y1 - y)
                            Case GlbGeom.SurfDirEnum.Y2
                                Value = Math.Abs(surfacei.Block.Y2 - y)
                        End Select

                        'replace the closest if their is a better one
                        If Value < closestVal Or closestVal = -1 Then
                            closestVal = Value
                            closestSurface = surfacei
                        ElseIf Value = closestVal Then
                            'keep the bigger one
                            If surfacei.Area > closestSurface.Area Then
                                closestVal = Value
                                closestSurface = surfacei
                            End If
                        End If
                    Next surfacei

                ElseIf coords = "XZ" Then

                    ' Same scoring as XY, but with the Z faces replacing the Y faces.
                    For Each surfacei As GlbSurface.Surface In usablesurfaces
                        Select Case surfacei.GetGlobalSurfDir

                            Case GlbGeom.SurfDirEnum.X1
                                Value = Math.Abs(surfacei.Block.X1 - x)
                            Case GlbGeom.SurfDirEnum.X2
                                Value = Math.Abs(surfacei.Block.X2 - x)
                            Case GlbGeom.SurfDirEnum.Z1
                                Value = Math.Abs(surfacei.Block.Z1 - z)
                            Case GlbGeom.SurfDirEnum.Z2
                                Value = Math.Abs(surfacei.Block.Z2 - z)
                        End Select

                        'replace the closest if their is a better one
                        If Value < closestVal Or closestVal = -1 Then
                            closestVal = Value
                            closestSurface = surfacei
                        ElseIf Value = closestVal Then
                            'keep the bigger one
                            If surfacei.Area > closestSurface.Area Then
                                closestVal = Value
                                closestSurface = surfacei
                            End If
                        End If
                    Next surfacei

                ElseIf coords = "YZ" Then

                    ' Same scoring, comparing Y and Z faces only.
                    For Each surfacei As GlbSurface.Surface In usablesurfaces
                        Select Case surfacei.GetGlobalSurfDir
                            Case GlbGeom.SurfDirEnum.Y1
                                Value = Math.Abs(surfacei.Block.Y1 - y)
                            Case GlbGeom.SurfDirEnum.Y2
                                Value = Math.Abs(surfacei.Block.Y2 - y)
                            Case GlbGeom.SurfDirEnum.Z1
                                Value = Math.Abs(surfacei.Block.Z1 - z)
                            Case GlbGeom.SurfDirEnum.Z2
                                Value = Math.Abs(surfacei.Block.Z2 - z)
                        End Select

                        'replace the closest if their is a better one
                        If Value < closestVal Or closestVal = -1 Then
                            closestVal = Value
                            closestSurface = surfacei
                        ElseIf Value = closestVal Then
                            'keep the bigger one
                            If surfacei.Area > closestSurface.Area Then
                                closestVal = Value
                                closestSurface = surfacei
                            End If
                        End If
                    Next surfacei
                End If 'what surfacez need to be found
            End If

            ' This is a reference comparison. Repainting happens only when the hovered face
            ' changes, so small mouse moves over the same face cost nothing.
            If closestSurface IsNot LastSurface Then
                LastSurface = closestSurface

                Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, False, GlbDrawE.Draw2DWindow.All, False)

                If closestVal <> -1 Then
                    currentSelectedPen.Color = GlbModelE.EMod.MouseOverColor
                    ' The hover face is drawn after clearing and before the selection, so a
                    ' selected item overlapping it is painted over in the highlight colour.
                    Draw_Surface(closestSurface, currentSelectedPen, True)
                End If

                ' The selection may mix blocks, solids and surfaces. Each is redrawn only while
                ' its owning solid is included.
                currentSelectedPen.Color = GlbModelE.EMod.HighlightColor
                '***************************************************
                For Each CurrentGeometryObjects As Object In CurrentGeometry
                    If TypeOf CurrentGeometryObjects Is GlbBlk.Block Then
                        If CType(CurrentGeometryObjects, GlbBlk.Block).Solid.Include = True Then
                            Draw_Block(CType(CurrentGeometryObjects, GlbBlk.Block), currentSelectedPen, False, True)
                        End If
                    ElseIf TypeOf CurrentGeometryObjects Is GlbGeom.Solid Then
                        If CType(CurrentGeometryObjects, GlbGeom.Solid).Include = True Then
                            Draw_SolidBlocks(CType(CurrentGeometryObjects, GlbGeom.Solid), currentSelectedPen, True)
                        End If
                    ElseIf TypeOf CurrentGeometryObjects Is GlbSurface.Surface Then
                        If CType(CurrentGeometryObjects, GlbSurface.Surface).Block.Solid.Include = True Then
                            Draw_Surface(CType(CurrentGeometryObjects, GlbSurface.Surface), currentSelectedPen, True)
                        End If
                    End If
                Next CurrentGeometryObjects
                '********************************************************
                RefreshGraphics()
            End If
        End If
        ' When no candidate was found, the whole redraw block is skipped, so LastSurface and the
        ' highlight already on screen stay as they were. The pen is disposed on every path.
        currentSelectedPen.Dispose()
    End Sub

    ''' <summary>
    ''' Hover picking for whole faces. Among blocks whose rectangle in the plane strictly contains
    ''' the cursor, the block whose centre is nearest wins. Its face facing the viewer is
    ''' highlighted: Z1 in XY, Y1 in XZ, X1 in YZ.
    ''' </summary>
    Public Sub Mouse_Surface_Face(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal coords As String)

        Dim currentSelectedPen As New System.Drawing.Pen(GlbModelE.EMod.MouseOverColor)

        currentSelectedPen.Width = 2
        Dim closestSurface As GlbSurface.Surface = Nothing
        Dim closestPt1 As Single
        Dim closestPt2 As Single
        Dim closestDist As Single = -1
        Dim Value As Single

        'This will determine the possible surface for selection
        If coords = "XY" Then
            For Each solidi As GlbGeom.Solid In GlbModelE.EMod.Solids
                If solidi.Hidden = False And solidi.Include = True Then
                    For Each blockx As GlbBlk.Block In solidi.Components.Values
                        'add the surfacez X1 and X2 to the list 
                        If blockx.X1 < x And blockx.X2 > x And blockx.Y1 < y And blockx.Y2 > y Then
                            ' Example: a block spanning X 0..10 and Y 0..4 with the cursor at (3,
                            ' 1) gives the centre (5, 2). That centre and the cursor are passed to
                            ' User.dist, and the smallest result wins.
                            closestPt1 = CSng((blockx.X2 + blockx.X1) / 2) 'x pt
                            closestPt2 = CSng((blockx.Y2 + blockx.Y1) / 2) 'y pt 
                            Value = CSng(GlbDefinition.User.dist(closestPt1, closestPt2, x, y))
                            ' The first hit or a strictly smaller distance replaces the current
                            ' pick, so equal distances keep the block found first.
                            If Value < closestDist Or closestDist = -1 Then
                                closestDist = Value
                                closestSurface = blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                            End If
                        End If
                    Next blockx
                End If
            Next solidi

        End If
        ' These are separate If blocks rather than ElseIf, but coords can match only one of them,
        ' so the result is the same.
        If coords = "XZ" Then

            For Each solidi As GlbGeom.Solid In GlbModelE.EMod.Solids
                If solidi.Hidden = False And solidi.Include = True Then
                    For Each blockx As GlbBlk.Block In solidi.Components.Values
                        'add the surfacez X1 and X2 to the list 
                        If blockx.X1 < x And blockx.X2 > x And blockx.Z1 < z And blockx.Z2 > z Then
                            closestPt1 = CSng((blockx.X2 + blockx.X1) / 2) 'x pt
                            closestPt2 = CSng((blockx.Z2 + blockx.Z1) / 2) 'z pt 
                            Value = CSng(GlbDefinition.User.dist(closestPt1, closestPt2, x, z))

                            If Value < closestDist Or closestDist = -1 Then
                                closestDist = Value
                                closestSurface = blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                            End If
                        End If
                    Next blockx
                End If
            Next solidi

        End If
        If coords = "YZ" Then
            For Each solidi As GlbGeom.Solid In GlbModelE.EMod.Solids
                If solidi.Hidden = False And solidi.Include = True Then
                    For Each blockx As GlbBlk.Block In solidi.Components.Values
                        'add the surfacez X1 and X2 to the list 
                        If blockx.Y1 < y And blockx.Y2 > y And blockx.Z1 < z And blockx.Z2 > z Then
                            closestPt1 = CSng((blockx.Y2 + blockx.Y1) / 2) 'y pt 
                            closestPt2 = CSng((blockx.Z2 + blockx.Z1) / 2) 'z pt 
                            Value = CSng(GlbDefinition.User.dist(closestPt1, closestPt2, y, z))
                            If Value < closestDist Or closestDist = -1 Then
                                closestDist = Value
                                closestSurface = blockx.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                            End If
                        End If
                    Next blockx
                End If
            Next solidi
        End If

        ' With no containing block, closestSurface stays Nothing. If a face was highlighted
        ' before, this differs, so highlights are cleared and nothing new is drawn. Later moves
        ' over empty space then match Nothing and skip repainting.
        If closestSurface IsNot LastSurface Then
            LastSurface = closestSurface

            Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)

            ' closestDist stays -1 exactly when no block contained the cursor, which is also when
            ' closestSurface is Nothing.
            If closestDist <> -1 Then
                currentSelectedPen.Color = GlbModelE.EMod.MouseOverColor
                Draw_Surface(closestSurface, currentSelectedPen, False)
            End If

            currentSelectedPen.Color = GlbModelE.EMod.HighlightColor

            ' Repaints the current selection in the highlight colour after the clear, as in the
            ' edge hover, with the same Include filtering.
            For Each CurrentGeometryObjects As Object In CurrentGeometry
                If TypeOf CurrentGeometryObjects Is GlbBlk.Block Then
                    If CType(CurrentGeometryObjects, GlbBlk.Block).Solid.Include = True Then
                        Draw_Block(CType(CurrentGeometryObjects, GlbBlk.Block), currentSelectedPen, False, False)
                    End If
                ElseIf TypeOf CurrentGeometryObjects Is GlbGeom.Solid Then
                    If CType(CurrentGeometryObjects, GlbGeom.Solid).Include = True Then
                        Draw_SolidBlocks(CType(CurrentGeometryObjects, GlbGeom.Solid), currentSelectedPen, False)
                    End If
                ElseIf TypeOf CurrentGeometryObjects Is GlbSurface.Surface Then
                    If CType(CurrentGeometryObjects, GlbSurface.Surface).Block.Solid.Include = True Then
                        Draw_Surface(CType(CurrentGeometryObjects, GlbSurface.Surface), currentSelectedPen, False)
                    End If
                End If
            Next CurrentGeometryObjects

            RefreshGraphics()
        End If
        currentSelectedPen.Dispose()
    End Sub

    ''' <summary>
    ''' Double-precision entry point that narrows the coordinates to Single and reuses the edge
    ''' hover logic unchanged.
    ''' </summary>
    Public Sub Mouse_Surface(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Mouse_Edge(CSng(x), CSng(y), CSng(z), coords)
    End Sub

    ''' <summary>
    ''' Binary search returning the index of the key whose XK is nearest val. lst must be sorted
    ''' ascending by XK. Example: XK = [0, 5, 10] with val = 7 probes index 1 (5 &lt; 7, so min =
    ''' 2). It then probes index 2, where 10 &gt; 7 &gt; 5. The gaps are 3 and 2, so it returns 1.
    ''' </summary>
    Function getClosestKeyPlane(ByVal val As Double, ByVal lst As List(Of GlbKey.Key)) As Integer
        Dim mid As Integer
        Dim min As Integer = 0
        Dim max As Integer = lst.Count - 1

        While min <= max
            mid = CType(Math.Floor((min + max) / 2), Int32)

            ' Index 0 has no left neighbour. It is returned if it already reaches val; otherwise
            ' it is compared with index 1. The OrElse guard stops a one-item list from reading
            ' index 1.
            If mid = 0 Then
                If lst.Item(mid).XK >= val Then
                    Return mid 'If the value is the first one
                ElseIf mid = lst.Count - 1 OrElse Math.Abs(lst.Item(mid).XK - val) < Math.Abs(lst.Item(mid + 1).XK - val) Then
                    Return mid 'If the first one is closer
                Else
                    Return mid + 1
                End If
            ElseIf lst.Item(mid).XK > val And lst.Item(mid - 1).XK < val Then
                'see if the first half of the list is smaller
                If Math.Abs(lst.Item(mid).XK - val) < Math.Abs(lst.Item(mid - 1).XK - val) Then
                    ' Here val lies strictly between two neighbours. An exact tie in distance
                    ' returns the left index, mid - 1, because the comparison is strict.
                    Return mid
                Else
                    Return mid - 1
                End If
            ElseIf lst.Item(mid).XK > val Then
                'Search first half
                max = mid - 1
            ElseIf lst.Item(mid).XK = val Then
                ' An exact match returns immediately.
                Return mid
            ElseIf lst.Item(mid).XK < val Then
                min = mid + 1
            End If
        End While
        ' Reached only when val is above every key or the list is empty. mid then holds the last
        ' probed index. Example: [0, 5, 10] with val = 12 returns 2, and an empty list returns 0.
        Return mid
    End Function

    ''' <summary>
    ''' Snaps a point to the mesh key grid with a linear scan per axis. Only the two axes of the
    ''' plane are written through the ByRef outputs, so the third keeps the caller's value. An empty
    ''' key list also leaves its output unchanged, and ties keep the first key found.
    ''' </summary>
    Public Sub getClosestKeyPt(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String, ByRef xKey As Double, ByRef yKey As Double, ByRef zKey As Double)
        Dim TempXDif As Single
        Dim TempYDif As Single
        Dim TempZDif As Single

        ' -1 means no key has been examined yet on that axis, the same sentinel used by the hover
        ' routines.
        Dim minXDif As Single = -1
        Dim minYDif As Single = -1
        Dim minZDif As Single = -1

        If coords = "XY" Then
            Dim Mesh As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            For Each keyx As GlbKey.Key In Mesh.KeyPntsX
                ' The difference is computed in Single, while the chosen key is stored at full
                ' Double precision.
                TempXDif = CSng(Math.Abs(keyx.XK - x))

                If TempXDif < minXDif Or minXDif = -1 Then
                    minXDif = TempXDif
                    xKey = keyx.XK
                End If
            Next keyx
            For Each keyy As GlbKey.Key In Mesh.KeyPntsY
                TempYDif = CSng(Math.Abs(keyy.XK - y))

                If TempYDif < minYDif Or minYDif = -1 Then
                    minYDif = TempYDif
                    yKey = keyy.XK
                End If
            Next keyy
            '***************************************
        ElseIf coords = "XZ" Then
            Dim Mesh As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            For Each keyx As GlbKey.Key In Mesh.KeyPntsX
                TempXDif = CSng(Math.Abs(keyx.XK - x))

                If TempXDif < minXDif Or minXDif = -1 Then
                    minXDif = TempXDif
                    xKey = keyx.XK
                End If
            Next keyx
            For Each keyz As GlbKey.Key In Mesh.KeyPntsZ
                TempZDif = CSng(Math.Abs(keyz.XK - z))

                If TempZDif < minZDif Or minZDif = -1 Then
                    minZDif = TempZDif
                    zKey = keyz.XK
                End If
            Next keyz
            '***************************************
        ElseIf coords = "YZ" Then
            Dim Mesh As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            For Each keyy As GlbKey.Key In Mesh.KeyPntsY
                TempYDif = CSng(Math.Abs(keyy.XK - y))

                If TempYDif < minYDif Or minYDif = -1 Then
                    minYDif = TempYDif
                    yKey = keyy.XK
                End If
            Next keyy
            For Each keyz As GlbKey.Key In Mesh.KeyPntsZ
                TempZDif = CSng(Math.Abs(keyz.XK - z))

                If TempZDif < minZDif Or minZDif = -1 Then
                    minZDif = TempZDif
                    zKey = keyz.XK
                End If
            Next keyz
            '***************************************
        End If
    End Sub

    ''' <summary>
    ''' Click handler that snaps the click to the nearest key point, marks it with the highlight
    ''' brush, and fills the two in-plane location boxes. Set_BoxesWithPoints then receives all
    ''' three values. The off-plane value is 0 from its Dim, because getClosestKeyPt never writes
    ''' it.
    ''' </summary>
    Public Sub Click_KeyPt(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
        Dim xKey As Double
        Dim yKey As Double
        Dim zKey As Double

        ' This is a brush, not a pen, because DrawPSet routines take a brush for the marker.
        Dim currentSelectedPen As New System.Drawing.SolidBrush(GlbModelE.EMod.HighlightColor)

        ' Must run before the drawing below, since xKey, yKey and zKey are only filled here.
        getClosestKeyPt(x, y, z, coords, xKey, yKey, zKey)

        '***************************************
        If coords = "XY" Then
            ' The marker size is 4. The last argument is False here but True in the hover version.
            DrawPSetXY(xKey, yKey, currentSelectedPen, 4, False)
            MDI3D.XLocTextBox.Text = CStr(xKey)
            MDI3D.YLocTextBox.Text = CStr(yKey)
        ElseIf coords = "XZ" Then
            DrawPSetXZ(xKey, zKey, currentSelectedPen, 4, False)
            MDI3D.XLocTextBox.Text = CStr(xKey)
            MDI3D.ZLocTextBox.Text = CStr(zKey)
        ElseIf coords = "YZ" Then
            DrawPSetYZ(yKey, zKey, currentSelectedPen, 4, False)
            MDI3D.YLocTextBox.Text = CStr(yKey)
            MDI3D.ZLocTextBox.Text = CStr(zKey)
        End If

        Call Set_BoxesWithPoints(xKey, yKey, zKey, coords)

        RefreshGraphics()
    End Sub

    ''' <summary>
    ''' Hover version of key-point snapping, repeating the scans of getClosestKeyPt in Single
    ''' precision. LastPointX and LastPointY hold the plane's first and second axis, so in YZ
    ''' LastPointX actually stores a Y value.
    ''' </summary>
    Public Sub Mouse_KeyPt(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Dim closestXPt As Single
        Dim closestYPt As Single
        Dim closestZPt As Single
        Dim TempXDif As Single
        Dim TempYDif As Single
        Dim TempZDif As Single

        Dim minXDif As Single = -1
        Dim minYDif As Single = -1
        Dim minZDif As Single = -1

        Dim currentSelectedPen As System.Drawing.Brush = New System.Drawing.SolidBrush(GlbModelE.EMod.MouseOverColor)

        If coords = "XY" Then
            '*************************set xy values
            Dim Mesh As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            For Each keyx As GlbKey.Key In Mesh.KeyPntsX
                TempXDif = CSng(Math.Abs(keyx.XK - x))

                If TempXDif < minXDif Or minXDif = -1 Then
                    minXDif = TempXDif
                    closestXPt = CSng(keyx.XK)
                End If
            Next keyx
            '**********************************
            For Each keyy As GlbKey.Key In Mesh.KeyPntsY
                TempYDif = CSng(Math.Abs(keyy.XK - y))

                If TempYDif < minYDif Or minYDif = -1 Then
                    minYDif = TempYDif
                    closestYPt = CSng(keyy.XK)
                End If
            Next keyy

            '*********************************draw the key pts
            If LastPointX <> closestXPt Or LastPointY <> closestYPt Then
                LastPointX = closestXPt
                LastPointY = closestYPt

                Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
                DrawPSetXY(closestXPt, closestYPt, currentSelectedPen, 4, True)
            Else
                ' The early exit skips the dispose at the end, so the brush is disposed here.
                currentSelectedPen.Dispose()
                Exit Sub
            End If
            '************************************
        ElseIf coords = "XZ" Then
            Dim Mesh As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            For Each keyx As GlbKey.Key In Mesh.KeyPntsX
                TempXDif = CSng(Math.Abs(keyx.XK - x))

                If TempXDif < minXDif Or minXDif = -1 Then
                    minXDif = TempXDif
                    closestXPt = CSng(keyx.XK)
                End If
            Next keyx
            For Each keyz As GlbKey.Key In Mesh.KeyPntsZ
                TempZDif = CSng(Math.Abs(keyz.XK - z))

                If TempZDif < minZDif Or minZDif = -1 Then
                    minZDif = TempZDif
                    closestZPt = CSng(keyz.XK)
                End If
            Next keyz
            '***********************************draw the key pts
            If LastPointX <> closestXPt Or LastPointY <> closestZPt Then
                LastPointX = closestXPt
                LastPointY = closestZPt

                Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
                DrawPSetXZ(closestXPt, closestZPt, currentSelectedPen, 4, True)
            Else
                currentSelectedPen.Dispose()
                Exit Sub
            End If
            '************************************
        ElseIf coords = "YZ" Then
            Dim Mesh As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            For Each keyy As GlbKey.Key In Mesh.KeyPntsY
                TempYDif = CSng(Math.Abs(keyy.XK - y))

                If TempYDif < minYDif Or minYDif = -1 Then
                    minYDif = TempYDif
                    closestYPt = CSng(keyy.XK)
                End If
            Next keyy
            For Each keyz As GlbKey.Key In Mesh.KeyPntsZ
                TempZDif = CSng(Math.Abs(keyz.XK - z))

                If TempZDif < minZDif Or minZDif = -1 Then
                    minZDif = TempZDif
                    closestZPt = CSng(keyz.XK)
                End If
            Next keyz

            '***********************************draw the key pts
            If LastPointX <> closestYPt Or LastPointY <> closestZPt Then
                LastPointX = closestYPt
                LastPointY = closestZPt

                Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
                DrawPSetYZ(closestYPt, closestZPt, currentSelectedPen, 4, True)
            Else
                currentSelectedPen.Dispose()
                Exit Sub
            End If
            '************************************
        End If

        ' When coords matches no plane, nothing is drawn; this refresh and the dispose still run.
        RefreshGraphics()
        currentSelectedPen.Dispose()
    End Sub

    ''' <summary>
    ''' Unsnapped click: clears highlights and passes the raw coordinates to the location boxes.
    ''' </summary>
    Public Sub Click_XYZ(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
        Call Set_BoxesWithPoints(x, y, z, coords)
        RefreshGraphics()
    End Sub

#End Region
End Module
