''' <summary>
''' A user control that builds a space-separated list of geometry names in RegionTextBox from names
''' typed into AddRemoveTextBox. Each name is read by its dot-separated parts: one part is a solid,
''' two parts are a block, and three parts are a single block face whose suffix is X1, X2, Y1, Y2,
''' Z1 or Z2. Adding expands each typed name according to the solid, block or surface radio button
''' and the six face check boxes. Removing parses both boxes into keep and remove sets and subtracts
''' one from the other, splitting a kept parent into its remaining children when only part of it is
''' removed. The radio buttons also set the matching selection mode on MDI3D, and every handler
''' sends exceptions to User.PrintErr.
''' </summary>
Public Class ctlGeomSelect

    ''' <summary>
    ''' Shows or hides the extra selection panel, keeping the link text in step so that it always
    ''' names the action the next click will take.
    ''' </summary>
    Private Sub lblAdvSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAdvSelect.LinkClicked
        Try
            If pnlExtraSelect.Visible = False Then
                lblAdvSelect.Text = "Hide Extra Select..."
                pnlExtraSelect.Visible = True
            Else
                lblAdvSelect.Text = "Show Extra Select..."
                pnlExtraSelect.Visible = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Expands the typed names into region names and appends them to RegionTextBox, then empties
    ''' the input box.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Try
            Dim strAddRemove As New List(Of String)
            Dim aryStrNewRegions As New List(Of String)

            ' Entries are split on spaces and empty entries are discarded. Duplicates within the typed text are dropped
            ' here, but the list is not checked against names already in the Region box.
            For i = 0 To AddRemoveTextBox.Lines.Length - 1
                If AddRemoveTextBox.Lines(i) <> "" Then
                    Dim ary As String() = AddRemoveTextBox.Lines(i).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    For Each str As String In ary
                        If Not strAddRemove.Contains(str) Then
                            strAddRemove.Add(str)
                        End If
                    Next
                End If
            Next

            ' The mode flags are tested in the order solids, blocks, surfaces, so the first
            ' checked flag decides; if none is checked, one-part and two-part names add nothing.
            Dim blnAddSolids As Boolean = rdbSolids.Checked
            Dim blnAddBlocks As Boolean = rdbBlocks.Checked
            Dim blnAddSurfaces As Boolean = rdbSurfaces.Checked

            Dim blnAddX1Surfaces As Boolean = X1CheckBox.Checked
            Dim blnAddX2Surfaces As Boolean = X2CheckBox.Checked
            Dim blnAddY1Surfaces As Boolean = Y1CheckBox.Checked
            Dim blnAddY2Surfaces As Boolean = Y2CheckBox.Checked
            Dim blnAddZ1Surfaces As Boolean = Z1CheckBox.Checked
            Dim blnAddZ2Surfaces As Boolean = Z2CheckBox.Checked

            ' The part count decides how a name is read. This split keeps empty entries, so "A..B"
            ' counts as three parts, and names with four or more parts are ignored.
            For Each str As String In strAddRemove
                Dim aryStr As String() = str.Split(".")
                If aryStr.Length = 1 Then
                    ' The solid is looked up before the mode is checked, so the lookup also runs
                    ' in solid mode with all faces checked, where the result is not used.
                    Dim sld As Solid = EMod.Solid_GetByName(str)
                    If blnAddSolids Then
                        If Not aryStrNewRegions.Contains(str) Then
                            ' With all six faces checked, the whole solid name is kept. Otherwise
                            ' each component block contributes only its checked faces: with X1 and
                            ' Z2 checked and a solid of two blocks, four face names are added.
                            If blnAddX1Surfaces = True AndAlso _
                            blnAddX2Surfaces = True AndAlso _
                            blnAddY1Surfaces = True AndAlso _
                            blnAddY2Surfaces = True AndAlso _
                            blnAddZ1Surfaces = True AndAlso _
                            blnAddZ2Surfaces = True Then
                                aryStrNewRegions.Add(str)
                            Else
                                Dim blk As Block
                                For Each blk In sld.Components.Values
                                    addBlkSurfsToList(aryStrNewRegions, blk.ToString, _
                                        blnAddX1Surfaces, blnAddX2Surfaces, _
                                        blnAddY1Surfaces, blnAddY2Surfaces, _
                                        blnAddZ1Surfaces, blnAddZ2Surfaces)
                                Next
                            End If
                        End If
                    ElseIf blnAddBlocks Then
                        Dim blk As Block
                        ' In block mode a solid name is replaced by its component blocks, or by
                        ' their checked faces when fewer than six are checked.
                        For Each blk In sld.Components.Values
                            If Not aryStrNewRegions.Contains(blk.ToString) Then
                                If blnAddX1Surfaces = True AndAlso _
                                blnAddX2Surfaces = True AndAlso _
                                blnAddY1Surfaces = True AndAlso _
                                blnAddY2Surfaces = True AndAlso _
                                blnAddZ1Surfaces = True AndAlso _
                                blnAddZ2Surfaces = True Then
                                    aryStrNewRegions.Add(blk.ToString)
                                Else
                                    addBlkSurfsToList(aryStrNewRegions, blk.ToString, _
                                        blnAddX1Surfaces, blnAddX2Surfaces, _
                                        blnAddY1Surfaces, blnAddY2Surfaces, _
                                        blnAddZ1Surfaces, blnAddZ2Surfaces)
                                End If
                            End If
                        Next
                    ElseIf blnAddSurfaces Then
                        Dim blk As Block
                        ' Surface mode always expands to faces, even with every box checked, so a
                        ' solid of three blocks with all six faces checked yields 18 names.
                        For Each blk In sld.Components.Values
                            addBlkSurfsToList(aryStrNewRegions, blk.ToString, _
                                blnAddX1Surfaces, blnAddX2Surfaces, _
                                blnAddY1Surfaces, blnAddY2Surfaces, _
                                blnAddZ1Surfaces, blnAddZ2Surfaces)
                        Next
                    End If
                ElseIf aryStr.Length = 2 Then
                    ' A two-part name is a block. There is no solid branch here, so in solid mode
                    ' a block name adds nothing.
                    If blnAddBlocks Then
                        If blnAddX1Surfaces = True AndAlso _
                        blnAddX2Surfaces = True AndAlso _
                        blnAddY1Surfaces = True AndAlso _
                        blnAddY2Surfaces = True AndAlso _
                        blnAddZ1Surfaces = True AndAlso _
                        blnAddZ2Surfaces = True Then
                            If Not aryStrNewRegions.Contains(str) Then
                                aryStrNewRegions.Add(str)
                            End If
                        Else
                            ' addBlkSurfsToList does its own duplicate check, so a block entered
                            ' twice does not list its faces twice.
                            addBlkSurfsToList(aryStrNewRegions, str, _
                                blnAddX1Surfaces, blnAddX2Surfaces, _
                                blnAddY1Surfaces, blnAddY2Surfaces, _
                                blnAddZ1Surfaces, blnAddZ2Surfaces)
                        End If
                    ElseIf blnAddSurfaces Then
                        addBlkSurfsToList(aryStrNewRegions, str, _
                                blnAddX1Surfaces, blnAddX2Surfaces, _
                                blnAddY1Surfaces, blnAddY2Surfaces, _
                                blnAddZ1Surfaces, blnAddZ2Surfaces)
                    End If
                ElseIf aryStr.Length = 3 Then
                    ' A single face is added only when its own check box is ticked, and the radio
                    ' mode is not consulted. The suffix match ignores case, but the name is kept
                    ' as typed, so "B.x1" and "B.X1" are treated as different names. Unknown
                    ' suffixes are dropped.
                    Select Case aryStr(2).ToLower
                        Case "x1"
                            If blnAddX1Surfaces Then
                                If Not aryStrNewRegions.Contains(str) Then
                                    aryStrNewRegions.Add(str)
                                End If
                            End If
                        Case "x2"
                            If blnAddX2Surfaces Then
                                If Not aryStrNewRegions.Contains(str) Then
                                    aryStrNewRegions.Add(str)
                                End If
                            End If
                        Case "y1"
                            If blnAddY1Surfaces Then
                                If Not aryStrNewRegions.Contains(str) Then
                                    aryStrNewRegions.Add(str)
                                End If
                            End If
                        Case "y2"
                            If blnAddY2Surfaces Then
                                If Not aryStrNewRegions.Contains(str) Then
                                    aryStrNewRegions.Add(str)
                                End If
                            End If
                        Case "z1"
                            If blnAddZ1Surfaces Then
                                If Not aryStrNewRegions.Contains(str) Then
                                    aryStrNewRegions.Add(str)
                                End If
                            End If
                        Case "z2"
                            If blnAddZ2Surfaces Then
                                If Not aryStrNewRegions.Contains(str) Then
                                    aryStrNewRegions.Add(str)
                                End If
                            End If
                    End Select
                End If
            Next
            ' A separating space is added only when the box already has text, and the trailing
            ' space is trimmed afterward. Duplicates are checked only within the new list, so a
            ' name already in RegionTextBox can be appended again.
            If RegionTextBox.Text <> "" Then RegionTextBox.Text &= " "
            For Each str As String In aryStrNewRegions
                RegionTextBox.Text &= str & " "
            Next
            RegionTextBox.Text = RegionTextBox.Text.TrimEnd(" ")
            ' The input is cleared even when nothing qualified, so rejected names are not left for
            ' correction.
            AddRemoveTextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Appends blkName plus ".X1", ".X2", ".Y1", ".Y2", ".Z1" and ".Z2" for each true flag, in that
    ''' order, and skips any name already in the list. For example, block "B" with only blnX1 and
    ''' blnY2 set adds "B.X1" and "B.Y2". With all flags false nothing is added.
    ''' </summary>
    Public Sub addBlkSurfsToList( _
    ByRef strRegionNames As System.Collections.Generic.List(Of String), _
    ByVal blkName As String, _
    ByVal blnX1 As Boolean, ByVal blnX2 As Boolean, _
    ByVal blnY1 As Boolean, ByVal blnY2 As Boolean, _
    ByVal blnZ1 As Boolean, ByVal blnZ2 As Boolean)

        If blnX1 = True Then
            If Not strRegionNames.Contains(blkName & ".X1") Then
                strRegionNames.Add(blkName & ".X1")
            End If
        End If
        If blnX2 = True Then
            If Not strRegionNames.Contains(blkName & ".X2") Then
                strRegionNames.Add(blkName & ".X2")
            End If
        End If
        If blnY1 = True Then
            If Not strRegionNames.Contains(blkName & ".Y1") Then
                strRegionNames.Add(blkName & ".Y1")
            End If
        End If
        If blnY2 = True Then
            If Not strRegionNames.Contains(blkName & ".Y2") Then
                strRegionNames.Add(blkName & ".Y2")
            End If
        End If
        If blnZ1 = True Then
            If Not strRegionNames.Contains(blkName & ".Z1") Then
                strRegionNames.Add(blkName & ".Z1")
            End If
        End If
        If blnZ2 = True Then
            If Not strRegionNames.Contains(blkName & ".Z2") Then
                strRegionNames.Add(blkName & ".Z2")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Empties only the region list; the typed names stay.
    ''' </summary>
    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearRegButton.Click
        Try
            RegionTextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub ClearAddRemButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAddRemButton.Click
        Try
            AddRemoveTextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Wraps RemoveGeomFromForm so that its failures are reported rather than propagated.
    ''' </summary>
    Private Sub RemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveButton.Click
        Try
            RemoveGeomFromForm()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Parses both boxes into sets per kind, applies removals in the order solids, blocks,
    ''' surfaces, and then rebuilds RegionTextBox from what is left. It has no error handling of its
    ''' own, so callers must catch.
    ''' </summary>
    Public Sub RemoveGeomFromForm()

        ' Solids are keyed by Name, while blocks and surfaces are keyed by ToString. These keys
        ' also remove repeated names within a box.
        Dim strKeepRegions As New Dictionary(Of String, Solid)
        Dim strKeepBlocks As New Dictionary(Of String, Block)
        Dim strKeepSurfaces As New Dictionary(Of String, Surface)

        Dim strRemoveSolids As New Dictionary(Of String, Solid)
        Dim strRemoveBlocks As New Dictionary(Of String, Block)
        Dim strRemoveSurfaces As New Dictionary(Of String, Surface)

        For i = 0 To AddRemoveTextBox.Lines.Length - 1
            If AddRemoveTextBox.Lines(i) <> "" Then
                Dim ary As String() = AddRemoveTextBox.Lines(i).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                For Each strVal As String In ary
                    ' Unlike AddButton_Click, this split drops empty entries, so "A..B" counts as
                    ' two parts here. Names with more than three parts are ignored.
                    Dim aryVals As String() = strVal.Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)
                    Select Case aryVals.Length
                        Case 1
                            Dim sld As Solid = EMod.Solid_GetByName(aryVals(0))
                            If Not strRemoveSolids.ContainsKey(sld.Name) Then strRemoveSolids.Add(sld.Name, sld)
                        Case 2
                            Dim blk As Block = User.getBlockFromName(strVal)
                            If Not strRemoveBlocks.ContainsKey(blk.ToString) Then strRemoveBlocks.Add(blk.ToString, blk)
                        Case 3
                            Dim srf As Surface = User.getSurfFromName(strVal)
                            If Not strRemoveSurfaces.ContainsKey(srf.ToString) Then strRemoveSurfaces.Add(srf.ToString, srf)
                    End Select
                Next
            End If
        Next

        ' The current region names are parsed the same way into the keep sets.
        For i = 0 To RegionTextBox.Lines.Length - 1
            If RegionTextBox.Lines(i) <> "" Then
                Dim ary As String() = RegionTextBox.Lines(i).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                For Each strVal As String In ary
                    Dim aryVals As String() = strVal.Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)
                    Select Case aryVals.Length
                        Case 1
                            Dim sld As Solid = EMod.Solid_GetByName(aryVals(0))
                            If Not strKeepRegions.ContainsKey(sld.Name) Then strKeepRegions.Add(sld.Name, sld)
                        Case 2
                            Dim blk As Block = User.getBlockFromName(strVal)
                            If Not strKeepBlocks.ContainsKey(blk.ToString) Then strKeepBlocks.Add(blk.ToString, blk)
                        Case 3
                            Dim srf As Surface = User.getSurfFromName(strVal)
                            If Not strKeepSurfaces.ContainsKey(srf.ToString) Then strKeepSurfaces.Add(srf.ToString, srf)
                    End Select
                Next
            End If
        Next

        ' Removing a solid drops the solid itself, any of its blocks, and each of their six faces
        ' listed separately. BSurfaces_array is read at indexes 1 to 6, so it must hold a surface
        ' at each of those positions.
        For Each sld As Solid In strRemoveSolids.Values
            If strKeepRegions.ContainsKey(sld.Name) Then
                strKeepRegions.Remove(sld.Name)
            End If
            Dim blk As Block
            For Each blk In sld.Components.Values
                If strKeepBlocks.ContainsKey(blk.ToString) Then
                    strKeepBlocks.Remove(blk.ToString)
                End If
                For i = 1 To 6
                    Dim srf As Surface = blk.BSurfaces_array(i)
                    If strKeepSurfaces.ContainsKey(srf.ToString) Then
                        strKeepSurfaces.Remove(srf.ToString)
                    End If
                Next
            Next
        Next

        '''''''blocks

        For Each blk As Block In strRemoveBlocks.Values
            ' When the parent solid of a removed block was kept whole, the solid is replaced by
            ' its other blocks, matched by ID. Removing one block of a three-block solid therefore
            ' leaves two block names.
            If strKeepRegions.ContainsKey(blk.Solid.ToString) Then
                strKeepRegions.Remove(blk.Solid.ToString)
                For Each blkC As Block In blk.Solid.Components.Values
                    If Not blkC.ID = blk.ID AndAlso Not strKeepBlocks.ContainsKey(blkC.ToString) Then strKeepBlocks.Add(blkC.ToString, blkC)
                Next
            End If
            ' The block itself and any of its faces listed separately are then dropped from the
            ' keep sets.
            If strKeepBlocks.ContainsKey(blk.ToString) Then
                strKeepBlocks.Remove(blk.ToString)
            End If
            For i = 1 To 6
                Dim srf As Surface = blk.BSurfaces_array(i)
                If strKeepSurfaces.ContainsKey(srf.ToString) Then
                    strKeepSurfaces.Remove(srf.ToString)
                End If
            Next
        Next

        ''''surfaces
        For Each srf As Surface In strRemoveSurfaces.Values
            ' Removing a face splits a kept parent. A kept solid becomes its other blocks plus the
            ' other five faces of this block. For example, region "S" with blocks B1 and B2, after
            ' removing B1's X1 face, leaves B2 and five faces of B1. Sibling faces are told apart
            ' by GetLocalDirection.
            If strKeepRegions.ContainsKey(srf.Block.Solid.ToString) Then
                strKeepRegions.Remove(srf.Block.Solid.ToString)
                For Each blkC As Block In srf.Block.Solid.Components.Values
                    If Not blkC.ID = srf.Block.ID AndAlso Not strKeepBlocks.ContainsKey(blkC.ToString) Then strKeepBlocks.Add(blkC.ToString, blkC)
                Next
                For i = 1 To 6
                    Dim srfL As Surface = srf.Block.BSurfaces_array(i)
                    If Not srfL.GetLocalDirection = srf.GetLocalDirection AndAlso Not strKeepSurfaces.ContainsKey(srfL.ToString) Then strKeepSurfaces.Add(srfL.ToString, srfL)
                Next
            End If
            ' A kept block that contains the removed face is likewise replaced by its other five
            ' faces.
            If strKeepBlocks.ContainsKey(srf.Block.ToString) Then
                strKeepBlocks.Remove(srf.Block.ToString)
                For i = 1 To 6
                    Dim srfL As Surface = srf.Block.BSurfaces_array(i)
                    If Not srfL.GetLocalDirection = srf.GetLocalDirection AndAlso Not strKeepSurfaces.ContainsKey(srfL.ToString) Then strKeepSurfaces.Add(srfL.ToString, srfL)
                Next
            End If

            ' Finally, the face itself is dropped if it was listed directly.
            If strKeepSurfaces.ContainsKey(srf.ToString) Then
                strKeepSurfaces.Remove(srf.ToString)
            End If
        Next

        '''adjust text in boxes

        AddRemoveTextBox.Clear()
        ' Both boxes are cleared, so removal names with no match simply disappear. The region list
        ' is rebuilt grouped by kind, solids, then blocks, then surfaces, rather than in its
        ' original order.
        RegionTextBox.Clear()

        For Each sld As Solid In strKeepRegions.Values
            RegionTextBox.Text &= sld.ToString & " "
        Next
        For Each blk As Block In strKeepBlocks.Values
            RegionTextBox.Text &= blk.ToString & " "
        Next
        For Each srf As Surface In strKeepSurfaces.Values
            RegionTextBox.Text &= srf.ToString & " "
        Next

        ' Trims the trailing space left by the last appended name.
        RegionTextBox.Text = RegionTextBox.Text.TrimEnd()

    End Sub

    Public Function removeGeom1FromGeom2(ByVal strGeom1 As String, ByRef strGeom2 As String) As String
        Return strGeom2
    End Function

    ''' <summary>
    ''' Mirrors surface mode onto MDI3D. Acting only when checked means the unchecked event from the
    ''' previously selected radio button changes nothing.
    ''' </summary>
    Private Sub rdbSurfaces_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbSurfaces.CheckedChanged
        Try
            If rdbSurfaces.Checked = True Then
                MDI3D.SurfaceRadioButton.Checked = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Block mode selects object picking on MDI3D with blocks as the kind, and hides MDI3D's
    ''' ObjectPanel.
    ''' </summary>
    Private Sub rdbBlocks_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbBlocks.CheckedChanged
        Try
            If rdbBlocks.Checked = True Then
                MDI3D.ObjectRadioButton.Checked = True
                MDI3D.BlockRadioButton.Checked = True
                MDI3D.ObjectPanel.Hide()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Solid mode works the same way with solids as the kind.
    ''' </summary>
    Private Sub rdbSolids_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbSolids.CheckedChanged
        Try
            If rdbSolids.Checked = True Then
                MDI3D.ObjectRadioButton.Checked = True
                MDI3D.SolidRadioButton.Checked = True
                MDI3D.ObjectPanel.Hide()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the same radio-to-MDI3D mapping as the three CheckedChanged handlers, so both
    ''' places must change together.
    ''' </summary>
    Private Sub setSelectionControl()
        If rdbSurfaces.Checked = True Then
            MDI3D.SurfaceRadioButton.Checked = True
        ElseIf rdbBlocks.Checked = True Then
            MDI3D.ObjectRadioButton.Checked = True
            MDI3D.BlockRadioButton.Checked = True
            MDI3D.ObjectPanel.Hide()
        ElseIf rdbSolids.Checked = True Then
            MDI3D.ObjectRadioButton.Checked = True
            MDI3D.SolidRadioButton.Checked = True
            MDI3D.ObjectPanel.Hide()
        End If
    End Sub

    ''' <summary>
    ''' VisibleChanged fires on both showing and hiding, so the mapping is applied in both cases.
    ''' </summary>
    Private Sub ctlGeomSelect_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            setSelectionControl()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checking all six faces makes Add keep whole solid or block names in solid and block modes
    ''' instead of expanding them to faces.
    ''' </summary>
    Private Sub lblSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSelectAll.LinkClicked
        Try
            X1CheckBox.Checked = True
            X2CheckBox.Checked = True
            Y1CheckBox.Checked = True
            Y2CheckBox.Checked = True
            Z1CheckBox.Checked = True
            Z2CheckBox.Checked = True
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' With every face unchecked, Add produces nothing in any mode, because each path either
    ''' requires a face flag or passes all-false flags to addBlkSurfsToList.
    ''' </summary>
    Private Sub lblSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSelectNone.LinkClicked
        Try
            X1CheckBox.Checked = False
            X2CheckBox.Checked = False
            Y1CheckBox.Checked = False
            Y2CheckBox.Checked = False
            Z1CheckBox.Checked = False
            Z2CheckBox.Checked = False
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
