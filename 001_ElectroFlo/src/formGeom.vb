Partial Public Class formGeom
    Inherits ControlTemplate

    ''' <summary>
    ''' The grid gets one row more than asked for, so setNumRows(5) leaves RowCount at 6.
    ''' </summary>
    Sub setNumRows(ByVal numRows As Integer)
        dgvProps.RowCount = numRows + 1
    End Sub

    ''' <summary>
    ''' Callers pass a row index offset by two and a 1-based column, so setCell(2, 1, v) writes grid
    ''' row 0, column 0.
    ''' </summary>
    Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        With User
            .setCellValueOfDGV(Me.dgvProps, rowInd - 2, colInd - 1, val)
        End With
    End Sub

    ''' <summary>
    ''' Uses the same offsets as setCell, so a value written with a given row and column reads back
    ''' with the same pair.
    ''' </summary>
    Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        With User
            Return .getCellValueFromDGV(Me.dgvProps, rowInd - 2, colInd - 1)
        End With
    End Function

    Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        With User
            Return .isDGVCellValueBlank(Me.dgvProps, rowInd - 2, colInd - 1)
        End With
    End Function

    Sub ClearCells()
        Me.dgvProps.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Takes a 1-based column, so setColumnHeader(1, "X") renames Columns(0).
    ''' </summary>
    Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)
        dgvProps.Columns(colInd - 1).HeaderText = txt
    End Sub


    ''' <summary>
    ''' Solid type 0 and 1 share the block panel and differ only in showing the enclosure thickness
    ''' inputs and in where the reset button sits. Type 2 swaps in the geometry panel. Any other
    ''' index changes nothing.
    ''' </summary>
    Private Sub SetPanels()
        If cboSolidType.SelectedIndex = 0 Then
            SetDimensionPanels()
            BlockEncPanel.Visible = True
            GroupBox_IRSolid.Visible = False

            EncThickMinTextBox.Visible = False
            EncLabel.Visible = False
            EncThickLocTextBox.Visible = False
            EncLabel2.Visible = False

            ResetButton.Top = Z1TextBox.Top + 2 * Z1TextBox.Height

            ' BottomPanel is restacked 3 px under whichever panel is now visible, or it would
            ' overlap or leave a gap.
            BottomPanel.Top = BlockEncPanel.Top + BlockEncPanel.Height + 3
            GeomPanel.Visible = False


            BottomPanel.Top = BlockEncPanel.Top + BlockEncPanel.Height + 3
        ElseIf cboSolidType.SelectedIndex = 1 Then
            SetDimensionPanels()
            BlockEncPanel.Visible = True
            GroupBox_IRSolid.Visible = False
            GeomPanel.Visible = False

            EncThickMinTextBox.Visible = True
            EncLabel.Visible = True
            EncThickLocTextBox.Visible = True
            EncLabel2.Visible = True

            ResetButton.Top = Z1TextBox.Top + Z1TextBox.Height + 5

            BottomPanel.Top = BlockEncPanel.Top + BlockEncPanel.Height + 3
        ElseIf cboSolidType.SelectedIndex = 2 Then
            BlockEncPanel.Visible = False
            GroupBox_IRSolid.Visible = True
            GroupBox_IRSolid.Left = DimBox.Left

            GeomPanel.Left = 0
            GeomPanel.Visible = True

            If ComBox_Cross.SelectedIndex = 0 Then
                RectGroupBox.Left = DimBox.Left
                RectGroupBox.Visible = True
            End If

            UserDGroupBox.Left = DimBox.Left
            OvalGroupBox.Visible = False
            TriGroupBox.Visible = False
            UserDGroupBox.Visible = True
            RectGroupBox.Visible = False
            CircGroupBox.Visible = False
            Try
                Me.Hide()
                Me.Show()
            Catch ex As Exception
            End Try




            ' The object panel is hidden only when this solid type is chosen.
            MDI3D.ObjectPanel.Hide()
            BottomPanel.Top = GeomPanel.Top + GeomPanel.Height + 3
        End If
    End Sub


    Private Sub SolidType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSolidType.SelectedIndexChanged
        Try
            SetPanels()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each branch moves its group box to DimBox.Left so every cross-section box fills the same
    ''' spot. Exactly one of the six boxes is left visible.
    ''' </summary>
    Private Sub ComBox_Cross_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComBox_Cross.SelectedIndexChanged
        Try
            If ComBox_Cross.SelectedIndex = 0 Then
                UserDGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = True
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 1 Then
                CylinderGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = True
            ElseIf ComBox_Cross.SelectedIndex = 2 Then
                CircGroupBox.Visible = False
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Left = DimBox.Left
                RectGroupBox.Visible = True
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 3 Then
                CircGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = True
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 4 Then
                OvalGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = True
                TriGroupBox.Visible = False
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False
            ElseIf ComBox_Cross.SelectedIndex = 5 Then
                TriGroupBox.Left = DimBox.Left
                OvalGroupBox.Visible = False
                TriGroupBox.Visible = True
                UserDGroupBox.Visible = False
                RectGroupBox.Visible = False
                CircGroupBox.Visible = False
                CylinderGroupBox.Visible = False
            End If
            ' The geometry panel's contents changed, so the bottom panel is restacked 3 px below
            ' it.
            BottomPanel.Top = GeomPanel.Top + GeomPanel.Height + 3
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ComboBox_Dimension_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Dimension.SelectedIndexChanged
        Try
            SetDimensionPanels()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' A checked 2D box wins over the dimension choice, but only for solid type 0. It hides the
    ''' dimension selector and shows only the thickness group.
    ''' </summary>
    Private Sub SetDimensionPanels()
        If chkIs2D.Checked AndAlso cboSolidType.SelectedIndex = 0 Then
            grp2DDim.Left = DimBox.Left

            BlockEncPanel.Visible = True
            DimBox.Visible = False
            GroupBoxLoc.Visible = False
            GroupBox_IRSolid.Visible = False
            grp2DDim.Visible = True
            pnlDimType.Visible = False
        ElseIf ComboBox_Dimension.SelectedIndex = 0 Then
            BlockEncPanel.Visible = True
            DimBox.Visible = True
            GroupBoxLoc.Visible = False
            GroupBox_IRSolid.Visible = False
            grp2DDim.Visible = False
            pnlDimType.Visible = True
        ElseIf ComboBox_Dimension.SelectedIndex = 1 Then
            BlockEncPanel.Visible = True
            GroupBoxLoc.Left = DimBox.Left
            GroupBoxLoc.Visible = True
            DimBox.Visible = False
            GroupBox_IRSolid.Visible = False
            GeomPanel.Visible = False
            grp2DDim.Visible = False
            pnlDimType.Visible = True
        ElseIf ComboBox_Dimension.SelectedIndex = 2 Then
            BlockEncPanel.Visible = True
            GroupBoxLoc.Left = DimBox.Left
            GroupBoxLoc.Visible = True
            DimBox.Visible = False
            GroupBox_IRSolid.Visible = False
            GeomPanel.Visible = False
            grp2DDim.Visible = False
            pnlDimType.Visible = True
        End If
    End Sub


    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmGeom)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex raises the matching SelectedIndexChanged handler, so each line here
    ''' also lays out panels. The solid type is set before the dimension type because
    ''' SetDimensionPanels does nothing while the dimension index is still -1. The next line then
    ''' lays it out. An index that is already at the target value raises no event.
    ''' </summary>
    Private Sub formGeom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboExtrAxis.SelectedIndex = 2
            cboSolidType.SelectedIndex = 0
            ComboBox_Dimension.SelectedIndex = 0
            cboThickDir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for 2D solids and reports failure by throwing. Only blank text or a value of
    ''' exactly zero is rejected. CDbl throws on text that is not a number and parses with the
    ''' current culture.
    ''' </summary>
    Private Sub Check2DThicknessNotZero()
        If chkIs2D.Checked = False Then
            Exit Sub
        End If

        Select Case cboSolidType.SelectedIndex
            Case 0
                If txt2DThick.Text = "" OrElse CDbl(txt2DThick.Text) = 0 Then
                    Throw New Exception("Thickness must be greater than zero")
                End If
            ' For solid type 1 the field checked follows the dimension choice. Index 0 uses the
            ' minimum thickness box, and every other index uses the location thickness box.
            Case 1
                If ComboBox_Dimension.SelectedIndex = 0 Then
                    If EncThickMinTextBox.Text = "" OrElse CDbl(EncThickMinTextBox.Text) = 0 Then
                        Throw New Exception("Thickness must be greater than zero")
                    End If
                Else
                    If EncThickLocTextBox.Text = "" OrElse CDbl(EncThickLocTextBox.Text) = 0 Then
                        Throw New Exception("Thickness must be greater than zero")
                    End If
                End If
            ' Solid type 2 takes its thickness from the extrusion distance. Solid types other than
            ' 0, 1 and 2 are not checked.
            Case 2
                If ExDistTextBox.Text = "" OrElse CDbl(ExDistTextBox.Text) = 0 Then
                    Throw New Exception("Thickness must be greater than zero")
                End If
        End Select
    End Sub
End Class
