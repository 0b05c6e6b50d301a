' These are event handlers for a geometry-modification form. The Hide and Show buttons join the
' names of the solids selected in NameListBox into one space-separated string, pass it to
' modify_solids_hidden with a "True" or "False" flag, and then redraw the model. Other handlers do
' four jobs: they enable or disable the copy options from their checkboxes, relabel the grid
' columns and the 2D labels to match the chosen axis, clear groups of input boxes, and record
' which input is active through User.TextBoxSelected. Every handler catches its exceptions and
' reports them through User.PrintErr instead of letting them reach the form.
Imports ElectroFloControlTemplateLibrary
Imports System.Windows.Forms.ListBox
Imports ElectroFlo.GlbUtilityE

Partial Public Class formGeomMod
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

    Public blnIgnoreSelectedIndexChange As Boolean = True

    ''' <summary>
    ''' There are four solid kinds, whose underlying values are 0 to 3 in declaration order.
    ''' </summary>
    Enum STypeEnum
        Cuboid
        Enclosure
        Complex
        Imported
    End Enum


    ''' <summary>
    ''' Two selected solids named A and B produce "A B". With nothing selected, an empty string is
    ''' still passed. The new Solid instance is only used to make the call. Draw_Model then runs
    ''' with Geometry_Change so the view picks up the change.
    ''' </summary>
    Private Sub HideButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideButton.Click

        Try
            'Make a list of the  selected new solids
            Dim [cstr] As String = ""
            For Each itm As GlbGeom.Solid In NameListBox.SelectedItems
                [cstr] += itm.Name & " "
            Next
            ' This drops the separator that the loop appends after the last name.
            [cstr] = [cstr].TrimEnd(" "c)

            Dim SS As New GlbGeom.Solid
            SS.modify_solids_hidden([cstr], "True")
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change)


        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' This mirrors HideButton_Click but passes "False" as the flag string.
    ''' </summary>
    Private Sub ShowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click

        Try
            'Make a list of the  selected new solids
            Dim [cstr] As String = ""
            For Each itm As GlbGeom.Solid In NameListBox.SelectedItems
                [cstr] += itm.Name & " "
            Next
            [cstr] = [cstr].TrimEnd(" "c)

            Dim SS As New GlbGeom.Solid
            SS.modify_solids_hidden([cstr], "False")
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub


    Public Sub New()

        InitializeComponent()
    End Sub
    ''' <summary>
    ''' All three copy controls follow the checkbox, so unchecking it disables them all together.
    ''' </summary>
    Private Sub Copy1CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copy1CheckBox.CheckedChanged
        Try
            CopyBCsCheckBox.Enabled = Copy1CheckBox.Checked
            CopiesTextBox.Enabled = Copy1CheckBox.Checked
            OverWrite_CB.Enabled = Copy1CheckBox.Checked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
   
    ''' <summary>
    ''' This applies the same gating as Copy1CheckBox to the second set of copy controls.
    ''' </summary>
    Private Sub Copy2CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copy2CheckBox.CheckedChanged
        Try
            CopyBCsCheckBox2.Enabled = Copy2CheckBox.Checked
            Copies2TextBox.Enabled = Copy2CheckBox.Checked
            Overwrite_CB_IR.Enabled = Copy2CheckBox.Checked

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
   
    ''' <summary>
    ''' Columns 1 and 2 take the two axes perpendicular to the extrusion axis. For example, index 1
    ''' (Y) gives X and Z. Any other index, such as -1 when nothing is selected, leaves the headers
    ''' as they were.
    ''' </summary>
    Private Sub SetColumnHeaders()


        Select Case cboExtrAxis.SelectedIndex
            Case 0 'X
                setColumnHeader(1, "Y")
                setColumnHeader(2, "Z")
                Exit Sub
            Case 1 'Y
                setColumnHeader(1, "X")
                setColumnHeader(2, "Z")
                Exit Sub
            Case 2 'Z 
                setColumnHeader(1, "X")
                setColumnHeader(2, "Y")
                Exit Sub
            Case Else
        End Select
    End Sub


    Private Sub cboExtrAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExtrAxis.SelectedIndexChanged
        Try
            SetColumnHeaders()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
    Private Sub ExtDistTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtDistTextBox.Click
        Try

            ' The extrusion distance box is marked as the active input, so later input handled
            ' through User goes to it.
            User.TextBoxSelected = User_Functions.RegionTBEnum.Extrude_Dist
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
   
    ''' <summary>
    ''' The three origin boxes are emptied before the shared text-box selection is reset.
    ''' </summary>
    Private Sub btnResetComplexOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetComplexOrigin.Click
        Try
            Ir_X.Text = ""
            Ir_Y.Text = ""
            Ir_Z.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ClearCells()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
    Private Sub btnPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPaste.Click
        Try
            EUtil.pastefromclipboardtodatagridview(dgvProps)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' A grid row index r is stored as r + 2. For example, the first data row, 0, is stored as 2,
    ''' which is also the default.
    ''' </summary>
    Public SS_Row_Clicked As Integer = 2 '('headers at row 0 and 1
    Private Sub dgvProps_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProps.CellClick
        Try
            ' Only the first selected cell is used. The guard skips the update when no cell is
            ' selected.
            If dgvProps.SelectedCells.Count > 0 Then
                Dim thisCell As DataGridViewCell = dgvProps.SelectedCells(0)
                SS_Row_Clicked = thisCell.RowIndex + 2
                User.TextBoxSelected = User_Functions.RegionTBEnum.SpreadSheet
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub chkIs2D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIs2D.CheckedChanged
        Try
            SetDimPanels()
            Dim z As Boolean = chkIs2D.Checked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The first label shows the thickness axis and the other two show the remaining axes in X, Y,
    ''' Z order. For example, Y gives Y, X, Z. An index outside 0 to 2 leaves the labels unchanged.
    ''' </summary>
    Private Sub cboThickDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboThickDir.SelectedIndexChanged
        Try
            Select Case cboThickDir.SelectedIndex
                Case 0 'X
                    lbl2DX.Text = "X"
                    lbl2DY.Text = "Y"
                    lbl2DZ.Text = "Z"
                    Exit Sub
                Case 1 'Y
                    lbl2DX.Text = "Y"
                    lbl2DY.Text = "X"
                    lbl2DZ.Text = "Z"
                    Exit Sub
                Case 2 'Z  
                    lbl2DX.Text = "Z"
                    lbl2DY.Text = "X"
                    lbl2DZ.Text = "Y"
                    Exit Sub
            End Select

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The thickness box and all five 2D coordinate boxes are emptied before the text-box selection
    ''' is reset.
    ''' </summary>
    Private Sub btn2DReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2DReset.Click
        Try
            txt2DThick.Text = ""
            txt2DX.Text = ""
            txt2DY1.Text = ""
            txt2DY2.Text = ""
            txt2DZ1.Text = ""
            txt2DZ2.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
End Class
