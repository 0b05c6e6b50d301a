''' <summary>
''' Edits the thermal and electrical properties of materials. A combo box lists the model's
''' materials plus materials generated from board layers. Picking one fills the text boxes and a
''' temperature table, converting values out of SI units. Apply joins the inputs into bracketed
''' strings and passes them to MaterialE to create or modify a material. NewMat is set by CreateMode
''' (1) and ModifyMode (0) and read by Apply to choose between create and modify. isRefreshing stops
''' the selection handler from running while the list is reloaded when the form becomes visible.
''' </summary>
Public Class formUmat
    Public Sub setNumRows(ByVal numRows As Integer)
        ' Makes the grid one row longer than numRows, so setNumRows(3) gives RowCount 4.
        dgvProps.RowCount = numRows + 1
    End Sub

    ''' <summary>
    ''' Callers use 1-based columns and rows that start at 2. The offsets map setCell(2, 1, v) to
    ''' grid row 0, column 0, and getCellVal and isCellBlank use the same mapping.
    ''' </summary>
    Public Sub setCell(ByVal rowInd As Integer, ByVal colInd As Integer, ByVal val As Object)
        User.setCellValueOfDGV(dgvProps, rowInd - 2, colInd - 1, val)
    End Sub

    Public Function getCellVal(ByVal rowInd As Integer, ByVal colInd As Integer) As String
        Return User.getCellValueFromDGV(dgvProps, rowInd - 2, colInd - 1)
    End Function

    Public Function isCellBlank(ByVal rowInd As Integer, ByVal colInd As Integer) As Boolean
        Return User.isDGVCellValueBlank(dgvProps, rowInd - 2, colInd - 1)
    End Function

    Public Sub ClearCells()
        dgvProps.Rows.Clear()
    End Sub

    ''' <summary>
    ''' colInd is 1-based, so setColumnHeader(4, "Ky") writes to Columns(3).
    ''' </summary>
    Public Sub setColumnHeader(ByVal colInd As Integer, ByVal txt As String)
        dgvProps.Columns(colInd - 1).HeaderText = txt
    End Sub

    ''' <summary>
    ''' In Variable mode the density box and the grid are shown and the thermal box is hidden. In
    ''' the other mode the reverse happens, and the electric box is moved under whichever group box
    ''' is visible. Both branches put BottomPanel 3 pixels below TopPanel.
    ''' </summary>
    Private Sub VariableRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        Try
            If VariableRadioButton.Checked Then
                pnlDGV.Left = TopPanel.Left
                DensityGroupBox.Left = 0
                ThermalGroupBox.Visible = False
                DensityGroupBox.Visible = True
                pnlDGV.Visible = True
                ElectricGroupBox.Top = DensityGroupBox.Top + DensityGroupBox.Height + 3
                BottomPanel.Top = TopPanel.Top + TopPanel.Height + 3
            Else
                pnlDGV.Visible = False
                DensityGroupBox.Visible = False
                ThermalGroupBox.Visible = True
                ElectricGroupBox.Top = ThermalGroupBox.Top + ThermalGroupBox.Height + 3
                BottomPanel.Top = TopPanel.Top + TopPanel.Height + 3
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formUmat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no model loaded, the form opens with nothing filled in.
            If EMod Is Nothing Then Return
            ' Starts in modify mode, so Apply edits the selected material until CreateMode is
            ' entered.
            NewMat = 0 'initialize
            LoadMaterials()
            If EMod.ModelVars.swElect Then ElectricGroupBox.Visible = True
            BottomPanel.Top = TopPanel.Top + TopPanel.Height + 3
            SS_ChangeColumnHeaders()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the combo box while keeping the current selection when it can. Item 0 of
    ''' Materials_Model is never listed, and nothing is added unless the model holds more than one
    ''' material. Generated board materials are added only for layers that still recreate them at
    ''' run time.
    ''' </summary>
    Private Sub LoadMaterials()
        Dim mat = CType(Cbomat.SelectedItem, MaterialE)
        Cbomat.Items.Clear()
        If EMod.Materials_Model.Count > 1 Then
            For i = 1 To EMod.Materials_Model.Count - 1
                Cbomat.Items.Add(EMod.Materials_Model.Item(i))
            Next
            For Each lstLayer As BoardLayers In EMod.lstBoardsLayers.Values
                If lstLayer.RecreateMatAtRun Then Cbomat.Items.Add(lstLayer.GeneratedBoardMat)
            Next
            ' A generated board material is not in Materials_Model, so it is not reselected, and
            ' the selection falls back to the first item.
            If mat IsNot Nothing AndAlso EMod.Materials_Model.Contains(mat) Then
                Cbomat.SelectedItem = mat
            Else
                Cbomat.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub OrthoRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrthoRadioButton.CheckedChanged
        Try
            SS_ChangeColumnHeaders()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Headers are set through setColumnHeader (1-based), but visibility goes through Columns.Item
    ''' (0-based). So Item(3) and Item(4) are the Ky and Kz columns, which are hidden in isotropic
    ''' mode.
    ''' </summary>
    Private Sub SS_ChangeColumnHeaders()
        setColumnHeader(1, "Temp (C)")
        setColumnHeader(2, "Cp")
        If OrthoRadioButton.Checked Then
            OrthoPanel.Enabled = True
            KxLabel.Text = "Kx"
            setColumnHeader(3, "Kx")
            setColumnHeader(4, "Ky")
            setColumnHeader(5, "Kz")
            dgvProps.Columns.Item(3).Visible = True
            dgvProps.Columns.Item(4).Visible = True
        Else
            OrthoPanel.Enabled = False
            KxLabel.Text = "K"
            setColumnHeader(3, "K")
            setColumnHeader(4, "")
            setColumnHeader(5, "")
            dgvProps.Columns.Item(3).Visible = False
            dgvProps.Columns.Item(4).Visible = False
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmUmat)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' Runs only in modify mode when the chosen name is not a model material, that is, a
            ' board-generated one. Answering Yes adds it to Materials_Model and turns off run-time
            ' recreation for the first layer that owns that exact object. Answering No stops the
            ' apply.
            If NewMat <> 1 AndAlso Not User.ObjectExistsInList(Cbomat.Text, EMod.Materials_Model) Then
                If User.PrintWarn("Would you like to modify this? The adjusted material will not be re-calculated after changes to the material properties of the original board and layers unless you go back to the layers form and re-apply the layers.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    EMod.Materials_Model.Add(CType(Cbomat.SelectedItem, MaterialE))
                    For Each lstLayer As BoardLayers In EMod.lstBoardsLayers.Values
                        If lstLayer.GeneratedBoardMat Is Cbomat.SelectedItem Then
                            lstLayer.RecreateMatAtRun = False
                            Exit For
                        End If
                    Next
                Else
                    Return
                End If
            End If

            ' Flag strings sent to MaterialE: strTemp "1" means temperature dependent, strOrtho
            ' "1" means orthotropic, and strPermanent becomes "2" when the check box is set.
            Dim strDefault = "", strTemp = "0", strDensity = "0", strPermanent = "0"
            Dim strOrtho = "0", strTempDepProp = ""
            Dim rowInd, vv As Integer
            vv = 0
            If PermCheckBox.Checked Then strPermanent = "2"

            If VariableRadioButton.Checked Then
                strTemp = "1"
                strDensity = DensityTextBox.Text
                If OrthoRadioButton.Checked Then
                    strOrtho = "1"
                    'vertical lookup check row
                    For rowInd = 2 To dgvProps.RowCount + 1
                        Dim rowState As Byte = CheckRow(dgvProps, rowInd)
                        If rowState = 1 Then Return ' empty row
                        If rowState = 2 Then
                            vv += 1
                        Else
                            vv = 0
                            strTempDepProp &= "["
                            For colInd = 1 To 4
                                strTempDepProp &= getCellVal(rowInd, colInd) & " "
                            Next
                            strTempDepProp &= getCellVal(rowInd, 5)
                            strTempDepProp &= "]"
                        End If
                    Next
                Else
                    'vertical lookup check row
                    For rowInd = 2 To dgvProps.RowCount + 1
                        Dim rowState As Byte = CheckRow(dgvProps, rowInd)
                        If rowState = 1 Then Return 'empty row
                        If rowState = 2 Then
                            vv += 1
                        Else
                            vv = 0
                            strTempDepProp &= "["
                            For colInd = 1 To 3
                                strTempDepProp &= getCellVal(rowInd, colInd) & " "
                            Next
                            strTempDepProp &= getCellVal(rowInd, 3) & " "
                            strTempDepProp &= getCellVal(rowInd, 3)
                            strTempDepProp &= "]"
                        End If
                    Next
                End If
            Else
                ' Constant properties become one entry at temperature 0, such as "[0 Cp Kx Ky
                ' Kz]". In isotropic mode Kx is repeated for Ky and Kz.
                strDensity = RhoTextBox.Text
                strTempDepProp &= "[0 " & CpTextBox.Text & " " & KxTextBox.Text
                If OrthoRadioButton.Checked Then
                    strOrtho = "1"
                    strTempDepProp &= " " & KyTextBox.Text & " " & KzTextBox.Text & "]"
                Else
                    strTempDepProp &= " " & KxTextBox.Text & " " & KxTextBox.Text & "]"
                End If
            End If

            Dim var As New MaterialE
            ' NewMat 1 creates a material under the typed name. Otherwise the material named in
            ' the combo box is modified, possibly under a new name.
            If NewMat = 1 Then
                var.create_material(NameTextBox.Text, strOrtho, strTemp, strDensity, ElecRhoTextBox.Text, AlphaTextBox.Text, _
                TrefTextBox.Text, strDefault, strPermanent, strTempDepProp, User.getColorName(ColorPicBox.BackColor), EmissivityTextBox.Text, False)
            Else
                Dim blFlagForReload As Boolean = False
                If Cbomat.Text <> NameTextBox.Text Then blFlagForReload = True
                var.modify_material(Cbomat.Text, NameTextBox.Text, strOrtho, strTemp, strDensity, ElecRhoTextBox.Text, AlphaTextBox.Text, _
                TrefTextBox.Text, strDefault, strPermanent, strTempDepProp, User.getColorName(ColorPicBox.BackColor), EmissivityTextBox.Text)
                ' A rename changes the text shown in the list, so the combo box is rebuilt.
                If blFlagForReload Then LoadMaterials()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Cbomat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbomat.SelectedIndexChanged
        Try

            If EMod.Materials_Model.Count = 0 Then Return
            ' Skipped while the form-visible reload fills the list, so repopulating does not
            ' overwrite the fields.
            If (isRefreshing) Then Return
            If (Cbomat.SelectedIndex > Cbomat.Items.Count - 1) Then Return
            Dim var As MaterialE = CType(Cbomat.SelectedItem, MaterialE)
            Dim swIsSelectedMatAnUnchangedBoardLayerMat As Boolean = False
            ' Any listed material missing from Materials_Model came from a board and its layers.
            ' The user is warned about it at the end of this handler.
            If Not EMod.Materials_Model.Contains(var) Then swIsSelectedMatAnUnchangedBoardLayerMat = True
            NameTextBox.Text = var.Name
            ElecRhoTextBox.Text = var.ElecRho
            AlphaTextBox.Text = var.Alpha
            TrefTextBox.Text = var.Tref

            ' The grid gets one row per temperature entry, plus one, before it is filled from grid
            ' row 0 (rowInd 2).
            ClearCells()
            setNumRows(var.TempDepProps.Count)

            Dim llIndex As Integer
            If var.SWTmp = 1 Then
                ' Setting the radio buttons also fires their CheckedChanged handlers, which redo
                ' the layout and headers.
                VariableRadioButton.Checked = True
                DensityTextBox.Text = var.Rho
                Dim tdp As TempDepProp
                If var.SWorth = 1 Then
                    OrthoRadioButton.Checked = True

                    SS_ChangeColumnHeaders()
                    For llIndex = 0 To var.TempDepProps.Count - 1
                        tdp = var.TempDepProps.Item(llIndex)
                        Dim ttmp, tCp, tKx, tKy, tKz As Single
                        ttmp = tdp.Temp : tCp = tdp.Cp : tKx = tdp.Kx : tKy = tdp.Ky : tKz = tdp.Kz
                        ' Values are stored in SI units and converted in place for display. Each
                        ' one is copied into a local variable first, so the material itself is not
                        ' changed.
                        User.Convert_Value_From_SI(ttmp, EnumUnitE.Temperature)
                        User.Convert_Value_From_SI(tCp, EnumUnitE.Specific_Heat)
                        User.Convert_Value_From_SI(tKx, EnumUnitE.Conductivity)
                        User.Convert_Value_From_SI(tKy, EnumUnitE.Conductivity)
                        User.Convert_Value_From_SI(tKz, EnumUnitE.Conductivity)
                        setCell(llIndex + 2, 1, ttmp)
                        setCell(llIndex + 2, 2, tCp)
                        setCell(llIndex + 2, 3, tKx)
                        setCell(llIndex + 2, 4, tKy)
                        setCell(llIndex + 2, 5, tKz)
                    Next
                Else
                    IsoRadioButton.Checked = True

                    SS_ChangeColumnHeaders()
                    For llIndex = 0 To var.TempDepProps.Count - 1
                        tdp = var.TempDepProps.Item(llIndex)
                        Dim ttmp, tCp, tKx As Single
                        ttmp = tdp.Temp : tCp = tdp.Cp : tKx = tdp.Kx
                        User.Convert_Value_From_SI(ttmp, EnumUnitE.Temperature)
                        User.Convert_Value_From_SI(tCp, EnumUnitE.Specific_Heat)
                        User.Convert_Value_From_SI(tKx, EnumUnitE.Conductivity)
                        setCell(llIndex + 2, 1, ttmp)
                        setCell(llIndex + 2, 2, tCp)
                        setCell(llIndex + 2, 3, tKx)
                    Next
                End If
            Else
                ' The constant case reads only the first temperature entry, so the material must
                ' have at least one.
                ConstantRadioButton.Checked = True
                RhoTextBox.Text = var.Rho
                Dim tdp As TempDepProp = var.TempDepProps.Item(0)
                Dim tCp, tKx As Single
                tCp = tdp.Cp : tKx = tdp.Kx
                User.Convert_Value_From_SI(tCp, EnumUnitE.Specific_Heat)
                User.Convert_Value_From_SI(tKx, EnumUnitE.Conductivity)
                CpTextBox.Text = tCp
                KxTextBox.Text = tKx
                If var.SWorth = 1 Then
                    OrthoRadioButton.Checked = True
                    Dim tKy, tKz As Single
                    tKy = tdp.Ky : tKz = tdp.Kz
                    User.Convert_Value_From_SI(tKy, EnumUnitE.Conductivity)
                    User.Convert_Value_From_SI(tKz, EnumUnitE.Conductivity)
                    KyTextBox.Text = tKy
                    KzTextBox.Text = tKz
                Else
                    IsoRadioButton.Checked = True
                End If
            End If
            ColorPicBox.BackColor = var.Color()
            ' DensityTextBox always ends up with the converted density, replacing the raw value
            ' set earlier in the variable case.
            Dim tRho As Single = var.Rho
            User.Convert_Value_From_SI(tRho, EnumUnitE.Density)
            DensityTextBox.Text = tRho
            ' When electric modelling is on, the raw electrical values set above are replaced with
            ' converted ones. Alpha is shown without conversion.
            If EMod.ModelVars.swElect Then
                Dim telecRho, t As Single
                telecRho = var.ElecRho : t = var.Tref
                User.Convert_Value_From_SI(telecRho, EnumUnitE.Electrical_Resistivity)
                User.Convert_Value_From_SI(t, EnumUnitE.Temperature)
                ElecRhoTextBox.Text = telecRho
                AlphaTextBox.Text = var.Alpha
                TrefTextBox.Text = t
            End If
            EmissivityTextBox.Text = var.Emissivity
            If swIsSelectedMatAnUnchangedBoardLayerMat Then _
            MsgBox("This material is generated from a board and its layers. Modifying it will remove the re-calculations of the adjusted material.")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub CreateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try
            ' The mode is chosen by comparing the button's current caption with the two constants
            ' below. Each call switches the mode and the caption.
            If CreateButton.Text = strGoToCreate Then
                CreateMode()
            Else
                ModifyMode()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Const strGoToCreate As String = "Go to Create Mode"
    Const strGoToModify As String = "Go to Modify Mode"

    ''' <summary>
    ''' Create mode locks the combo box, clears the name and sets the colour to the next one from
    ''' GlbMat.NextMatColor.
    ''' </summary>
    Sub CreateMode()
        Cbomat.Enabled = False
        CreateButton.Text = strGoToModify
        NameTextBox.Text = ""
        NewMat = 1
        ColorPicBox.BackColor = GlbMat.NextMatColor
        ApplyButton.Text = "Apply (Create)"
    End Sub


    ''' <summary>
    ''' Modify mode takes the name from the combo box again and rebuilds the list, so any materials
    ''' created in the meantime appear.
    ''' </summary>
    Sub ModifyMode()
        Cbomat.Enabled = True
        CreateButton.Text = strGoToCreate
        NameTextBox.Text = Cbomat.Text
        NewMat = 0
        LoadMaterials()
        ApplyButton.Text = "Apply (Modify)"
    End Sub
    ''' <summary>
    ''' Set only during the reload in formUmat_VisibleChanged and read by
    ''' Cbomat_SelectedIndexChanged.
    ''' </summary>
    Private isRefreshing As Boolean = False
    Private Sub formUmat_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                isRefreshing = True
                LoadMaterials()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            ' Reset in Finally, so a failed reload cannot leave the selection handler disabled.
            isRefreshing = False
        End Try
    End Sub
    Private Sub ColorPicBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorPicBox.Click
        Try
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ColorPicBox.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Deletes materials through MaterialE.delete_unused_materials, then rebuilds the list so
    ''' removed entries disappear.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            MaterialE.delete_unused_materials()
            LoadMaterials()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ClearCells()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub btnPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try
            ' Clipboard parsing is left to EUtil. The pasted rows are read by Apply like rows
            ' typed by hand.
            EUtil.pastefromclipboardtodatagridview(dgvProps)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
