' Lets the user build or edit a flow bar as a chain of axis-aligned segments between 3-D points,
' then sends it on for creation or modification. Points live in lstPoints, which is bound to
' lboxPts and mirrored into both point controls' "existing" combo boxes. Each segment is written
' to dgvSegments at row SS_Row_Clicked and kept at the same index in lstSegments. ApplyChanges
' turns the point list and the grid into strings and passes them to EFlowBarE. In modify mode,
' selecting a flow bar loads its points and segments, and the coordinate-change buttons move
' points in place and then apply at once.
Option Explicit On


Imports ElectroFlo.BCFlowBarE.EFlowBarE
Imports ElectroFlo.GlbModelE.EMod
Public Class formFlowBars
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate
    ''' <summary>
    ''' Grid row the next segment is written to. Clicking a cell sets it, so the next segment
    ''' overwrites that row; each write moves it on by one.
    ''' </summary>
    Public SS_Row_Clicked As Integer = 0

    ''' <summary>
    ''' Column positions for the three-column layout written by SetDGVRow(rowIndex, Dir, Dist). They
    ''' are the same grid positions 0 to 2 that DGVCol_New calls Pt1index, Pt2index and Width.
    ''' </summary>
    Private Enum DGVCol As Integer
        Dir = 0
        Dist = 1
        AreaMult = 2
    End Enum
    ''' <summary>
    ''' Column positions for the six-column segment layout. getFBSegstrFromSS reads these same
    ''' positions by literal index 0 to 5, so reordering them changes the segment string.
    ''' </summary>
    Private Enum DGVCol_New As Integer
        Pt1index = 0
        Pt2index = 1
        Width = 2
        Height = 3
        Shape = 4
        Roughness = 5
    End Enum
    ''' <summary>
    ''' The last point on the splicesheet
    ''' </summary>
    ''' <remarks></remarks>
    Public LastX, LastY, LastZ As Double
    ''' <summary>
    ''' Points of the flow bar being edited. Grid Pt1index/Pt2index cells hold indices into this
    ''' list, so its order must match lboxPts and the flow bar's own point list.
    ''' </summary>
    Private lstPoints As New List(Of FBPoint)
    ''' <summary>
    ''' Segments indexed by grid row, so row n of dgvSegments and lstSegments(n) describe the same
    ''' segment.
    ''' </summary>
    Private lstSegments As New List(Of FBSegment)
    ''' <summary>
    ''' Set while the Include check box is changed from code, so its CheckedChanged handler does not
    ''' send a modify call back for a value just loaded.
    ''' </summary>
    Private blnSettingInclude As Boolean = False
    ''' <summary>
    ''' Binding manager for lstPoints. List(Of T) raises no change notifications, so after every
    ''' add, clear or coordinate change, cm.Refresh() is what makes lboxPts show the new contents.
    ''' </summary>
    Private cm As CurrencyManager = CType(Me.BindingContext(Me.lstPoints), CurrencyManager)
    Private Sub frmFlowBars_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Gives cboShape a valid index, because btnCreateSegment casts SelectedIndex straight
            ' to FBTypeEnum.
            Me.cboShape.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmFlowBars)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dgvSegments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSegments.Click
        Try
            ' Remembers the clicked row so the next segment overwrites it. With no selected cell
            ' SelectedCells(0) throws, and the error is only printed.
            SS_Row_Clicked = dgvSegments.SelectedCells(0).RowIndex
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    ''' <summary>
    ''' Writes a direction code, a distance and an area multiplier of 1 into the three-column
    ''' layout. The SetNextDGVRow* methods use it.
    ''' </summary>
    Private Sub SetDGVRow(ByVal rowIndex As Integer, ByVal Dir As Byte, ByVal Dist As Double)

        Dim dgv As DataGridView = dgvSegments
        ' Adds one row when the grid has fewer than rowIndex + 2 rows. Writing one row past the
        ' last filled one therefore still leaves a trailing row. Only one row is added per call.
        If dgv.RowCount < rowIndex + 2 Then
            dgv.Rows.Add()
        End If
        dgv(CInt(DGVCol.Dir), rowIndex).Value = Dir
        dgv(CInt(DGVCol.Dist), rowIndex).Value = Dist
        dgv(CInt(DGVCol.AreaMult), rowIndex).Value = 1

    End Sub
    ''' <summary>
    ''' Writes one segment in the six-column layout. Points are stored as their positions in
    ''' lboxPts, and width, height, roughness and shape as text.
    ''' </summary>
    Private Sub SetDGVRow(ByVal rowIndex As Integer, ByVal pt1 As FBPoint, ByVal pt2 As FBPoint, ByVal width_ As String, ByVal height_ As String, ByVal roughness_ As String, ByVal shape_ As String)
        Dim dgv As DataGridView = dgvSegments
        If dgv.RowCount < rowIndex + 2 Then
            dgv.Rows.Add()
        End If
        ' IndexOf returns -1 for a point not in lboxPts, and that -1 would be stored in the cell.
        dgv(CInt(DGVCol_New.Pt1index), rowIndex).Value = lboxPts.Items.IndexOf(pt1)
        dgv(CInt(DGVCol_New.Pt2index), rowIndex).Value = lboxPts.Items.IndexOf(pt2)
        dgv(CInt(DGVCol_New.Width), rowIndex).Value = width_
        dgv(CInt(DGVCol_New.Height), rowIndex).Value = height_
        dgv(CInt(DGVCol_New.Roughness), rowIndex).Value = roughness_
        dgv(CInt(DGVCol_New.Shape), rowIndex).Value = shape_


    End Sub
    ''' <summary>
    ''' Records a move from (LastX, LastY) to (X, Y) as one axis-aligned step along whichever axis
    ''' changed more. Example: Last = (0, 0) and click (10, 3) gives deltaX 10 &gt; 3, so code 3
    ''' with distance 10 is written, an X segment is drawn from 0 to 10, and LastX becomes 10. The 3
    ''' units of Y are dropped and LastY stays 0.
    ''' </summary>
    Public Sub SetNextDGVRowXY(ByVal X As Double, ByVal Y As Double)
        Dim deltaX As Double
        Dim deltaY As Double
        Dim absX As Double
        Dim absY As Double


        deltaX = X - LastX
        deltaY = Y - LastY
        absX = Math.Abs(deltaX)
        absY = Math.Abs(deltaY)
        ' A tie (absX = absY) goes to the Y branch. Codes used: 3 for +X, 0 for −X, 4 for +Y, 1
        ' for −Y.
        If absX > absY Then
            If deltaX > 0 Then
                SetDGVRow(SS_Row_Clicked, 3, absX)
            Else
                SetDGVRow(SS_Row_Clicked, 0, absX)
            End If
            ' Draws from the old position before LastX is updated. Only the axis that moved is
            ' updated, so the next call measures from the new end point.
            DrawXfbSeg(LastX, X, LastY, LastZ)
            LastX = X
        Else
            If deltaY > 0 Then
                SetDGVRow(SS_Row_Clicked, 4, absY)
            Else
                SetDGVRow(SS_Row_Clicked, 1, absY)
            End If
            DrawYfbSeg(LastY, Y, LastX, LastZ)
            LastY = Y
        End If
        ' Moves to the next row, so consecutive calls fill consecutive rows unless a grid click
        ' resets the position.
        SS_Row_Clicked += 1


    End Sub
    ''' <summary>
    ''' Same step rule as SetNextDGVRowXY but in the X–Z plane, with codes 5 for +Z and 2 for −Z.
    ''' LastY is never changed here.
    ''' </summary>
    Public Sub SetNextDGVRowXZ(ByVal X As Double, ByVal Z As Double)
        Dim deltaX As Double
        Dim deltaZ As Double
        Dim absX As Double
        Dim absZ As Double


        deltaX = X - LastX
        deltaZ = Z - LastZ
        absX = Math.Abs(deltaX)
        absZ = Math.Abs(deltaZ)
        If absX > absZ Then
            If deltaX > 0 Then
                SetDGVRow(SS_Row_Clicked, 3, absX)
            Else
                SetDGVRow(SS_Row_Clicked, 0, absX)
            End If
            DrawXfbSeg(LastX, X, LastY, LastZ)
            LastX = X
        Else
            If deltaZ > 0 Then
                SetDGVRow(SS_Row_Clicked, 5, absZ)
            Else
                SetDGVRow(SS_Row_Clicked, 2, absZ)
            End If
            DrawZfbSeg(LastZ, Z, LastX, LastY)
            LastZ = Z
        End If
        SS_Row_Clicked += 1


    End Sub
    ''' <summary>
    ''' Same step rule in the Y–Z plane. Y wins only when strictly larger, so a tie goes to Z. LastX
    ''' is never changed here.
    ''' </summary>
    Public Sub SetNextDGVRowYZ(ByVal Y As Double, ByVal Z As Double)
        Dim deltaY As Double
        Dim deltaZ As Double
        Dim absY As Double
        Dim absZ As Double


        deltaY = Y - LastY
        deltaZ = Z - LastZ
        absY = Math.Abs(deltaY)
        absZ = Math.Abs(deltaZ)
        If absY > absZ Then
            If deltaY > 0 Then
                SetDGVRow(SS_Row_Clicked, 4, absY)
            Else
                SetDGVRow(SS_Row_Clicked, 1, absY)
            End If
            DrawYfbSeg(LastY, Y, LastX, LastZ)
            LastY = Y
        Else
            If deltaZ > 0 Then
                SetDGVRow(SS_Row_Clicked, 5, absZ)
            Else
                SetDGVRow(SS_Row_Clicked, 2, absZ)
            End If
            DrawZfbSeg(LastZ, Z, LastX, LastY)
            LastZ = Z
        End If
        SS_Row_Clicked += 1
    End Sub

    ''' <summary>
    ''' Each of these three wrappers draws one axis-parallel segment in the highlight color with a
    ''' new Pen, passing False as the last argument.
    ''' </summary>
    Public Sub DrawXfbSeg(ByVal X1 As Double, ByVal X2 As Double, ByVal Y As Double, ByVal Z As Double)
        DrawXSeg(X1, X2, Y, Z, New Pen(EMod.HighlightColor), False)
    End Sub

    Public Sub DrawYfbSeg(ByVal Y1 As Double, ByVal Y2 As Double, ByVal X As Double, ByVal Z As Double)
        DrawYSeg(Y1, Y2, X, Z, New Pen(EMod.HighlightColor), False)
    End Sub

    Public Sub DrawZfbSeg(ByVal Z1 As Double, ByVal Z2 As Double, ByVal X As Double, ByVal Y As Double)
        DrawZSeg(Z1, Z2, X, Y, New Pen(EMod.HighlightColor), False)
    End Sub

    ''' <summary>
    ''' Sends the form's points and segments to the flow bar layer. In create mode it creates a new
    ''' flow bar under the current part; otherwise it modifies the flow bar selected in NameListBox.
    ''' Exceptions are not caught here: they reach ApplyButton_Click or the Change buttons, which
    ''' print them.
    ''' </summary>
    Public Sub ApplyChanges()
        ' Both strings are built before anything is cleared, so clearing the grid in create mode
        ' does not lose the data being sent.
        Dim strFlows As String = getFBPtStrFromForm()
        Dim strSegs As String = getFBSegstrFromSS(dgvSegments)
        If CreateRadioButton.Checked Then
            ' A duplicate name stops creation before the grid is cleared, so the user can rename
            ' without re-entering segments.
            If User.ObjectExistsInList(NameTextBox.Text, EMod.CurrentPart.Flowbars) Then
                Throw New Exception("Flowbar with that name already exists in this part. Please rename.")
            End If


            Dim oFlowBars As New BCFlowBarE.EFlowBarE
            'pass in everything
            'clear out speadsheet
            dgvSegments.Rows.Clear()
            ' With the grid cleared and SS_Row_Clicked reset to 0, the next flow bar starts at row
            ' 0. lstPoints is kept, so its points stay available.
            lstSegments.Clear()
            SS_Row_Clicked = 0
            oFlowBars.create_flowbar(NameTextBox.Text, strFlows, strSegs, EMod.CurrentPart.Name, EMod.CurrentPart.AssemblyPtr.Name, Me.Coord_CB.Text)

        Else 'modified version of flow bar
            ' Modify mode expects a flow bar selected in NameListBox. Name, part and assembly come
            ' from that object, not from NameTextBox, and the last three arguments are passed as
            ' empty strings.
            Dim oFlowBar As BCFlowBarE.EFlowBarE = DirectCast(NameListBox.SelectedItem, BCFlowBarE.EFlowBarE)
            oFlowBar.modify_flowbar(oFlowBar.Name, oFlowBar.PartPtr.Name, oFlowBar.PartPtr.AssemblyPtr.Name, strFlows, strSegs, "", "", "")
        End If
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ApplyChanges()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds one bracketed group per complete grid row, in the order pt1, pt2, width, height,
    ''' shape, roughness. Groups are joined with no separator. Example: a row 0, 1, 2, 3,
    ''' "Rectangular", 0.1 becomes "[0 1 2 3 0 0.1]".
    ''' </summary>
    Public Function getFBSegstrFromSS(ByVal dgv As DataGridView) As String
        Dim stmp As String = ""

        Dim i As Integer
        For i = 0 To dgv.RowCount - 1
            ' Rows whose first three cells are not all numeric are skipped. That includes the
            ' empty trailing row and rows written in the three-column layout.
            If IsNumeric(dgv(0, i).Value) AndAlso IsNumeric(dgv(1, i).Value) AndAlso IsNumeric(dgv(2, i).Value) Then

                Dim str As String = User.getCellValueFromDGV(dgv, i, 4)
                ' Shape text is mapped to its number regardless of case. Any other text, such as
                ' the "0" or "1" written by addSeg, is passed through unchanged.
                If str.ToLower = "rectangular" Then
                    str = "0"
                ElseIf str.ToLower = "oval" Then
                    str = "1"
                End If

                stmp &= "[" & User.getCellValueFromDGV(dgv, i, 0) & " " & User.getCellValueFromDGV(dgv, i, 1) & _
                        " " & User.getCellValueFromDGV(dgv, i, 2) & " " & User.getCellValueFromDGV(dgv, i, 3) & _
                        " " & str & " " & User.getCellValueFromDGV(dgv, i, 5) & "]"

            End If
        Next

        Return stmp
    End Function
    ''' <summary>
    ''' Serializes lstPoints through the flow bar class's shared helper. The False and three zeros
    ''' are passed as fixed values.
    ''' </summary>
    Public Function getFBPtStrFromForm() As String
        Return BCFlowBarE.EFlowBarE.getStrFromFBpoints(lstPoints, False, 0, 0, 0)

    End Function

    ''' <summary>
    ''' Swaps the name entry panel for the flow bar list in the same place. Entering modify mode
    ''' reloads the list from EMod.lstFlowBars.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked Then
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                RefreshListBox()
            Else
                ListPanel.Visible = False
                NamePanel.Visible = True
            End If
            Resize_Form()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Public Sub Resize_Form()
    End Sub

    ''' <summary>
    ''' Refills NameListBox from the global flow bar list. Delete and mode switching call it.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxList(Me.NameListBox, EMod.lstFlowBars)
        Me.Resize_Form()
    End Sub

    ''' <summary>
    ''' Loads the selected flow bar into every part of the form: name, include flag, segment list,
    ''' common properties, grid rows, point list and both point combos. It then draws the flow bar.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            Dim oFlowbar As BCFlowBarE.EFlowBarE = DirectCast(NameListBox.SelectedItem, BCFlowBarE.EFlowBarE)
            If Not oFlowbar Is Nothing Then
                NameTextBox.Text = oFlowbar.Name
                ' The guard flag stops IncludeCheckBox_CheckedChanged from sending this loaded
                ' value straight back as a modification.
                blnSettingInclude = True
                IncludeCheckBox.Checked = oFlowbar.Include
                blnSettingInclude = False
                lstSegments.Clear()
                For Each seg As bcFlowBarE.eFlowBarE.FBSegment In oFlowbar.lstFBSegments
                    lstSegments.Add(seg)
                Next

                'set common properties
                If oFlowbar.lstFBSegments.Count > 0 Then
                    ' Width, height, roughness and shape are taken from the first segment only, as
                    ' defaults for new segments.
                    Dim oSegment As BCFlowBarE.EflowBarE.FBSegment = oFlowbar.lstFBSegments(0)
                    Me.txtWidth.Text = CStr(oSegment.Width)
                    Me.txtHeight.Text = CStr(oSegment.Height)
                    Me.txtRoughness.Text = CStr(oSegment.Roughness)
                    Me.cboShape.SelectedIndex = CInt(oSegment.Shape)
                End If

                'set segments
                dgvSegments.Rows.Clear()
                ' One extra row is kept after the segments. SS_Row_Clicked is set to the count, so
                ' the next new segment is appended there rather than overwriting one.
                dgvSegments.RowCount = oFlowbar.lstFBSegments.Count + 1
                SS_Row_Clicked = oFlowbar.lstFBSegments.Count
                Dim i As Integer = 0
                For Each oSegment As FBSegment In oFlowbar.lstFBSegments
                    ' Indices come from oFlowbar.lstPts. lstPoints is refilled below from that
                    ' same list in the same order, so these indices match lboxPts and lblPtID.
                    dgvSegments.Item(CInt(DGVCol_New.Pt1index), i).Value = oFlowbar.lstPts.IndexOf(oSegment.ptStart)
                    dgvSegments.Item(CInt(DGVCol_New.Pt2index), i).Value = oFlowbar.lstPts.IndexOf(oSegment.ptEnd)
                    dgvSegments.Item(CInt(DGVCol_New.Width), i).Value = oSegment.Width
                    dgvSegments.Item(CInt(DGVCol_New.Height), i).Value = oSegment.Height
                    dgvSegments.Item(CInt(DGVCol_New.Shape), i).Value = oSegment.Shape
                    dgvSegments.Item(CInt(DGVCol_New.Roughness), i).Value = oSegment.Roughness
                    i += 1
                Next

                'clear points
                lstPoints.Clear()
                'set points
                Me.CtlFlowBarPoint1.cboExisting.Items.Clear()
                Me.CtlFlowBarPoint2.cboExisting.Items.Clear()
                ' The same FBPoint objects are shared with the flow bar, so later coordinate
                ' changes through lstPoints also change the flow bar's points.
                For Each oPoint As FBPoint In oFlowbar.lstPts
                    lstPoints.Add(oPoint)
                    Me.CtlFlowBarPoint1.cboExisting.Items.Add(oPoint)
                    Me.CtlFlowBarPoint2.cboExisting.Items.Add(oPoint)
                Next
                Me.lboxPts.DataSource = Me.lstPoints

                ' Makes the rebound list box pick up the refilled lstPoints.
                cm.Refresh()
                Draw_FlowBar(oFlowbar, True)
            End If


        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the listed point whose X, Y and Z exactly equal the given texts, or Nothing.
    ''' Non-numeric text makes CDbl throw, and that exception reaches the caller. Reusing a matching
    ''' point lets segments share point objects.
    ''' </summary>
    Private Function tryGetPoint(ByVal X As String, ByVal Y As String, ByVal Z As String) As FBPoint
        For Each oPoint As FBPoint In Me.lboxPts.Items
            If oPoint.X = CDbl(X) AndAlso oPoint.Y = CDbl(Y) AndAlso oPoint.Z = CDbl(Z) Then
                Return oPoint
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds one segment from the two point controls and the common property boxes, adds it to the
    ''' grid at SS_Row_Clicked and draws it. It then sets point 1 to this segment's end point so the
    ''' next segment continues the chain.
    ''' </summary>
    Private Sub btnCreateSegment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateSegment.Click
        Try
            If txtHeight.Text = "" Then
                MsgBox("Please set the height.")
                Exit Sub
            End If
            If txtWidth.Text = "" Then
                MsgBox("Please set the width")
                Exit Sub
            End If
            If txtRoughness.Text = "" Then
                MsgBox("Please set the roughness")
                Exit Sub
            End If


            'GET points
            'Point 1
            Dim pt1 As FBPoint
            ' In "new" mode an existing point at the same coordinates is reused; only if none
            ' exists is a point created and listed. The name is kept only when the inlet/outlet
            ' box is checked.
            With Me.CtlFlowBarPoint1
                If .rdbNew.Checked Then
                    'tryFindPoint
                    pt1 = tryGetPoint(.txtX.Text, .txtY.Text, .txtZ.Text)
                    'create point
                    If pt1 Is Nothing Then
                        Dim name As String = ""
                        If .chkInletOutlet.Checked Then
                            name = .txtName.Text
                        End If
                        pt1 = New FBPoint(CDbl(.txtX.Text), CDbl(.txtY.Text), CDbl(.txtZ.Text), .chkInletOutlet.Checked, name)
                        'and add it to the listbox
                        addPoint(pt1)
                    End If
                Else
                    ' In "existing" mode the point comes from the combo. With nothing selected pt1
                    ' is Nothing.
                    pt1 = DirectCast(.cboExisting.SelectedItem, FBPoint)
                End If

            End With
            'Point 2
            Dim pt2 As FBPoint
            With Me.CtlFlowBarPoint2
                If .rdbNew.Checked Then
                    pt2 = tryGetPoint(.txtX.Text, .txtY.Text, .txtZ.Text)
                    'create point
                    If pt2 Is Nothing Then
                        Dim name As String = ""
                        If .chkInletOutlet.Checked Then
                            name = .txtName.Text
                        End If

                        pt2 = New FBPoint(CDbl(.txtX.Text), CDbl(.txtY.Text), CDbl(.txtZ.Text), .chkInletOutlet.Checked, name)
                        'and add it to the listbox
                        Me.addPoint(pt2)
                    End If
                    'point should exist
                Else
                    pt2 = DirectCast(.cboExisting.SelectedItem, FBPoint)

                End If
            End With

            'make sure the 2 points are not the same
            If Object.ReferenceEquals(pt1, pt2) Then
                ' Same object rather than equal coordinates: because new points are reused by
                ' tryGetPoint, the same coordinates entered twice yield one object. Two unselected
                ' combos (both Nothing) also end here.
                Throw New Exception("Both points of the segment are the same. Please make sure the points are different.")
            End If
            'make sure this only has one direction change
            Dim changeVal As Integer = 0
            ' Counts the axes on which the two points differ. Example: (0,0,0) to (0,5,0) gives 1
            ' and is accepted; (0,0,0) to (3,5,0) gives 2 and is rejected.
            If pt1.X <> pt2.X Then changeVal += 1
            If pt1.Y <> pt2.Y Then changeVal += 1
            If pt1.Z <> pt2.Z Then changeVal += 1

            If changeVal > 1 Then
                Throw New Exception("Segments can only go in one direction. This segment changes in two dimensions. Please fix this.")
            End If

            'create segment
            Dim sgmt As FBSegment = New FBSegment(pt1, pt2, txtWidth.Text, txtHeight.Text, txtRoughness.Text, _
                                                  CType(cboShape.SelectedIndex, FBTypeEnum))
            'add it to the dgv
            addSeg(sgmt)
            'set 2nd to 1st etc.....
            Me.set2ndTo1stETC(pt2)

            Dim X1 As Double, Y1 As Double, Z1 As Double
            Dim X2 As Double, Y2 As Double, Z2 As Double
            ' Converts both ends for the frame named in Coord_CB. Only the start point's other two
            ' coordinates place the line, which holds because the segment changes along one axis
            ' only.
            pt1.GetXYZGlb(X1, Y1, Z1, Me.Coord_CB.Text)
            pt2.GetXYZGlb(X2, Y2, Z2, Me.Coord_CB.Text)
            'draw it
            Select Case sgmt.Direction
                Case FBPlnDirEnum.Xneg, FBPlnDirEnum.Xpos
                    DrawXfbSeg(X1, X2, Y1, Z1)
                Case FBPlnDirEnum.Yneg, FBPlnDirEnum.Ypos
                    DrawYfbSeg(Y1, Y2, X1, Z1)
                Case FBPlnDirEnum.Zneg, FBPlnDirEnum.Zpos
                    DrawZfbSeg(Z1, Z2, X1, Y1)
            End Select
            RefreshGraphics()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every new point goes to lstPoints and both combos, so it can be picked as an existing point
    ''' for later segments. Refreshing cm shows it in lboxPts.
    ''' </summary>
    Private Sub addPoint(ByVal pt As FBPoint)
        lstPoints.Add(pt)
        Me.CtlFlowBarPoint1.cboExisting.Items.Add(pt)
        Me.CtlFlowBarPoint2.cboExisting.Items.Add(pt)
        cm.Refresh()
    End Sub

    ''' <summary>
    ''' Writes the segment at SS_Row_Clicked, replacing the entry there if one exists, otherwise
    ''' appending. It then advances SS_Row_Clicked.
    ''' </summary>
    Private Sub addSeg(ByVal seg As FBSegment)
        If SS_Row_Clicked < lstSegments.Count Then
            lstSegments(SS_Row_Clicked) = seg
        Else
            lstSegments.Add(seg)
        End If
        ' lstSegments follows the grid row chosen by SS_Row_Clicked, so
        ' dgvSegments_RowHeaderMouseClick can look segments up by grid row.
        Me.SetDGVRow(SS_Row_Clicked, seg.ptStart, seg.ptEnd, CStr(seg.Width), CStr(seg.Height), CStr(seg.Roughness), CStr(CInt(seg.Shape)))
        SS_Row_Clicked += 1

    End Sub

    ''' <summary>
    ''' Switches point 1 to "existing" and selects the given point, so the next segment starts where
    ''' the last one ended.
    ''' </summary>
    Private Sub set2ndTo1stETC(ByVal lastPt As FBPoint)
        Me.CtlFlowBarPoint1.rdbExisting.Checked = True
        Me.CtlFlowBarPoint1.cboExisting.SelectedItem = lastPt

    End Sub

    ''' <summary>
    ''' Deletes every selected flow bar in one call, passing their full names separated by single
    ''' spaces, for example "A B". With nothing selected an empty string is passed.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim s As String = ""
            For Each oflowbar As BCFlowBarE.eFlowBarE In Me.NameListBox.SelectedItems
                s &= oflowbar.FullName & " "
            Next
            ' Removes the space left after the last name.
            s = s.TrimEnd(" "c)
            Dim oflowbar_ As New BCFlowBarE.eFlowBarE
            oflowbar_.delete_flowbars(s)
            RefreshListBox()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' In modify mode, sends the new include state of the selected flow bar at once as "True" or
    ''' "False". Changes made while loading (blnSettingInclude) and in create mode are ignored.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            If blnSettingInclude = False Then
                If ModifyRadioButton.Checked Then
                    Dim oflowbar As BCFlowBarE.eFlowBarE = DirectCast(Me.NameListBox.SelectedItem, BCFlowBarE.eFlowBarE)
                    If Not oflowbar Is Nothing Then
                        oflowbar.modify_flowbar_include(oflowbar.Name, oflowbar.PartPtr.Name, oflowbar.PartPtr.AssemblyPtr.Name, CStr(Me.IncludeCheckBox.Checked))
                    End If
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the point list and both combos only. Grid rows and lstSegments are left untouched.
    ''' </summary>
    Private Sub btnClearPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPoints.Click
        Try
            Me.lstPoints.Clear()
            Me.CtlFlowBarPoint1.cboExisting.Items.Clear()
            Me.CtlFlowBarPoint2.cboExisting.Items.Clear()
            cm.Refresh()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Resets SS_Row_Clicked so the next segment is written at row 0 and lstSegments is appended
    ''' from the start.
    ''' </summary>
    Private Sub btnClearSegs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSegs.Click
        Try
            Me.lstSegments.Clear()
            Me.dgvSegments.Rows.Clear()
            SS_Row_Clicked = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the selected point's X, and also the X of neighbouring points that shared its old X, so
    ''' connected segments keep their shape. Example: points 0 (0,0,0), 1 (0,5,0), 2 (4,5,0) with
    ''' rows 0–1 and 1–2; setting point 1's X to 2 collects points 1 and 0, because point 2's X of 4
    ''' ends the walk. Segment 0–1 therefore stays parallel to Y.
    ''' </summary>
    Private Sub ModifyPointCoordX(ByVal pt_ As FBPoint, ByVal X_ As Double)
        Dim oldX As Double = pt_.X
        Dim lstPtIndices As New List(Of Integer)
        Dim lstRowsToChange As New List(Of Integer)
        ' lstRowsToChange starts with this point's index. Entries added later are also point
        ' indices read from grid cells, and the final loop indexes lstPoints with all of them.
        Dim index As Integer = lstPoints.IndexOf(pt_)
        lstRowsToChange.Add(index) 'the original segment row 
        ' Finds every grid row whose first or second cell holds this point's index. Each such row
        ' is a starting place for the walks below.
        For row As Integer = 0 To Me.dgvSegments.Rows.Count - 1
            If dgvSegments.Item(0, row).Value = index Then
                lstPtIndices.Add(row)
            ElseIf dgvSegments.Item(1, row).Value = index Then
                lstPtIndices.Add(row)
            End If
        Next
        'backwards
        For Each startingIndex As Integer In lstPtIndices
            ' Walks back row by row, adding each end point whose X still equals oldX. It stops at
            ' the first point with a different X, at row 0, or on any exception.
            Dim i As Integer = startingIndex - 1
            Dim blnLooking As Boolean = True
            While i >= 0 AndAlso blnLooking
                Try
                    Dim pt1 As String = CStr(dgvSegments.Item(0, i).Value)
                    Dim pt2 As String = CStr(dgvSegments.Item(1, i).Value)
                    If IsNumeric(pt2) Then
                        If lstPoints.Item(CInt(pt2)).X <> oldX Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt2)) Then
                                lstRowsToChange.Add(CInt(pt2))
                            End If
                        End If
                    End If
                    If IsNumeric(pt1) Then
                        If lstPoints.Item(CInt(pt1)).X <> oldX Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt1)) Then
                                lstRowsToChange.Add(CInt(pt1))
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A bad cell or an index outside lstPoints ends this walk quietly instead of
                    ' failing the whole change.
                    blnLooking = False
                End Try
                i -= 1
            End While


            'front
            i = startingIndex + 1
            ' Walks forward the same way, checking each row's first point before its second, until
            ' a different X or the end of the grid. Blank cells are not numeric, so they are
            ' passed over.
            blnLooking = True
            While i <= Me.dgvSegments.Rows.Count - 1 AndAlso blnLooking
                Try
                    Dim pt1 As String = CStr(dgvSegments.Item(0, i).Value)
                    Dim pt2 As String = CStr(dgvSegments.Item(1, i).Value)
                    If IsNumeric(pt1) Then
                        If lstPoints.Item(CInt(pt1)).X <> oldX Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt1)) Then
                                lstRowsToChange.Add(CInt(pt1))
                            End If
                        End If


                    End If
                    If IsNumeric(pt2) Then
                        If lstPoints.Item(CInt(pt2)).X <> oldX Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt2)) Then
                                lstRowsToChange.Add(CInt(pt2))
                            End If
                        End If


                    End If
                Catch ex As Exception
                    blnLooking = False
                End Try
                i += 1
            End While

        Next


        ' Assigns the new X to every collected point. These are the objects shared with the loaded
        ' flow bar.
        For Each i As Integer In lstRowsToChange

            lstPoints(i).X = X_

        Next

    End Sub

    ''' <summary>
    ''' Same chained search as ModifyPointCoordX, matching and setting Y instead of X.
    ''' </summary>
    Private Sub ModifyPointCoordY(ByVal pt_ As FBPoint, ByVal Y_ As Double)
        Dim oldY As Double = pt_.Y
        Dim lstPtIndices As New List(Of Integer)
        Dim lstRowsToChange As New List(Of Integer)
        Dim index As Integer = lstPoints.IndexOf(pt_)
        lstRowsToChange.Add(index) 'the original segment row 
        For row As Integer = 0 To Me.dgvSegments.Rows.Count - 1
            If dgvSegments.Item(0, row).Value = index Then
                lstPtIndices.Add(row)
            ElseIf dgvSegments.Item(1, row).Value = index Then
                lstPtIndices.Add(row)
            End If
        Next
        'backwards
        For Each startingIndex As Integer In lstPtIndices
            Dim i As Integer = startingIndex - 1
            Dim blnLooking As Boolean = True
            While i >= 0 AndAlso blnLooking
                Try
                    Dim pt1 As String = CStr(dgvSegments.Item(0, i).Value)
                    Dim pt2 As String = CStr(dgvSegments.Item(1, i).Value)
                    If IsNumeric(pt2) Then
                        If lstPoints.Item(CInt(pt2)).Y <> oldY Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt2)) Then
                                lstRowsToChange.Add(CInt(pt2))
                            End If
                        End If
                    End If
                    If IsNumeric(pt1) Then
                        If lstPoints.Item(CInt(pt1)).Y <> oldY Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt1)) Then
                                lstRowsToChange.Add(CInt(pt1))
                            End If
                        End If
                    End If
                Catch ex As Exception
                    blnLooking = False
                End Try
                i -= 1
            End While


            'front
            i = startingIndex + 1
            blnLooking = True
            While i <= Me.dgvSegments.Rows.Count - 1 AndAlso blnLooking
                Try
                    Dim pt1 As String = CStr(dgvSegments.Item(0, i).Value)
                    Dim pt2 As String = CStr(dgvSegments.Item(1, i).Value)
                    If IsNumeric(pt1) Then
                        If lstPoints.Item(CInt(pt1)).Y <> oldY Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt1)) Then
                                lstRowsToChange.Add(CInt(pt1))
                            End If
                        End If


                    End If
                    If IsNumeric(pt2) Then
                        If lstPoints.Item(CInt(pt2)).Y <> oldY Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt2)) Then
                                lstRowsToChange.Add(CInt(pt2))
                            End If
                        End If


                    End If
                Catch ex As Exception
                    blnLooking = False
                End Try
                i += 1
            End While

        Next


        For Each i As Integer In lstRowsToChange

            lstPoints(i).Y = Y_

        Next

    End Sub

    ''' <summary>
    ''' Same chained search as ModifyPointCoordX, matching and setting Z instead of X.
    ''' </summary>
    Private Sub ModifyPointCoordZ(ByVal pt_ As FBPoint, ByVal Z_ As Double)
        Dim oldZ As Double = pt_.Z
        Dim lstPtIndices As New List(Of Integer)
        Dim lstRowsToChange As New List(Of Integer)
        Dim index As Integer = lstPoints.IndexOf(pt_)
        lstRowsToChange.Add(index) 'the original segment row 
        For row As Integer = 0 To Me.dgvSegments.Rows.Count - 1
            If dgvSegments.Item(0, row).Value = index Then
                lstPtIndices.Add(row)
            ElseIf dgvSegments.Item(1, row).Value = index Then
                lstPtIndices.Add(row)
            End If
        Next
        'backwards
        For Each startingIndex As Integer In lstPtIndices
            Dim i As Integer = startingIndex - 1
            Dim blnLooking As Boolean = True
            While i >= 0 AndAlso blnLooking
                Try
                    Dim pt1 As String = CStr(dgvSegments.Item(0, i).Value)
                    Dim pt2 As String = CStr(dgvSegments.Item(1, i).Value)
                    If IsNumeric(pt2) Then
                        If lstPoints.Item(CInt(pt2)).Z <> oldZ Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt2)) Then
                                lstRowsToChange.Add(CInt(pt2))
                            End If
                        End If
                    End If
                    If IsNumeric(pt1) Then
                        If lstPoints.Item(CInt(pt1)).Z <> oldZ Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt1)) Then
                                lstRowsToChange.Add(CInt(pt1))
                            End If
                        End If
                    End If
                Catch ex As Exception
                    blnLooking = False
                End Try
                i -= 1
            End While


            'front
            i = startingIndex + 1
            blnLooking = True
            While i <= Me.dgvSegments.Rows.Count - 1 AndAlso blnLooking
                Try
                    Dim pt1 As String = CStr(dgvSegments.Item(0, i).Value)
                    Dim pt2 As String = CStr(dgvSegments.Item(1, i).Value)
                    If IsNumeric(pt1) Then
                        If lstPoints.Item(CInt(pt1)).Z <> oldZ Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt1)) Then
                                lstRowsToChange.Add(CInt(pt1))
                            End If
                        End If


                    End If
                    If IsNumeric(pt2) Then
                        If lstPoints.Item(CInt(pt2)).Z <> oldZ Then
                            blnLooking = False
                        Else
                            'change this segment
                            If Not lstRowsToChange.Contains(CInt(pt2)) Then
                                lstRowsToChange.Add(CInt(pt2))
                            End If
                        End If


                    End If
                Catch ex As Exception
                    blnLooking = False
                End Try
                i += 1
            End While

        Next


        For Each i As Integer In lstRowsToChange

            lstPoints(i).Z = Z_

        Next
    End Sub

    ''' <summary>
    ''' Highlights the clicked point in the current coordinate frame after clearing earlier
    ''' highlights in all 2-D windows. The selected flow bar is redrawn so its outline remains
    ''' visible.
    ''' </summary>
    Private Sub lstPts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxPts.Click
        Try
            ClearHighlights(Draw2DWindow.All)

            Dim pt As FBPoint = DirectCast(Me.lboxPts.SelectedItem, FBPoint)
            If Not pt Is Nothing Then
                Dim X As Double, Y As Double, Z As Double
                pt.GetXYZGlb(X, Y, Z, Me.Coord_CB.Text)
                Draw_PtBC(X, Y, Z, New SolidBrush(EMod.HighlightColor), True)
                If Not Me.NameListBox.SelectedItem Is Nothing Then
                    Draw_FlowBar(DirectCast(Me.NameListBox.SelectedItem, BCFlowBarE.eFlowBarE), True)
                End If
                RefreshGraphics()
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected point, and any chained points, to the typed X. It then redraws, refreshes
    ''' the list and applies the flow bar at once. Non-numeric text or no selection does nothing.
    ''' </summary>
    Private Sub btnChangeX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeX.Click
        Try
            ' Create mode is refused because ApplyChanges would then create a new flow bar rather
            ' than modify one.
            If CreateRadioButton.Checked Then Throw New Exception("Change Dimension not currently allowed in Create Mode, please create the flowbar first.")
            If lboxPts.SelectedItem IsNot Nothing AndAlso IsNumeric(txtChangeX.Text) Then
                'can we change the dimensions?
                ModifyPointCoordX(DirectCast(lboxPts.SelectedItem, FBPoint), CDbl(txtChangeX.Text))
                If Not Me.NameListBox.SelectedItem Is Nothing Then
                    Draw_FlowBar(DirectCast(Me.NameListBox.SelectedItem, BCFlowBarE.eFlowBarE), True)
                End If
                RefreshGraphics()
                cm.Refresh()
                ' ApplyChanges sends the modified coordinates to the flow bar selected in
                ' NameListBox.
                ApplyChanges()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Y counterpart of btnChangeX_Click.
    ''' </summary>
    Private Sub btnChangeY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeY.Click
        Try
            If CreateRadioButton.Checked Then Throw New Exception("Change Dimension not currently allowed in Create Mode, please create the flowbar first.")
            If lboxPts.SelectedItem IsNot Nothing AndAlso IsNumeric(txtChangeY.Text) Then
                'can we change the dimensions?
                ModifyPointCoordY(DirectCast(lboxPts.SelectedItem, FBPoint), CDbl(txtChangeY.Text))
                If Not Me.NameListBox.SelectedItem Is Nothing Then
                    Draw_FlowBar(DirectCast(Me.NameListBox.SelectedItem, BCFlowBarE.eFlowBarE), True)
                End If
                RefreshGraphics()
                cm.Refresh()
                ApplyChanges()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Z counterpart of btnChangeX_Click.
    ''' </summary>
    Private Sub btnChangeZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeZ.Click
        Try
            If CreateRadioButton.Checked Then Throw New Exception("Change Dimension not currently allowed in Create Mode, please create the flowbar first.")
            If lboxPts.SelectedItem IsNot Nothing AndAlso IsNumeric(txtChangeZ.Text) Then
                'can we change the dimensions?
                ModifyPointCoordZ(DirectCast(lboxPts.SelectedItem, FBPoint), CDbl(txtChangeZ.Text))
                If Not Me.NameListBox.SelectedItem Is Nothing Then
                    Draw_FlowBar(DirectCast(Me.NameListBox.SelectedItem, BCFlowBarE.eFlowBarE), True)
                End If
                RefreshGraphics()
                cm.Refresh()
                ApplyChanges()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected point's coordinates into the change boxes, so editing one axis starts
    ''' from the current values.
    ''' </summary>
    Private Sub lstPts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxPts.SelectedIndexChanged
        Try
            Dim pt As FBPoint = DirectCast(lboxPts.SelectedItem, FBPoint)
            If Not pt Is Nothing Then
                txtChangeX.Text = CStr(pt.X)
                txtChangeY.Text = CStr(pt.Y)
                txtChangeZ.Text = CStr(pt.Z)

                ' Shows the point's index in lstPoints, the same number the grid's point cells
                ' use.
                lblPtID.Text = CStr(lstPoints.IndexOf(pt))
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Redraws the segment whose row header was clicked, using the axis given by its direction.
    ''' </summary>
    Private Sub dgvSegments_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSegments.RowHeaderMouseClick
        Try
            ' Looks up the segment by grid row. A row without a matching lstSegments entry, such
            ' as the trailing blank row, throws, and the error is only printed.
            Dim seg As FBSegment = Me.lstSegments.Item(Me.dgvSegments.SelectedCells(0).RowIndex)
            If Not seg Is Nothing Then
                Dim pt1 As FBPoint = seg.ptStart
                Dim pt2 As FBPoint = seg.ptEnd
                Dim X1 As Double, Y1 As Double, Z1 As Double
                Dim X2 As Double, Y2 As Double, Z2 As Double
                pt1.GetXYZGlb(X1, Y1, Z1, Me.Coord_CB.Text)
                pt2.GetXYZGlb(X2, Y2, Z2, Me.Coord_CB.Text)
                Select Case seg.Direction
                    Case FBPlnDirEnum.Xneg, FBPlnDirEnum.Xpos
                        DrawXfbSeg(X1, X2, Y1, Z1)
                    Case FBPlnDirEnum.Yneg, FBPlnDirEnum.Ypos
                        DrawYfbSeg(Y1, Y2, X1, Z1)
                    Case FBPlnDirEnum.Zneg, FBPlnDirEnum.Zpos
                        DrawZfbSeg(Z1, Z2, X1, Y1)
                End Select
                RefreshGraphics()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    ''' <summary>
    ''' Binds lboxPts to lstPoints after the designer controls exist. cm was created for lstPoints,
    ''' so refreshing it fills the list box.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lboxPts.DataSource = Me.lstPoints
        cm.Refresh()

    End Sub

    ''' <summary>
    ''' Refreshes the coordinate frame choices each time the form is shown or hidden, so Coord_CB
    ''' lists current frames before any conversion uses it.
    ''' </summary>
    Private Sub formFlowBars_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            User.UpdateCoordFrameBox(Coord_CB)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
