' Checks that the current, voltage and electrical-link boundary conditions sit on conducting
' cells, builds the conduction and resistance grids, and lets the user choose conducting regions
' to show as a colour key or on a plane. CalcGrid_new fills CondGrid, which maps each key cell to
' a raw group. GrpAssocs then maps a raw group to a conducting region, where 0 means none, and
' CheckForNonConductingAssocs and the plane painters all read regions this way. The list-box
' handlers keep lstSelRegs in step with the "Cnd. N" items, and DisplaySpectrum rebuilds
' lstGrpColors so each entry's index matches lstSelRegs. The painters pick each region's colour by
' that shared index, so DisplaySpectrum must run after every change to the selection and before
' any drawing.
Partial Public Class formCndPost
    Inherits ElectroFlo.ControlTemplate

    ''' <summary>
    ''' Fills nonCondCurrs, nonCondVolts and lstNonConductingAssocs with the included boundary
    ''' conditions and electrical links that touch no conducting region. The readable messages go to
    ''' lstNonConductingAssocs. A name can appear more than once: once from the general check and
    ''' again for each failing point.
    ''' </summary>
    Private Sub CheckForNonConductingAssocs(ByRef s2dInfo As Solid2dEltInfo)

        Try
            ' The three lists are made new on each call, so results never carry over from an
            ' earlier check.
            nonCondCurrs = New List(Of String)
            nonCondVolts = New List(Of String)
            lstNonConductingAssocs = New List(Of String)

            ' First pass: CheckCurrVoltForNonCondAss decides for each included current whether it
            ' has a non-conducting association, and it writes its own messages into the shared
            ' list.
            For Each tmpCurr As BCCurrent.Current In EMod.BCCurrents.Values
                If tmpCurr.Include Then
                    If CheckCurrVoltForNonCondAss(tmpCurr, lstNonConductingAssocs, s2dInfo) Then
                        nonCondCurrs.Add(tmpCurr.Name)
                    End If
                End If
            Next
            For Each tmpVolt As BCVoltage.Voltage In EMod.BCVoltages.Values
                If tmpVolt.Include Then
                    If CheckCurrVoltForNonCondAss(tmpVolt, lstNonConductingAssocs, s2dInfo) Then
                        nonCondVolts.Add(tmpVolt.Name)
                    End If
                End If
            Next

            ' Second pass: only point-type currents are located on the grid here. With PlaneSW
            ' off, every point is tested; with it on, only the X1/Y1/Z1 corner is tested.
            For Each tmpCurr As BCCurrent.Current In EMod.BCCurrents.Values
                If tmpCurr.Include Then
                    If tmpCurr.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
                        If tmpCurr.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                            ' Each point is snapped to the key cell whose lower key point is at or
                            ' below it on each axis. The cell's raw group from CondGrid is then
                            ' mapped through GrpAssocs, and region 0 marks a non-conductor.
                            Dim allPnts As List(Of GlbGeom.Point_XYZ) = tmpCurr.getAllPoints(False)

                            For Each aPnt As GlbGeom.Point_XYZ In allPnts
                                Dim iX As Integer = User.getLowerKeyPtIndexOfLocation(aPnt.X, EMod.MeshProperties.KeyPntsX)
                                Dim iY As Integer = User.getLowerKeyPtIndexOfLocation(aPnt.Y, EMod.MeshProperties.KeyPntsY)
                                Dim iZ As Integer = User.getLowerKeyPtIndexOfLocation(aPnt.Z, EMod.MeshProperties.KeyPntsZ)
                                If GrpAssocs(CondGrid(iX, iY, iZ)) = 0 Then
                                    nonCondCurrs.Add(tmpCurr.Name)
                                    lstNonConductingAssocs.Add("Point of Current " & tmpCurr.Name & " is not a conducting element")
                                End If
                            Next
                        Else
                            ' With a plane, one corner stands for the whole point set, so only
                            ' that cell's region is tested.
                            Dim x1 As Integer = User.getLowerKeyPtIndexOfLocation(tmpCurr.X1, EMod.MeshProperties.KeyPntsX)
                            Dim y1 As Integer = User.getLowerKeyPtIndexOfLocation(tmpCurr.Y1, EMod.MeshProperties.KeyPntsY)
                            Dim z1 As Integer = User.getLowerKeyPtIndexOfLocation(tmpCurr.Z1, EMod.MeshProperties.KeyPntsZ)
                            If GrpAssocs(CondGrid(x1, y1, z1)) = 0 Then
                                nonCondCurrs.Add(tmpCurr.Name)
                                lstNonConductingAssocs.Add("Point of Current " & tmpCurr.Name & " is not a conducting element")
                            End If
                        End If
                    End If
                End If
            Next
            ' Voltages go through the same point and plane tests as currents, with their names
            ' going to nonCondVolts.
            For Each tmpVoltage As BCVoltage.Voltage In EMod.BCVoltages.Values
                If tmpVoltage.Include Then
                    If tmpVoltage.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
                        If tmpVoltage.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                            Dim allPnts As List(Of GlbGeom.Point_XYZ) = tmpVoltage.getAllPoints(False)

                            For Each aPnt As GlbGeom.Point_XYZ In allPnts
                                Dim iX As Integer = User.getLowerKeyPtIndexOfLocation(aPnt.X, EMod.MeshProperties.KeyPntsX)
                                Dim iY As Integer = User.getLowerKeyPtIndexOfLocation(aPnt.Y, EMod.MeshProperties.KeyPntsY)
                                Dim iZ As Integer = User.getLowerKeyPtIndexOfLocation(aPnt.Z, EMod.MeshProperties.KeyPntsZ)
                                If GrpAssocs(CondGrid(iX, iY, iZ)) = 0 Then
                                    nonCondVolts.Add(tmpVoltage.Name)
                                    lstNonConductingAssocs.Add("Point of Voltage " & tmpVoltage.Name & " is not a conducting element")
                                End If
                            Next
                        Else
                            Dim x1 As Integer = User.getLowerKeyPtIndexOfLocation(tmpVoltage.X1, EMod.MeshProperties.KeyPntsX)
                            Dim y1 As Integer = User.getLowerKeyPtIndexOfLocation(tmpVoltage.Y1, EMod.MeshProperties.KeyPntsY)
                            Dim z1 As Integer = User.getLowerKeyPtIndexOfLocation(tmpVoltage.Z1, EMod.MeshProperties.KeyPntsZ)
                            If GrpAssocs(CondGrid(x1, y1, z1)) = 0 Then
                                nonCondVolts.Add(tmpVoltage.Name)
                                lstNonConductingAssocs.Add("Point of Voltage " & tmpVoltage.Name & " is not a conducting element")
                            End If
                        End If
                    End If
                End If
            Next

            ' Only included links with DataConnTypeSW = 1 that are electrical are checked. A link
            ' absent from lnkCondReg is reported as a whole, and a link present there has each of
            ' its two apply regions checked by its geometry type.
            For Each L As Link In EMod.Links.Values
                If L.Include Then
                    If L.DataConnTypeSW = 1 AndAlso L.Electrical Then
                        If lnkCondReg.ContainsKey(L.Name) Then
                            Select Case L.AppReg1
                                Case LnkAR1Enum.SurfaceCenters, LnkAR1Enum.Surface
                                    ' Surface and block regions are passed to CheckSurfsCond or
                                    ' CheckBlocksCond with a label such as "Link L1 (Region 1)",
                                    ' which those methods use in their messages.
                                    CheckSurfsCond(L.Surfaces1, lstNonConductingAssocs, L.GetType.Name & " " & L.Name & " " & "(Region 1)", s2dInfo)
                                Case LnkAR1Enum.Block, LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces
                                    CheckBlocksCond(L.Blocks1, lstNonConductingAssocs, L.GetType.Name & " " & L.Name & " " & "(Region 1)", s2dInfo)
                                Case LnkAR1Enum.XYZ
                                    ' getXYZGridLocation sets the grid indices of the link point
                                    ' and flags saying whether it lies in the mesh, draw or plot
                                    ' space. The raw CondGrid cell is tested here, not its
                                    ' GrpAssocs region.
                                    Dim gridX As Integer = 0, gridY As Integer = 0, gridZ As Integer = 0
                                    Dim blnPtInMesh As Boolean = False, blnPtInDraw As Boolean = False, blnPtInPlot As Boolean = False
                                    getXYZGridLocation(L.GetGlbX1, L.GetGlbY1, L.GetGlbZ1, gridX, gridY, gridZ, blnPtInMesh, blnPtInDraw, blnPtInPlot)
                                    If CondGrid(gridX, gridY, gridZ) = 0 Then
                                        ' An empty cell is only reported when TryToGetCondGroup,
                                        ' given the same flags, also finds no group, so a point on
                                        ' the edge of a conductor can still pass.
                                        If TryToGetCondGroup(gridX, gridY, gridZ, blnPtInMesh, blnPtInDraw, blnPtInPlot) = 0 Then
                                            lstNonConductingAssocs.Add(L.GetType.Name & " " & L.Name & " " & "(Region 1) is not associated to a conductive element")
                                        End If
                                    End If
                            End Select
                            Select Case L.AppReg2
                                Case LnkAR2Enum.Surface
                                    CheckSurfsCond(L.Surfaces2, lstNonConductingAssocs, L.GetType.Name & " " & L.Name & " " & "(Region 2)", s2dInfo)
                                Case LnkAR2Enum.Block
                                    ' Region 2 holds a single block, so it is wrapped in a
                                    ' one-item list to reuse CheckBlocksCond.
                                    Dim tmpBlks As New List(Of GlbBlk.Block)
                                    tmpBlks.Add(L.Block2)
                                    CheckBlocksCond(tmpBlks, lstNonConductingAssocs, L.GetType.Name & " " & L.Name & " " & "(Region 2)", s2dInfo)
                                Case LnkAR2Enum.XYZ
                                    Dim gridX As Integer = 0, gridY As Integer = 0, gridZ As Integer = 0
                                    Dim blnPtInMesh As Boolean = False, blnPtInDraw As Boolean = False, blnPtInPlot As Boolean = False
                                    getXYZGridLocation(L.GetGlbX2, L.GetGlbY2, L.GetGlbZ2, gridX, gridY, gridZ, blnPtInMesh, blnPtInDraw, blnPtInPlot)
                                    If CondGrid(gridX, gridY, gridZ) = 0 Then
                                        If TryToGetCondGroup(gridX, gridY, gridZ, blnPtInMesh, blnPtInDraw, blnPtInPlot) = 0 Then
                                            lstNonConductingAssocs.Add(L.GetType.Name & " " & L.Name & " " & "(Region 2) is not associated to a conductive element")
                                        End If
                                    End If
                            End Select
                        Else
                            ' Without an entry in lnkCondReg, the link has no conducting region at
                            ' all, so neither apply region is examined.
                            lstNonConductingAssocs.Add(L.GetType.Name & " " & L.Name & " is not associated to a conductive element")
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' A failure only prints a warning with message and stack trace. The lists keep
            ' whatever was added before the exception.
            User.PrintWarn("Check for Non-Conducting Associations failed. Error: " & ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Redraws the colour key: one 15-pixel row per selected region, each with a colour square and
    ''' its "Cnd. N" label. It also rebuilds lstGrpColors in the order of lstSelRegs, which every
    ''' plane painter relies on.
    ''' </summary>
    Private Sub DisplaySpectrum()
        Dim lineHt As Integer = 15
        Dim chrW As Integer = 6
        Dim termH As Integer = 35
        Dim maxW As Integer = chrW

        ' With nothing selected the key is left as it is and lstGrpColors is not rebuilt.
        If lstSelRegs.Count = 0 Then Exit Sub

        ' The geometry-check tab form must exist before the key is shown. Initializing is raised
        ' around its creation and always lowered in Finally, even when creation throws.
        If frmGeomCheck Is Nothing Then
            Try
                My.Forms.MDI3D.Initializing = True
                InitializeTabForm(FormEnum.GeomCheck, TabFrmGeomCheck)
            Catch ex As Exception
                Throw ex
            Finally
                My.Forms.MDI3D.Initializing = False
            End Try
        End If

        ShowEForm(frmColorKey, FormEnum.ColorKey)
        frmColorKey.BringToFront()
        ' The key is never narrower than its hide button.
        maxW = frmColorKey.HideButton.Width

        Dim g As Graphics = Graphics.FromImage(frmColorKey.picbox.Image)
        g.Clear(Color.Black)

        ' lstGrpColors is cleared so that index n holds the colour of lstSelRegs(n) once the loop
        ' ends.
        lstGrpColors.Clear()
        CreateColorSpectrumE()

        ' Colours are spread evenly over the spectrum. With 100 spectrum colours and 3 regions,
        ' the interval is Floor(100 / 2) = 50. Since 3 * 50 >= 100, it drops to 49, giving indices
        ' 0, 49 and 98. With one region, or at least as many regions as colours, the interval
        ' stays 1.
        Dim colorInterval As Integer = 1
        If lstSelRegs.Count > 1 And lstSelRegs.Count < SpectrumEColors.Count Then
            colorInterval = CInt(Math.Floor(SpectrumEColors.Count / (lstSelRegs.Count - 1)))
            If lstSelRegs.Count * colorInterval >= SpectrumEColors.Count Then colorInterval -= 1
        End If

        For iC As Integer = 0 To lstSelRegs.Count - 1
            ' N is the 1-based position of the region in lstGrpNums, the same number the list
            ' boxes show and parse back.
            Dim txt As String = "Cnd. " & (lstGrpNums.IndexOf(lstSelRegs(iC)) + 1).ToString
            Dim c As Color = SpectrumEColors(colorInterval * iC)

            Using br As New SolidBrush(c)
                ' The square is 14 pixels wide, and the label starts at x = 15 on the same row.
                g.FillRectangle(br, 0, iC * lineHt, lineHt - 1, lineHt) 'draw one color square
            End Using
            g.DrawString(txt, frmColorKey.Font, Brushes.White, lineHt, iC * lineHt) 'draw the text

            ' Width is estimated at 6 pixels per character plus the square. For example, "Cnd. 12"
            ' is 7 * 6 + 15 = 57.
            If txt.Length * chrW + lineHt > maxW Then maxW = CInt((txt.Length * chrW + lineHt))
            lstGrpColors.Add(c) 'add color to spectrum display
        Next

        ' The hide button sits just under the last row. The form height adds 35 pixels plus the
        ' button height, and the key is placed right of the XY drawing window.
        frmColorKey.HideButton.Top = CInt((lineHt * lstSelRegs.Count + 1))
        frmColorKey.Height = CInt((lineHt * lstSelRegs.Count + termH + frmColorKey.HideButton.Height))
        frmColorKey.Width = CInt((maxW + chrW))
        frmColorKey.Left = (frmDraw3d_xy.Width)

        frmColorKey.Refresh()

        ' The Graphics object drawing into the key image is released once the rows are painted.
        g.Dispose()
        g = Nothing

    End Sub

    ''' <summary>
    ''' Builds the grids in a fixed order: conduction grid, resistance grid, 2D solids added to the
    ''' resistance grid, grouping of the conduction grid, 2D conduction, 2D-to-3D connections, and
    ''' links last. Each step reads what the one before wrote. The tXXX pairs time the stages.
    ''' </summary>
    Private Sub CalcGrid_new(Optional ByVal blnUseBlksForMatGrid As Boolean = False, Optional ByVal blnCheckLinks As Boolean = True, Optional ByRef s2dInfo As Solid2dEltInfo = Nothing)
        ' Warnings from an earlier build are dropped before the new one starts.
        lstWarns.Clear()

        tCG1 = Now
        CalcCondGrid(blnUseBlksForMatGrid)
        tCG2 = Now

        tRG1 = Now
        CalcResGrid()
        tRG2 = Now
        ' s2dInfo is ByRef, so when the caller passes none, the instance built here is handed back
        ' to it. Elements and connections are only set when at least one 2D solid exists.
        If s2dInfo Is Nothing Then
            s2dInfo = New Solid2dEltInfo
            s2dInfo.CreateInp2DSolids()
            If s2dInfo.lst2DSolids.Count > 0 Then
                s2dInfo.SetEltsAndArrays(s2dInfo.lst2DSolids)
                s2dInfo.SetAllEltConnections()
            End If
        End If
        Add2DToResGrid(s2dInfo)

        tGCG1 = Now
        ' The count of groups added by the grouping step is what Calc2DCond needs to number the 2D
        ' groups that follow.
        Dim numAdded As Integer = CalcGroupedCondGrid()
        tGCG2 = Now

        Calc2DCond(numAdded, s2dInfo)
        Calc2D3DCondConnections_new(s2dInfo)

        tGLCG1 = Now
        ' Linking groups can be skipped, leaving the groups unlinked, while all earlier stages
        ' still run.
        If blnCheckLinks Then CalcGroupsLinkedCondGrid_new(s2dInfo)
        tGLCG2 = Now
    End Sub

    ''' <summary>
    ''' Clicking a region in the list of existing regions copies it once into the selection and adds
    ''' its region number to lstSelRegs. The key is redrawn when display is on.
    ''' </summary>
    Private Sub ExistingListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExistingListBox.SelectedIndexChanged
        Try
            ' Clearing the selection below raises this event again with nothing selected, and this
            ' exit ends that call.
            If ExistingListBox.SelectedItems.Count = 0 Then Exit Sub

            If Not SelectedListBox.Items.Contains(ExistingListBox.SelectedItem) Then
                SelectedListBox.Items.Add(ExistingListBox.SelectedItem)
                Dim chng As String = CStr(ExistingListBox.SelectedItem)
                ExistingListBox.SelectedItems.Clear()

                ' An item "Cnd. 3" parses to 3 and maps to lstGrpNums(2), the inverse of the label
                ' built in DisplaySpectrum.
                Dim ind As Integer = CInt(chng.Split(CChar(" "))(1))
                Dim num As Integer = lstGrpNums(ind - 1)
                lstSelRegs.Add(num)

                If DisplayCheckBox.Checked Then DisplaySpectrum()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies every existing item and every region number, in the same order, so items and
    ''' lstSelRegs stay paired.
    ''' </summary>
    Private Sub SelectAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
        Try
            SelectedListBox.Items.Clear()
            For Each strng As Object In ExistingListBox.Items
                SelectedListBox.Items.Add(strng)
            Next

            lstSelRegs.Clear()
            For Each n As Integer In lstGrpNums
                lstSelRegs.Add(n)
            Next

            ' Scroll limits are refreshed only when the plane display is on.
            If DisplayCheckBox.Checked Then
                DisplaySpectrum()
                setHScrollValues()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Turning display on enables the plane controls and draws the key. Turning it off only
    ''' disables the controls, so the key form stays visible.
    ''' </summary>
    Private Sub DisplayCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayCheckBox.CheckedChanged
        Try
            If DisplayCheckBox.Checked = True Then
                GroupBox4.Enabled = True

                ' Same form set-up as in DisplaySpectrum, done here before the key and scroll bar
                ' are filled.
                If frmGeomCheck Is Nothing Then
                    My.Forms.MDI3D.Initializing = True
                    InitializeTabForm(FormEnum.GeomCheck, TabFrmGeomCheck)
                    My.Forms.MDI3D.Initializing = False
                End If

                DisplaySpectrum()
                setHScrollValues()
            Else
                GroupBox4.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fits HScrollBar1 to the key cells along the normal picked in GroupBox4. Value v (1 to the
    ''' cell count) is cell v - 1, whose lower face, key point v - 1, is shown in HScrollTextBox.
    ''' </summary>
    Private Sub setHScrollValues()
        Dim keys As List(Of GlbKey.Key) = EMod.MeshProperties.KeyPntsZ
        If XRadioButton.Checked Then keys = EMod.MeshProperties.KeyPntsX
        If YRadioButton.Checked Then keys = EMod.MeshProperties.KeyPntsY
        ' With fewer than two key points there is no cell, so the scroll bar is left untouched.
        If keys.Count < 2 Then Exit Sub
        HScrollBar1.LargeChange = 1
        HScrollBar1.Maximum = keys.Count - 1
        ' The value is clamped when switching to an axis with fewer cells, so the key-point lookup
        ' below stays in the list.
        If HScrollBar1.Value > HScrollBar1.Maximum Then HScrollBar1.Value = HScrollBar1.Maximum
        HScrollTextBox.Text = CStr(keys(HScrollBar1.Value - 1).XK)
    End Sub

    ''' <summary>
    ''' Empties the selection and hides the key. lstGrpColors is left as is until DisplaySpectrum
    ''' next runs.
    ''' </summary>
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            lstSelRegs.Clear()
            SelectedListBox.Items.Clear()

            If Not frmColorKey Is Nothing Then frmColorKey.Hide()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The reverse of ExistingListBox_SelectedIndexChanged: clicking a selected region drops it
    ''' from the selection and from lstSelRegs.
    ''' </summary>
    Private Sub SelectedListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectedListBox.SelectedIndexChanged
        Try
            ' Removing the item raises this event again with nothing selected, and this exit ends
            ' that second call.
            If SelectedListBox.SelectedItems.Count = 0 Then Exit Sub

            Dim chng As String = CStr(SelectedListBox.SelectedItem)
            SelectedListBox.Items.Remove(SelectedListBox.SelectedItem)

            ' "Cnd. 3" is lstGrpNums(2), as in ExistingListBox_SelectedIndexChanged.
            Dim ind As Integer = CInt(chng.Split(CChar(" "))(1))
            lstSelRegs.Remove(lstGrpNums(ind - 1))

            If DisplayCheckBox.Checked Then DisplaySpectrum()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the selected regions. With Display by Plane on, the plane at the scroll position
    ''' along the chosen normal is painted in the key colours; otherwise the blocks of the selected
    ''' regions are highlighted.
    ''' </summary>
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Try
            ' Earlier highlights are cleared first, so only the current selection is shown.
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            If DisplayCheckBox.Checked Then
                ' Scroll value v is key cell v - 1, as set in setHScrollValues.
                Dim i As Integer = HScrollBar1.Value - 1
                If XRadioButton.Checked Then
                    DrawColoredMembersXreg(i, i + 1)
                ElseIf YRadioButton.Checked Then
                    DrawColoredMembersYreg(i, i + 1)
                Else
                    DrawColoredMembersZreg(i, i + 1)
                End If
            Else
                ' getCndBlks returns the names of the blocks in the selected regions, and each
                ' name is turned back into its block to be drawn in the highlight colour.
                Dim blkNames As New List(Of String)
                Dim blkRegs As New List(Of Integer)
                getCndBlks(blkNames, blkRegs, lstSelRegs)
                Dim blks As New List(Of GlbBlk.Block)
                For Each nm As String In blkNames
                    blks.Add(User.getBlockFromName(nm))
                Next
                Draw_Blocks_SingleColor(blks, EMod.HighlightColor)
            End If
            RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The scroll bar follows the key cells along the chosen normal, and HScrollTextBox the key
    ''' point of the scroll position. The designer's checked Z and scroll value raise this while
    ''' the form is built, before the display is on, so nothing is read then.
    ''' </summary>
    Private Sub XYZRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton.CheckedChanged, YRadioButton.CheckedChanged, ZRadioButton.CheckedChanged, HScrollBar1.ValueChanged
        Try
            If DisplayCheckBox.Checked Then setHScrollValues()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Paints, in its key colour, each cell of the X-plane at cell x1 whose region is selected.
    ''' Cells span consecutive key points, so indices run to Count - 2. Afterwards the 2D solids
    ''' lying in that plane are drawn on top.
    ''' </summary>
    Public Sub DrawColoredMembersXreg(ByVal x1 As Integer, ByVal x2 As Integer)
        Dim clr As Color = Color.Red
        For j As Integer = 0 To EMod.MeshProperties.KeyPntsY.Count - 2
            For k As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Count - 2
                ' Cells with region 0 or an unselected region are left unpainted.
                Dim grp As Integer = GrpAssocs(CondGrid(x1, j, k))
                If Not grp = 0 AndAlso lstSelRegs.Contains(grp) Then
                    clr = lstGrpColors(lstSelRegs.IndexOf(grp))
                    FillRectYZ(EMod.MeshProperties.KeyPntsY(j).XK, EMod.MeshProperties.KeyPntsZ(k).XK, EMod.MeshProperties.KeyPntsY(j + 1).XK, EMod.MeshProperties.KeyPntsZ(k + 1).XK, New SolidBrush(clr), False)
                End If
            Next
        Next
        ' The plane's key point is turned into its first mesh-element index, the index the 2D
        ' element arrays use.
        Dim x1Sol2d = EMod.MeshProperties.KeyPntsX(x1).FirstMeshEltIndex
        DrawXPlane2D(x1Sol2d)
    End Sub
    ''' <summary>
    ''' Same as the X version, for the plane normal to Y.
    ''' </summary>
    Public Sub DrawColoredMembersYreg(ByVal y1 As Integer, ByVal y2 As Integer)
        Dim clr As Color = Color.Red
        For i As Integer = 0 To EMod.MeshProperties.KeyPntsX.Count - 2
            For k As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Count - 2
                Dim grp As Integer = GrpAssocs(CondGrid(i, y1, k))
                If Not grp = 0 AndAlso lstSelRegs.Contains(grp) Then
                    clr = lstGrpColors(lstSelRegs.IndexOf(grp))
                    FillRectXZ(EMod.MeshProperties.KeyPntsX(i).XK, EMod.MeshProperties.KeyPntsZ(k).XK, EMod.MeshProperties.KeyPntsX(i + 1).XK, EMod.MeshProperties.KeyPntsZ(k + 1).XK, New SolidBrush(clr), False)
                End If
            Next
        Next
        Dim y1Sol2d = EMod.MeshProperties.KeyPntsY(y1).FirstMeshEltIndex
        GlbResultsE.eresult.DrawYPlane2D(y1Sol2d)
    End Sub
    ''' <summary>
    ''' Same as the X version, for the plane normal to Z.
    ''' </summary>
    Public Sub DrawColoredMembersZreg(ByVal z1 As Integer, ByVal z2 As Integer)
        Dim clr As Color = Color.Red
        For i As Integer = 0 To EMod.MeshProperties.KeyPntsX.Count - 2
            For j As Integer = 0 To EMod.MeshProperties.KeyPntsY.Count - 2
                Dim grp As Integer = GrpAssocs(CondGrid(i, j, z1))
                If Not grp = 0 AndAlso lstSelRegs.Contains(grp) Then
                    clr = lstGrpColors(lstSelRegs.IndexOf(grp))
                    FillRectXY(EMod.MeshProperties.KeyPntsX(i).XK, EMod.MeshProperties.KeyPntsY(j).XK, EMod.MeshProperties.KeyPntsX(i + 1).XK, EMod.MeshProperties.KeyPntsY(j + 1).XK, New SolidBrush(clr), False)
                End If
            Next
        Next
        Dim z1Sol2d = EMod.MeshProperties.KeyPntsZ(z1).FirstMeshEltIndex
        GlbResultsE.eresult.DrawZPlane2D(z1Sol2d)
    End Sub

    ''' <summary>
    ''' Paints the 2D elements with the X normal in key cell i, which is 1-based here. Each Y/Z cell
    ''' between key points iY - 1 and iY, and iZ - 1 and iZ, is looked up at the first mesh index of
    ''' its upper key points.
    ''' </summary>
    Private Sub DrawXPlanein2D(ByVal i As Integer)
        For iY = 1 To EMod.MeshProperties.KeyPntsY.Count - 1
            Dim j = EMod.MeshProperties.KeyPntsY(iY).FirstMeshEltIndex
            For iZ = 1 To EMod.MeshProperties.KeyPntsZ.Count - 1
                Dim k = EMod.MeshProperties.KeyPntsZ(iZ).FirstMeshEltIndex
                ' The plane's mesh index comes from the cell's lower key point, i - 1.
                Dim ind As Integer = EMod.MeshProperties.KeyPntsX(i - 1).FirstMeshEltIndex
                Dim s2de As Solid2dElt = s2dInfo.Elm2DMshX(ind, j, k)
                ' Only elements with a material are painted, and only when their region is
                ' selected.
                If Not s2de Is Nothing AndAlso Not s2de.mat Is Nothing Then
                    Dim x1 As Double = EMod.MeshProperties.KeyPntsY(iY - 1).XK
                    Dim x2 As Double = EMod.MeshProperties.KeyPntsY(iY).XK
                    Dim y1 As Double = EMod.MeshProperties.KeyPntsZ(iZ - 1).XK
                    Dim y2 As Double = EMod.MeshProperties.KeyPntsZ(iZ).XK
                    Dim cndGrp As Integer = GrpAssocs(s2de.CndGrp)
                    If Not cndGrp = 0 AndAlso lstSelRegs.Contains(cndGrp) Then
                        Dim clr As Color = lstGrpColors(lstSelRegs.IndexOf(cndGrp))
                        FillRectYZ(x1, y1, x2, y2, New SolidBrush(clr), False)
                    End If
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Same as DrawXPlanein2D, for the Y normal, with i and k taken from the X and Z key points.
    ''' </summary>
    Private Sub DrawYPlanein2D(ByVal j As Integer)
        For iX = 1 To EMod.MeshProperties.KeyPntsX.Count - 1
            Dim i = EMod.MeshProperties.KeyPntsX(iX).FirstMeshEltIndex
            For iZ = 1 To EMod.MeshProperties.KeyPntsZ.Count - 1
                Dim k = EMod.MeshProperties.KeyPntsZ(iZ).FirstMeshEltIndex
                Dim ind As Integer = EMod.MeshProperties.KeyPntsY(j - 1).FirstMeshEltIndex
                Dim s2de As Solid2dElt = s2dInfo.Elm2DMshY(i, ind, k)
                If Not s2de Is Nothing AndAlso Not s2de.mat Is Nothing Then
                    Dim x1 As Double = EMod.MeshProperties.KeyPntsX(iX - 1).XK
                    Dim x2 As Double = EMod.MeshProperties.KeyPntsX(iX).XK
                    Dim y1 As Double = EMod.MeshProperties.KeyPntsZ(iZ - 1).XK
                    Dim y2 As Double = EMod.MeshProperties.KeyPntsZ(iZ).XK
                    Dim cndGrp As Integer = GrpAssocs(s2de.CndGrp)
                    If Not cndGrp = 0 AndAlso lstSelRegs.Contains(cndGrp) Then
                        Dim clr As Color = lstGrpColors(lstSelRegs.IndexOf(cndGrp))
                        FillRectXZ(x1, y1, x2, y2, New SolidBrush(clr), False)
                    End If
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Same as DrawXPlanein2D, for the Z normal, with i and j taken from the X and Y key points.
    ''' </summary>
    Private Sub DrawZPlanein2D(ByVal k As Integer)
        For iY = 1 To EMod.MeshProperties.KeyPntsY.Count - 1
            Dim j = EMod.MeshProperties.KeyPntsY(iY).FirstMeshEltIndex
            For iX = 1 To EMod.MeshProperties.KeyPntsX.Count - 1
                Dim i = EMod.MeshProperties.KeyPntsX(iX).FirstMeshEltIndex
                Dim ind As Integer = EMod.MeshProperties.KeyPntsZ(k - 1).FirstMeshEltIndex
                Dim s2de As Solid2dElt = s2dInfo.Elm2DMshZ(i, j, ind)
                If Not s2de Is Nothing AndAlso Not s2de.mat Is Nothing Then
                    Dim y1 As Double = EMod.MeshProperties.KeyPntsY(iY - 1).XK
                    Dim y2 As Double = EMod.MeshProperties.KeyPntsY(iY).XK
                    Dim x1 As Double = EMod.MeshProperties.KeyPntsX(iX - 1).XK
                    Dim x2 As Double = EMod.MeshProperties.KeyPntsX(iX).XK
                    Dim cndGrp As Integer = GrpAssocs(s2de.CndGrp)
                    If Not cndGrp = 0 AndAlso lstSelRegs.Contains(cndGrp) Then
                        Dim clr As Color = lstGrpColors(lstSelRegs.IndexOf(cndGrp))
                        FillRectXY(x1, y1, x2, y2, New SolidBrush(clr), False)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Draws, as 2-pixel lines, the 2D elements crossing the X-plane at mesh index i. At each key
    ''' point (j, k), a Y-normal element gives a line along Z to the next Z key point, and a
    ''' Z-normal element gives a line along Y to the next Y key point.
    ''' </summary>
    Private Sub DrawXPlane2D(ByVal i As Integer)
        ' Nothing is drawn when no 2D solid elements exist.
        If s2dInfo Is Nothing OrElse Not s2dInfo.Sol2dsElts.Count > 0 Then Exit Sub
        For j = 0 To EMod.MeshProperties.KeyPntsY.Count - 1
            Dim y1Index = EMod.MeshProperties.KeyPntsY(j).FirstMeshEltIndex
            For k = 0 To EMod.MeshProperties.KeyPntsZ.Count - 1
                Dim z1Index = EMod.MeshProperties.KeyPntsZ(k).FirstMeshEltIndex

                'check for y line
                If k < EMod.MeshProperties.KeyPntsZ.Count - 1 Then
                    ' The line is skipped at the last Z key point, which has no next point. The
                    ' element is looked up one index past the plane and past the Z key point.
                    Dim s2de = s2dInfo.Elm2DMshY(i + 1, y1Index, z1Index + 1)
                    If Not s2de Is Nothing Then
                        Dim cndGrp As Integer = GrpAssocs(s2de.CndGrp)
                        If Not cndGrp = 0 AndAlso lstSelRegs.Contains(cndGrp) Then
                            Dim clr As Color = lstGrpColors(lstSelRegs.IndexOf(cndGrp))
                            Dim y1 As Double = EMod.MeshProperties.KeyPntsY(j).XK
                            Dim z1 As Double = EMod.MeshProperties.KeyPntsZ(k).XK
                            Dim z2 As Double = EMod.MeshProperties.KeyPntsZ(k + 1).XK
                            DrawLineYZ(y1, z1, y1, z2, New Pen(clr, 2), False)
                        End If
                    End If
                End If

                'check for z line
                If j < EMod.MeshProperties.KeyPntsY.Count - 1 Then
                    ' The line is skipped at the last Y key point, and the element is looked up
                    ' one index past the plane and past the Y key point.
                    Dim s2de = s2dInfo.Elm2DMshZ(i + 1, y1Index + 1, z1Index)
                    If Not s2de Is Nothing Then
                        Dim cndGrp As Integer = GrpAssocs(s2de.CndGrp)
                        If Not cndGrp = 0 AndAlso lstSelRegs.Contains(cndGrp) Then
                            Dim clr As Color = lstGrpColors(lstSelRegs.IndexOf(cndGrp))
                            Dim z1 As Double = EMod.MeshProperties.KeyPntsZ(k).XK
                            Dim y1 As Double = EMod.MeshProperties.KeyPntsY(j).XK
                            Dim y2 As Double = EMod.MeshProperties.KeyPntsY(j + 1).XK
                            DrawLineYZ(y1, z1, y2, z1, New Pen(clr, 2), False)
                        End If
                    End If
                End If
            Next
        Next
    End Sub


End Class
