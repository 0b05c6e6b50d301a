''' <summary>
''' Windows form for creating, editing, hiding and deleting fan boundary conditions held in
''' EMod.BCFans. In create mode, ApplyButton reads the geometry, flow, swirl and hub inputs and
''' converts rectangle centres to corner coordinates. It also turns a circle's diameter and depth
''' into a radius and an axial range, then passes everything as strings to BCFan.Fan.create_fan. In
''' modify mode, selecting fans in NameListBox fills the controls by the reverse conversion, and
''' ApplyDataButton, ApplyPlaneButton and btnApplyHub each push one group of inputs to every
''' selected fan. The fan curve lives in dgvProps and is addressed through 1-based helpers in which
''' sheet row 2 is grid row 0. The isRefreshing flag stops changes made by code to the list and
''' checkboxes from being written back to the model.
''' </summary>
Public Class formFan
    Inherits ElectroFlo.ControlTemplate
#Region "PUBLIC"
    ''' <summary>
    ''' Sizes the fan-curve grid to one row more than the number of Q/Dp pairs, so 3 pairs give 4
    ''' rows. The loaders then fill rows from sheet row 2 onward.
    ''' </summary>
    Public Sub setNumRows(ByVal numRows As Integer)
        dgvProps.RowCount = numRows + 1
    End Sub

    ''' <summary>
    ''' Uses sheet-style indices: rowInd 2 and colInd 1 address grid cell (0, 0). Callers such as
    ''' NameListBox_SelectedIndexChanged start writing at row 2 for that reason.
    ''' </summary>
    Public Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        User.setCellValueOfDGV(dgvProps, rowInd - 2, colInd - 1, val)
    End Sub

    ''' <summary>
    ''' Same offsets as setCell: row 2, column 1 reads grid cell (0, 0). The value comes back as a
    ''' String, and the apply handlers convert it with CSng.
    ''' </summary>
    Public Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        getCellVal = User.getCellValueFromDGV(dgvProps, rowInd - 2, colInd - 1)
    End Function

    ''' <summary>
    ''' Used by the curve-reading loops to skip incomplete rows. A row counts only when both column
    ''' 1 (Q) and column 2 (Dp) are filled.
    ''' </summary>
    Public Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        isCellBlank = User.isDGVCellValueBlank(dgvProps, rowInd - 2, colInd - 1)
    End Function

    ''' <summary>
    ''' Removes every grid row. NameListBox_SelectedIndexChanged follows this with setNumRows so the
    ''' grid has room before setCell writes.
    ''' </summary>
    Public Sub ClearCells()
        dgvProps.Rows.Clear()
    End Sub

    ''' <summary>
    ''' colInd is 1-based, so column 1 is grid column 0.
    ''' </summary>
    Public Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)
        dgvProps.Columns(colInd - 1).HeaderText = txt
    End Sub

#End Region

#Region "Private memory"
    ''' <summary>
    ''' Set while the form changes its own controls, during list refresh and while loading Include
    ''' and Hidden from a fan. The CheckedChanged and SelectedIndexChanged handlers return early
    ''' while it is True, so those changes are not applied to the selected fans.
    ''' </summary>
    Private isRefreshing As Boolean = False

#End Region
    ''' <summary>
    ''' Writes the next free "Fan_" name, built from the index User.getNextNameIndexDict returns for
    ''' EMod.BCFans. Callers pass NameTextBox.Text ByRef; Visual Basic copies a property argument
    ''' back after the call, so the textbox itself is updated.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)

        name_ = "Fan_" & User.getNextNameIndexDict("Fan_", EMod.BCFans)

    End Sub
    ''' <summary>
    ''' Shows the panels for the chosen shape, circle or rectangle, and the chosen placement, region
    ''' or associated blocks. It stacks the visible panels 3 pixels apart starting at
    ''' AssocPanel.Top, then moves ApplyPlaneButton below the last visible panel. Both radio-button
    ''' handlers and formFan_Load call it, so the layout always follows the current pair of choices.
    ''' </summary>
    Private Sub CircGeomSwitchPanels()
        If CircRadioButton.Checked = True Then

            CircularPanel.Visible = True
            pnlHubDiam.Visible = True
            pnlHubSizePct.Visible = False
            pnlSwirl.Visible = True
            ' A circular region needs WidthPanel for the axial origin and depth, so CircularPanel
            ' takes the slot AssocPanel would occupy.
            If RegionRadioButton.Checked = True Then

                SpecRegPanel.Visible = False
                WidthPanel.Visible = True
                AssocPanel.Visible = False

                blkctrLabel.Visible = False

                CircularPanel.Top = AssocPanel.Top

            Else

                ' For a circle on associated blocks, the block list stays visible and
                ' CircularPanel sits below it.
                WidthPanel.Visible = False
                SpecRegPanel.Visible = False
                AssocPanel.Visible = True
                blkctrLabel.Visible = True

                CircularPanel.Top = AssocPanel.Top + AssocPanel.Height + 3

            End If

            ApplyPlaneButton.Top = CircularPanel.Top + CircularPanel.Height + 3

        Else
            'rectangle
            CircularPanel.Visible = False
            pnlHubDiam.Visible = False
            pnlHubSizePct.Visible = True
            pnlSwirl.Visible = False
            If RegionRadioButton.Checked = True Then

                SpecRegPanel.Visible = True
                AssocPanel.Visible = False
                SpecRegPanel.Top = AssocPanel.Top
                ApplyPlaneButton.Top = SpecRegPanel.Top + SpecRegPanel.Height + 3

            Else

                SpecRegPanel.Visible = False
                AssocPanel.Visible = True
                ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3

            End If

        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so the layout is recomputed whichever
    ''' shape is now selected.
    ''' </summary>
    Private Sub CircRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CircRadioButton.CheckedChanged
        Try
            CircGeomSwitchPanels()
        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged
        Try
            CircGeomSwitchPanels()
        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Setting the direction first raises cbodir_SelectedIndexChanged, which relabels the
    ''' coordinate boxes before the panels are laid out.
    ''' </summary>
    Private Sub formFan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            cbodir.SelectedIndex = 5
            CircGeomSwitchPanels()

            cboClockWise.SelectedIndex = 0  'DEFAULT TO 0 - CLOCKWISE
            cboExtrudeCircle.SelectedIndex = 0

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new fan from the form in create mode. The geometry and the fan curve are turned
    ''' into strings, create_fan receives them, and a fresh default name is then written for the
    ''' next fan. Any exception, for example from a non-numeric coordinate, goes to User.PrintErr
    ''' and no fan is created.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try

            Dim geomtype As String
            Dim QDpStr As String = ""
            Dim strBlocks As String

            Dim circExtrudeNegative As String = "False"

            ' geomtype "0" means the fan is tied to the blocks listed in SurfSolTextBox; "1" means
            ' it is defined by a specified region. NameListBox_SelectedIndexChanged reads the same
            ' split back from PlaneSW.
            If AssocRadioButton.Checked = True Then
                geomtype = "0"
            Else
                geomtype = "1"
            End If

            ' The block list goes out as one bracketed, space-separated string, for example "[B1
            ' B2]".
            strBlocks = "[" & SurfSolTextBox.Text & "]"
            Dim flowType As BCFan.Fan.FanFlowTypeEnum = BCFan.Fan.FanFlowTypeEnum.FanCurve
            Dim IsClockWise As String = "True"
            If rdbFixedFlow.Checked Then flowType = BCFan.Fan.FanFlowTypeEnum.FixedFlow
            If cboClockWise.SelectedIndex = 1 Then IsClockWise = "False"

            ' Only fan-curve fans carry Q/Dp pairs. For fixed flow, QDpStr stays empty.
            If flowType = BCFan.Fan.FanFlowTypeEnum.FanCurve Then
                Dim num As Integer = 0
                ' Rows 2 to RowCount+1 cover grid rows 0 to RowCount-1. Rows with a blank Q or Dp
                ' are skipped, and num counts consecutive skipped rows, so the loop stops after 11
                ' blanks in a row. Each complete row appends "[Q Dp]", giving for example "[0.5
                ' 120][1 80]".
                For row As Integer = 2 To dgvProps.RowCount + 1
                    If Not isCellBlank(row, 1) AndAlso Not isCellBlank(row, 2) Then
                        Dim newQD As New BCFan.Fan.Q_Dp
                        newQD.Q = CSng(Me.getCellVal(row, 1))
                        newQD.Dp = CSng(Me.getCellVal(row, 2))
                        QDpStr &= "[" & newQD.Q & " " & newQD.Dp & "]"
                        num = 0
                    Else
                        num += 1
                        If num > 10 Then Exit For
                    End If
                Next
            End If

            Dim CircNewX As String = X1Textbox.Text
            Dim CircNewY As String = Y1Textbox.Text
            Dim CircNewZ As String = Z1Textbox.Text
            Dim CircNewW As String = txtXWid.Text
            Dim CircNewH As String = txtYHgt.Text
            Dim CircNewD As String = txtZDpt.Text
            Dim circD As String = DiameterTextBox.Text
            Dim circW1 As String = Width1TextBox.Text
            Dim circW2 As String = CirDepthTextBox.Text
            ' A rectangular region is entered as a centre on the two cross axes plus an origin on
            ' the flow axis, according to the labels set in cbodir_SelectedIndexChanged. Here it
            ' is turned into two corners. After this block CircNewW, CircNewH and CircNewD hold
            ' end coordinates, not sizes.
            If RectRadioButton.Checked = True AndAlso RegionRadioButton.Checked = True Then
                ' These String-to-Double assignments rely on implicit conversion and throw on text
                ' that is not a number.
                Dim x1 As Double = CircNewX
                Dim y1 As Double = CircNewY
                Dim z1 As Double = CircNewZ
                Dim width1 As Double = CircNewW
                Dim height1 As Double = CircNewH
                Dim depth1 As Double = CircNewD

                '******************# X1 Y1 Z1 = xwid yhgt zdpt >> X1 Y1 Z1 = (x1 + xwid/2, ...)

                Select Case cbodir.SelectedIndex  'direction
                    Case 0, 3
                        y1 = y1 - height1 * 0.5
                        z1 = z1 - depth1 * 0.5
                    Case 1, 4
                        x1 = x1 - width1 * 0.5
                        z1 = z1 - depth1 * 0.5
                    Case 2, 5
                        x1 = x1 - width1 * 0.5
                        y1 = y1 - height1 * 0.5
                End Select

                CircNewX = x1
                CircNewW = x1 + width1

                CircNewY = y1
                CircNewH = y1 + height1

                CircNewZ = z1
                CircNewD = z1 + depth1

            End If

            ' A circular region is stored as an axial range. Width1TextBox holds the origin and
            ' CirDepthTextBox the depth; cboExtrudeCircle index 1 extrudes backward from the
            ' origin.
            If RegionRadioButton.Checked = True Then

                If CircRadioButton.Checked = True Then

                    Dim isNegative As Boolean = False
                    If cboExtrudeCircle.SelectedIndex = 1 Then
                        circExtrudeNegative = "True"
                        isNegative = True
                    End If

                    ' Example: origin 3, depth 1 gives the range 3 to 4 forward, or 2 to 3
                    ' backward (circW1 = 2, circW2 = 3). If the depth is not numeric, both strings
                    ' are passed as typed.
                    If IsNumeric(circW2) Then
                        If isNegative Then
                            Dim cP = CDbl(circW2)
                            Dim eP As Double = CDbl(Me.Width1TextBox.Text) - cP
                            circW1 = eP.ToString
                            circW2 = (eP + cP).ToString
                        Else
                            circW2 = (CDbl(Me.Width1TextBox.Text) + CDbl(circW2)).ToString
                        End If
                    End If
                End If
            End If

            ' The diameter entered is halved, because create_fan receives a radius. For example,
            ' 0.4 becomes "0.2". NameListBox_SelectedIndexChanged doubles Radius to show it again.
            If IsNumeric(Me.DiameterTextBox.Text) Then
                circD = (CDbl(Me.DiameterTextBox.Text) * 0.5).ToString
            End If

            ' Every argument is a string, including booleans as "True"/"False" and the flow type
            ' as its enum's integer. The order of arguments must match create_fan.
            Dim new_fan As New BCFan.Fan
            new_fan.create_fan(NameTextBox.Text, CircNewX, CircNewY, CircNewZ, CircNewW, CircNewH, CircNewD, geomtype, strBlocks, CStr(Me.cbodir.SelectedIndex), CircRadioButton.Checked.ToString, circD, Origin1TextBox.Text, Origin2TextBox.Text, QDpStr, IncludeCheckBox.Checked.ToString, circW1, circW2, Me.chkHub.Checked.ToString, Me.txtHubDiam.Text, Me.txtHubSizePct.Text, Me.txtPower.Text, Me.chkModelSwirl.Checked.ToString, Me.rdbRPM.Checked.ToString, Me.txtRPM.Text, Me.txtSlipFactor.Text, Me.txtMagnitude.Text, CInt(flowType).ToString, Me.rdbVolFlowRate.Checked.ToString, Me.txtVolFlowRate.Text, Me.txtMassFlowRate.Text, IsClockWise, circExtrudeNegative)

            ' Gives the form a new unused name so the next Apply does not reuse the one just
            ' created.
            newName(NameTextBox.Text)

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads NameListBox from EMod.BCFans and moves HidePanel to sit 3 pixels under the list,
    ''' since the list's height can change.
    ''' </summary>
    Public Sub RefreshListBox()

        User.RefreshListboxDict(NameListBox, EMod.BCFans)

        HidePanel.Top = NameListBox.Top + NameListBox.Height + 3

        Dim numSel As Integer = Me.NameListBox.SelectedItems.Count

    End Sub

    ''' <summary>
    ''' Switches between create mode (name box plus ApplyButton) and modify mode (fan list plus the
    ''' three per-group apply controls). CloseButton is centred when ApplyButton is hidden and
    ''' placed next to it otherwise.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try

            If ModifyRadioButton.Checked = True Then

                ' The list is refreshed on entry to modify mode so it shows fans created since the
                ' last visit.
                RefreshListBox()

                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                pnlApplyFanFlow.Visible = True
                ApplyPlaneButton.Visible = True
                pnlApplyHubChanges.Visible = True
                ApplyButton.Visible = False

                CloseButton.Left = BottomPanel.Width / 2 - CloseButton.Width / 2

            Else
                ListPanel.Visible = False
                NamePanel.Visible = True
                ' Back in create mode, a fresh default name replaces whatever the last selected
                ' fan put in the box.
                newName(NameTextBox.Text)
                pnlApplyFanFlow.Visible = False
                ApplyPlaneButton.Visible = False
                pnlApplyHubChanges.Visible = False
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True

            End If

            Call User.resetTextBoxSelection()

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first selected fan into the controls, converting stored values back to the form's
    ''' input conventions, and highlights all selected fans in the drawing. Setting radio buttons
    ''' and combo boxes here also raises their handlers, which redo labels and panel layout.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try

            If Me.NameListBox.SelectedItems.Count = 0 Then Return
            ' Skipped during a refresh so that the selection changes made by RefreshListBox do not
            ' reload the controls.
            If isRefreshing Then Return

            Dim SelectedItem As BCFan.Fan = CType(NameListBox.SelectedItem, BCFan.Fan)

            NameTextBox.Text = SelectedItem.Name

            ' The direction is set before the rectangle conversion below, because that Select Case
            ' reads cbodir.SelectedIndex.
            cbodir.SelectedIndex = SelectedItem.Direction

            ' The flag covers only these two assignments, so IncludeCheckBox and HideCheckBox do
            ' not write the loaded values back to every selected fan.
            isRefreshing = True

            IncludeCheckBox.Checked = SelectedItem.Include
            HideCheckBox.Checked = SelectedItem.Hidden

            isRefreshing = False

            ' PlaneSW 1 corresponds to geomtype "1" (specified region) in the apply handlers. Any
            ' other value is treated as associated blocks.
            If SelectedItem.PlaneSW = 1 Then
                RegionRadioButton.Checked = True

                ' This reverses the conversion in ApplyButton_Click: sizes are taken as absolute
                ' differences of the stored corners, then the cross-axis corners are moved to
                ' centres. Example for index 2: X from 4 to 6 gives width 2 and X centre 5.
                If Not SelectedItem.blnCircular Then
                    Dim x1 As Double = SelectedItem.X1user
                    Dim y1 As Double = SelectedItem.Y1user
                    Dim z1 As Double = SelectedItem.Z1user
                    Dim width1 As Double = Math.Abs(SelectedItem.X2user - SelectedItem.X1user)
                    Dim height1 As Double = Math.Abs(SelectedItem.Y2user - SelectedItem.Y1user)
                    Dim depth1 As Double = Math.Abs(SelectedItem.Z2user - SelectedItem.Z1user)
                    '************************************************************************************
                    Select Case CInt(cbodir.SelectedIndex)
                        Case 0, 3
                            y1 = y1 + height1 * 0.5
                            z1 = z1 + depth1 * 0.5
                        Case 1, 4
                            x1 = x1 + width1 * 0.5
                            z1 = z1 + depth1 * 0.5
                        Case 2, 5
                            x1 = x1 + width1 * 0.5
                            y1 = y1 + height1 * 0.5
                    End Select
                    Dim CircNewX As String = CStr(x1)
                    Dim CircNewY As String = CStr(y1)
                    Dim CircNewZ As String = CStr(z1)
                    Dim CircNewW As String = CStr(width1)
                    Dim CircNewH As String = CStr(height1)
                    Dim CircNewD As String = CStr(depth1)
                    Me.X1Textbox.Text = CircNewX
                    Me.Y1Textbox.Text = CircNewY
                    Me.Z1Textbox.Text = CircNewZ
                    Me.txtXWid.Text = CircNewW
                    Me.txtYHgt.Text = CircNewH
                    Me.txtZDpt.Text = CircNewD
                End If
                '*************************************************************
            Else
                AssocRadioButton.Checked = True
                ' CurrentGeometry is rebuilt from the fan's blocks, and SurfSolTextBox shows the
                ' same list joined by spaces.
                CurrentGeometry.Clear()

                For Each blk As GlbBlk.Block In SelectedItem.Blocks
                    CurrentGeometry.Add(blk)

                Next

                SurfSolTextBox.Text = User.getStringOfList(CurrentGeometry, " ")

            End If

            If SelectedItem.blnCircular = True Then
                CircRadioButton.Checked = True
                If SelectedItem.extrudeNegative Then
                    Me.cboExtrudeCircle.SelectedIndex = 1
                Else
                    Me.cboExtrudeCircle.SelectedIndex = 0
                End If
                Dim theDiameter As String = ""
                ' Radius is stored, so it is doubled for the diameter box. The depth is the length
                ' of the Width1 to Width2 range.
                theDiameter = CStr(SelectedItem.Radius * 2)

                DiameterTextBox.Text = theDiameter
                Dim cirDepth As String = ""
                cirDepth = CStr(Math.Abs(SelectedItem.Width2 - SelectedItem.Width1))

                ' For a backward extrusion the origin is the upper end, Width2, so the form shows
                ' it as the origin. For example, range 2 to 3 shows origin 3 and depth 1, as it
                ' was entered.
                If SelectedItem.extrudeNegative = True Then
                    Me.Width1TextBox.Text = CStr(SelectedItem.Width2)
                Else
                    Me.Width1TextBox.Text = CStr(SelectedItem.Width1)
                End If

                Me.CirDepthTextBox.Text = cirDepth
                Me.Origin1TextBox.Text = CStr(SelectedItem.Coff1)
                Me.Origin2TextBox.Text = CStr(SelectedItem.Coff2)

            Else
                RectRadioButton.Checked = True
            End If

            ' The grid is cleared and resized for every selection, so a fixed-flow fan leaves it
            ' empty and a fan-curve fan gets exactly its stored pairs.
            Call ClearCells() 'clears the data grid
            setNumRows(SelectedItem.lstQDps.Count)
            setColumnHeader(1, "Q (m^3/s)")
            setColumnHeader(2, "Dp (N/m^2)")
            If SelectedItem.flowType = BCFan.Fan.FanFlowTypeEnum.FanCurve Then
                rdbFanCurve.Checked = True
                'DATA GRID
                Dim rowi As Integer = 2
                For Each qDp As BCFan.Fan.Q_Dp In SelectedItem.lstQDps
                    Call setCell(rowi, 1, qDp.Q)
                    Call setCell(rowi, 2, qDp.Dp)
                    rowi += 1
                Next
            ElseIf SelectedItem.flowType = BCFan.Fan.FanFlowTypeEnum.FixedFlow Then
                rdbFixedFlow.Checked = True
                If SelectedItem.isVolumetricFlowRate Then
                    rdbVolFlowRate.Checked = True
                    txtVolFlowRate.Text = SelectedItem.volumetricFlowRate
                Else
                    rdbMassFlowRate.Checked = True
                    txtMassFlowRate.Text = SelectedItem.massFlowRate
                End If
            End If

            If SelectedItem.isSwirl Then
                chkModelSwirl.Checked = True
                If SelectedItem.isRPM Then
                    rdbRPM.Checked = True
                    txtRPM.Text = SelectedItem.rpm
                    txtSlipFactor.Text = SelectedItem.slippingFactor
                Else
                    rdbMagnitude.Checked = True
                    txtMagnitude.Text = SelectedItem.magnitude
                End If
                If SelectedItem.isClockWise Then
                    cboClockWise.SelectedIndex = 0
                Else
                    cboClockWise.SelectedIndex = 1
                End If
            Else
                chkModelSwirl.Checked = False
            End If

            If SelectedItem.isHub Then
                chkHub.Checked = True
                txtPower.Text = SelectedItem.power
                ' A circle's hub is shown as a diameter and a rectangle's as a percentage,
                ' matching the panels CircGeomSwitchPanels displays.
                If SelectedItem.blnCircular Then
                    txtHubDiam.Text = SelectedItem.hubDiameter
                Else
                    txtHubSizePct.Text = SelectedItem.hubSizePctg
                End If
            Else
                chkHub.Checked = False
            End If


            ' Existing highlights are cleared first, so only the currently selected fans are drawn
            ' highlighted.
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)

            For Each fn As BCFan.Fan In Me.NameListBox.SelectedItems
                Call Draw_Fan(fn, True)
            Next

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmFan)
        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Relabels the coordinate boxes for the chosen direction. The flow axis is shown as an origin
    ''' and the two cross axes as centres, matching how the apply handlers and the loader convert
    ''' coordinates.
    ''' </summary>
    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try

            Select Case cbodir.SelectedIndex
                Case 0, 3
                    Me.lblWidth1.Text = "X origin"
                    Me.lblWidth2.Text = "Depth (X)"
                    Me.lblOrigin1.Text = "Ycenter"
                    Me.lblOrigin2.Text = "Zcenter"

                    Me.lblRectX.Text = "X Origin"
                    Me.lblRectY.Text = "Y center"
                    Me.lblRectZ.Text = "Z center"
                Case 1, 4
                    Me.lblWidth1.Text = "Y origin"
                    Me.lblWidth2.Text = "Depth (Y)"
                    Me.lblOrigin1.Text = "Xcenter"
                    Me.lblOrigin2.Text = "Zcenter"

                    Me.lblRectX.Text = "X center"
                    Me.lblRectY.Text = "Y Origin"
                    Me.lblRectZ.Text = "Z center"
                Case 2, 5
                    Me.lblWidth1.Text = "Z origin"
                    Me.lblWidth2.Text = "Depth (Z)"
                    Me.lblOrigin1.Text = "Xcenter"
                    Me.lblOrigin2.Text = "Ycenter"

                    Me.lblRectX.Text = "X center"
                    Me.lblRectY.Text = "Y center"
                    Me.lblRectZ.Text = "Z Origin"
            End Select

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected boundary condition in one call. The ids name each item by its runtime
    ''' type name and its Name, for example "[Fan Fan_3]". The call goes through delete_BCs on a new
    ''' Convection instance, after which the list and the drawing are refreshed.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim ids As String = ""
            Dim index As Integer

            For index = Me.NameListBox.SelectedItems.Count - 1 To 0 Step -1

                Dim selBC As GlbBC.BC = CType(Me.NameListBox.SelectedItems.Item(index), GlbBC.BC)
                ids &= "[" & selBC.GetType.Name & " " & selBC.Name & "]"

            Next index

            Dim conv As New BCConvection.Convection
            conv.delete_BCs(ids)

            RefreshListBox()

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the flow and swirl inputs to every selected fan, reading the curve from the grid in
    ''' the same way as ApplyButton_Click. For fixed flow, strDataList is sent empty.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try

            Dim flowType As BCFan.Fan.FanFlowTypeEnum = BCFan.Fan.FanFlowTypeEnum.FanCurve
            Dim IsClockWise As String = "True"
            If rdbFixedFlow.Checked Then flowType = BCFan.Fan.FanFlowTypeEnum.FixedFlow
            If cboClockWise.SelectedIndex = 1 Then IsClockWise = "False"

            Dim strDataList As String = ""
            If flowType = BCFan.Fan.FanFlowTypeEnum.FanCurve Then
                Dim num As Integer = 0
                For row As Integer = 2 To dgvProps.RowCount + 1
                    If Not isCellBlank(row, 1) AndAlso Not isCellBlank(row, 2) Then
                        Dim newQD As New BCFan.Fan.Q_Dp
                        newQD.Q = CSng(Me.getCellVal(row, 1))
                        newQD.Dp = CSng(Me.getCellVal(row, 2))
                        strDataList &= "[" & newQD.Q & " " & newQD.Dp & "]"
                        num = 0
                    Else
                        num += 1
                        If num > 10 Then Exit For
                    End If
                Next
            End If

            For index As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim SelectedFan As BCFan.Fan = CType(Me.NameListBox.SelectedItems(index), BCFan.Fan)
                SelectedFan.modify_fan_data(SelectedFan.Name, strDataList, chkModelSwirl.Checked.ToString, rdbRPM.Checked.ToString, txtRPM.Text, txtSlipFactor.Text, txtMagnitude.Text, CInt(flowType).ToString, rdbVolFlowRate.Checked.ToString, txtVolFlowRate.Text, txtMassFlowRate.Text, IsClockWise)
            Next

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Applies only the geometry inputs to every selected fan. It uses the same rectangle corner
    ''' conversion, radius halving and extrusion range logic as ApplyButton_Click, so both paths
    ''' must be changed together.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try

            '************************************************
            'Modify information for selected geometry inlets

            Dim geomtype As String
            Dim solspec As String = ""

            Dim circExtrudeNegative As String = "False"

            If AssocRadioButton.Checked = True Then
                geomtype = "0"
            Else
                geomtype = "1"
            End If
            solspec = "[" & SurfSolTextBox.Text & "]"
            Dim NewX As String = X1Textbox.Text
            Dim NewY As String = Y1Textbox.Text
            Dim NewZ As String = Z1Textbox.Text
            Dim NewW As String = txtXWid.Text
            Dim NewH As String = txtYHgt.Text
            Dim NewD As String = txtZDpt.Text
            Dim circD As String = DiameterTextBox.Text
            Dim circW1 As String = Width1TextBox.Text
            Dim circW2 As String = CirDepthTextBox.Text
            '***************************

            If RectRadioButton.Checked = True AndAlso RegionRadioButton.Checked = True Then
                Dim x1 As Double = NewX
                Dim y1 As Double = NewY
                Dim z1 As Double = NewZ
                Dim width1 As Double = NewW
                Dim height1 As Double = NewH
                Dim depth1 As Double = NewD

                '******************# X1 Y1 Z1 = xwid yhgt zdpt >> X1 Y1 Z1 = (x1 + xwid/2, ...)

                Select Case cbodir.SelectedIndex  'direction
                    Case 0, 3
                        y1 = y1 - height1 * 0.5
                        z1 = z1 - depth1 * 0.5
                    Case 1, 4
                        x1 = x1 - width1 * 0.5
                        z1 = z1 - depth1 * 0.5
                    Case 2, 5
                        x1 = x1 - width1 * 0.5
                        y1 = y1 - height1 * 0.5
                End Select

                NewX = x1
                NewW = x1 + width1

                NewY = y1
                NewH = y1 + height1

                NewZ = z1
                NewD = z1 + depth1

            End If

            If IsNumeric(Me.DiameterTextBox.Text) Then
                circD = (CDbl(Me.DiameterTextBox.Text) * 0.5).ToString
            End If

            '************************************

            If RegionRadioButton.Checked = True Then

                If CircRadioButton.Checked = True Then

                    Dim isNegative As Boolean = False
                    If cboExtrudeCircle.SelectedIndex = 1 Then
                        circExtrudeNegative = "True"
                        isNegative = True
                    End If

                    If IsNumeric(circW2) Then
                        If isNegative Then
                            Dim cP = CDbl(circW2)
                            Dim eP As Double = CDbl(Me.Width1TextBox.Text) - cP
                            circW1 = eP.ToString
                            circW2 = (eP + cP).ToString
                        Else
                            circW2 = (CDbl(Me.Width1TextBox.Text) + CDbl(circW2)).ToString
                        End If
                    End If
                End If
            End If

            ' The same converted geometry strings go to each selected fan, and each fan keeps its
            ' own name.
            For index As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim modelFan As BCFan.Fan = CType(Me.NameListBox.SelectedItems(index), BCFan.Fan)
                modelFan.modify_fan_plane(modelFan.Name, NewX, NewY, NewZ, NewW, NewH, NewD, geomtype, solspec, CStr(Me.cbodir.SelectedIndex), CircRadioButton.Checked.ToString, circD, Origin1TextBox.Text, Origin2TextBox.Text, circW1, circW2, circExtrudeNegative)
            Next

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Include state to the selected fans only in modify mode and only when at least one
    ''' fan differs from the checkbox. This avoids a model update when the value was just loaded or
    ''' is unchanged.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            If Me.NameListBox.SelectedItems.Count = 0 Then Return
            If isRefreshing Then Return
            Dim changed As Boolean = False
            If ModifyRadioButton.Checked Then
                Dim ids As String = ""
                For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                    Dim selBC As BCFan.Fan = CType(Me.NameListBox.SelectedItems(i), BCFan.Fan)
                    If selBC.Include <> IncludeCheckBox.Checked Then changed = True
                    ids &= "[Fan " & selBC.Name & "]"
                Next
                If changed Then
                    Dim bcobj As New BCFan.Fan
                    Call bcobj.modify_BCs_include(ids, IncludeCheckBox.Checked.ToString)
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike IncludeCheckBox, this sends the Hidden state to every selected fan without checking
    ''' whether it changed, and then redraws the model. An empty NameListBox.Text means no current
    ''' item, so the handler does nothing.
    ''' </summary>
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged

        Try
            If NameListBox.Text = "" Then
                Exit Sub
            End If

            If isRefreshing Then Return

            Dim ids As String = ""
            For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim selBC As BCFan.Fan = CType(Me.NameListBox.SelectedItems(i), BCFan.Fan)
                ids &= "[Fan " & selBC.Name & "]"
            Next i

            Dim bcobj As New BCFan.Fan
            Call bcobj.modify_BCs_hidden(ids, HideCheckBox.Checked.ToString)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides or shows every fan in EMod.BCFans, whatever is selected, by building an id for each
    ''' one.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged

        Dim ids As String = ""
        Try
            For Each bc As BCFan.Fan In EMod.BCFans.Values
                ids &= "[Fan " & bc.Name & "]"
            Next
            Dim bcobj As New BCFan.Fan
            Call bcobj.modify_BCs_hidden(ids, HideAllCheckBox.Checked.ToString)
            Call Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception

            User.PrintErr(ex, False, "")

        End Try
    End Sub

    ''' <summary>
    ''' Each time the form becomes visible, the list is reloaded in modify mode and a new default
    ''' name is chosen. isRefreshing keeps the selection events raised by the reload from loading a
    ''' fan, and Finally clears it even if the refresh fails.
    ''' </summary>
    Private Sub formFan_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            If Me.Visible = True Then
                isRefreshing = True
                If ModifyRadioButton.Checked Then RefreshListBox()
                newName(NameTextBox.Text)
            End If

            Call User.resetTextBoxSelection()

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False
        End Try
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try

            'Copy data from clipboard to dataGridView
            EUtil.pastefromclipboardtodatagridview(Me.dgvProps)

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the fan-curve grid. Nothing reaches a fan until one of the apply buttons is pressed.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            Call Me.ClearCells()

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reset of the specified-region boxes. They are left empty, not at the designer's "0".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            X1Textbox.Text = ""
            Y1Textbox.Text = ""
            Z1Textbox.Text = ""
            txtXWid.Text = ""
            txtYHgt.Text = ""
            txtZDpt.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows either the fixed-flow inputs or the fan-curve inputs. The apply handlers also read
    ''' rdbFixedFlow to pick the flow type they send.
    ''' </summary>
    Private Sub rdbFixedFlow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbFixedFlow.CheckedChanged
        Try
            'show textboxes
            If rdbFixedFlow.Checked Then
                pnlFixedFlow.Visible = True
                pnlFanCurve.Visible = False
            Else
                pnlFixedFlow.Visible = False
                pnlFanCurve.Visible = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub chkModelSwirl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModelSwirl.CheckedChanged
        Try
            If chkModelSwirl.Checked Then
                pnlSwirlOptions.Visible = True
            Else
                pnlSwirlOptions.Visible = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub chkHub_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHub.CheckedChanged
        Try
            If chkHub.Checked Then
                pnlHubOptions.Visible = True
            Else
                pnlHubOptions.Visible = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' With a magnitude, only txtMagnitude can be edited. With RPM, the RPM box and the slip-factor
    ''' panel are enabled instead.
    ''' </summary>
    Private Sub rdbMagnitude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbMagnitude.CheckedChanged
        Try
            If rdbMagnitude.Checked Then
                pnlSlipFactor.Enabled = False
                txtMagnitude.Enabled = True
                txtRPM.Enabled = False
            Else
                pnlSlipFactor.Enabled = True
                txtMagnitude.Enabled = False
                txtRPM.Enabled = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sends the hub inputs to every selected fan. Both the diameter and the percentage boxes are
    ''' passed, whichever shape the fan has.
    ''' </summary>
    Private Sub btnApplyHub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyHub.Click
        Try
            For index As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                Dim SelectedFan As BCFan.Fan = CType(Me.NameListBox.SelectedItems(index), BCFan.Fan)
                SelectedFan.modify_fan_hub(SelectedFan.Name, chkHub.Checked.ToString, txtHubDiam.Text, txtHubSizePct.Text, txtPower.Text)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Exactly one flow-rate box is enabled, chosen from rdbVolFlowRate's state at the moment
    ''' rdbMassFlowRate changes.
    ''' </summary>
    Private Sub rdbMassFlowRate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbMassFlowRate.CheckedChanged
        Try
            If rdbVolFlowRate.Checked Then
                txtVolFlowRate.Enabled = True
                txtMassFlowRate.Enabled = False
            Else
                txtVolFlowRate.Enabled = False
                txtMassFlowRate.Enabled = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
