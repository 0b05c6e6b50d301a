' Converts an imported geometry file into blocks through the CAD conversion routines, then lets
' the user accept, discard or retry the result before committing it. Convert reads the tolerance,
' precision, memory and material controls, calls the STL or non-STL conversion, and swaps the
' convert panel for a confirm panel. Discard deletes every solid in CAD.Nameslist, while Accept
' keeps the result, saves undo files and logs the tolerance that was used. Done leaves the import
' mode, redraws, and can merge key planes using a tolerance taken from the same controls.
Option Strict On
Public Class formImportGeom
    Inherits ControlTemplate
    ''' <summary>
    ''' Stays Nothing until a load finds at least one material, and once set, later refreshes skip
    ''' the default selection below.
    ''' </summary>
    Private selectedMat As GlbMat.MaterialE
    'Ptr to Step material type

    Private Sub LoadMaterialsBox()
        Call User.UpdateMaterialBox(cbomat)
        ' Default pick is index 1 when there are two or more entries, so with 3 items the second
        ' is chosen, and index 0 when there is one; with an empty box nothing is chosen and the
        ' default is tried again on the next show.
        If selectedMat Is Nothing Then
            If cbomat.Items.Count >= 2 Then
                cbomat.SelectedIndex = 1
            ElseIf cbomat.Items.Count >= 1 Then
                cbomat.SelectedIndex = 0
            End If

            If cbomat.Items.Count > 0 Then
                selectedMat = CType(cbomat.SelectedItem, GlbMat.MaterialE)
            End If
        End If
    End Sub

    ''' <summary>
    ''' mdlFormat picks the conversion path in Convert and decides whether a screen selection is
    ''' required; neither field is assigned inside this class.
    ''' </summary>
    Public mdlFormat As IE.ModelFormat
    Public impFileName As String = ""

    Private Sub formImportGeom_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                LoadMaterialsBox()
                ' Rescales the default tolerance to the current length unit only while the text is
                ' still exactly "0.005", so a ConversionMult of 1000 gives 5E-06 once, and a value
                ' the user typed is never rescaled.
                If LengthTolTextBox.Text = "0.005" AndAlso EMod.LengthUnit.ConversionMult <> 1.0R Then
                    LengthTolTextBox.Text = CStr(0.005 / EMod.LengthUnit.ConversionMult)
                End If
                ' The memory and precision boxes are reloaded from shared state on every show,
                ' which overwrites unsaved edits.
                MemoryMyTextbox.Text = CStr(prefs.MaxMemory)
                txtPrecision.Text = CStr(CAD.CADScale)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub cbomat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbomat.SelectedIndexChanged
    End Sub


    ''' <summary>
    ''' Each failed delete only raises a warning, so the remaining names are still tried before the
    ''' multi-function level is lowered again.
    ''' </summary>
    Private Sub Discard()
        User.incMultiFuncLevel()
        Dim objSolid As New GlbGeom.Solid
        For Each name As String In CAD.Nameslist
            Try
                objSolid.delete_solid(name)
            Catch ex As Exception
                User.PrintWarn("Solid " & name & " not discarded")
            End Try
        Next
        User.decMultiFuncLevel()
        frmDraw3D.OGLControl.ShowCad(0)
    End Sub


    Private Sub Convert()
        ' STL conversion needs no picked solid, but the other formats need at least one selected
        ' solid, otherwise only a prompt is shown.
        If frmDraw3D.OGLControl.numSelected = 0 AndAlso Me.mdlFormat <> IE.ModelFormat.STL Then
            MsgBox("Please click on the solid(s) you want to convert")
        Else
            ' CDbl throws on non-numeric text, and the button handler reports it through PrintErr.
            ' The counters reset next make the warnings below describe only this run, with -1
            ' marking dimensions not yet recorded.
            CAD.CADScale = CDbl(txtPrecision.Text)
            CAD.numBlocksIgnored = 0
            CAD.MinMinDim = -1
            CAD.MaxMinDim = -1
            'NumElefloUnits in User Units
            CAD.ScaleFactor = CAD.CADScale

            CAD.blnChangedResolution = False

            If mdlFormat = IE.ModelFormat.STL Then
                ' An empty material stops the STL path before conversion, so the panels stay as
                ' they were.
                If cbomat.Text = "" Then Throw New Exception("Please select material or type name for material")
                CAD.ConvertSTLtoBLK(NameTextBox.Text, impFileName, LengthRadioButton.Checked, CSng(LengthTolTextBox.Text), CSng(PercentNumericUpDown.Value), OneSolidAtATimeCheckBox.Checked, CSng(MinPlnAdjNumericUpDown.Value), CSng(MaxPlnAdjNumericUpDown.Value), DialogStayCheckBox.Checked, CSng(MemoryMyTextbox.Text), cbomat.Text)
                ConvertPanel.Hide()
                ConfirmPanel.Top = ConvertPanel.Top
                ConfirmPanel.Show()
            Else
                CAD.ConvertNonSTL(NameTextBox.Text, cbomat.Text, CSng(MinPlnAdjNumericUpDown.Value), CSng(MaxPlnAdjNumericUpDown.Value), LengthRadioButton.Checked, CSng(LengthTolTextBox.Text), CSng(PercentNumericUpDown.Value), CSng(MemoryMyTextbox.Text), OneSolidAtATimeCheckBox.Checked, DialogStayCheckBox.Checked)
                ConvertPanel.Hide()
                ConfirmPanel.Top = ConvertPanel.Top
                ConfirmPanel.Show()
            End If

            ' These warnings read the counters and flags that the conversion just filled in.
            If CAD.numBlocksIgnored > 0 Then
                User.PrintWarn("Warning: " & CStr(CAD.numBlocksIgnored) & " blocks were discarded because one or more dimension was less than the tolerance ( " & EMod.Tolerance & " " & EMod.LengthUnit.Name & " ). If you would like to use a lower tolerance please go to the Model Parameters form. The smallest dimension was: " & CStr(CAD.MinMinDim) & " and the highest dimension was: " & CStr(CAD.MaxMinDim), MsgBoxStyle.Exclamation)
            End If

            If CAD.blnChangedResolution Then
                User.PrintWarn("Warning: Part of the geometry was not able to read in with as fine as a resolution as you specified due to memory limitations. Check to make sure the geometry created is OK.", MsgBoxStyle.Exclamation)
            End If

            DoneButton.Text = "Done"
        End If
    End Sub

    Private Sub ConvertButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertButton.Click
        Try
            Convert()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DiscardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscardButton.Click
        Try
            Discard()
            ConfirmPanel.Hide()
            ConvertPanel.Show()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Accept shows the CAD with ShowCad(1), where Discard uses ShowCad(0), and saves undo files
    ''' before logging the tolerance.
    ''' </summary>
    Private Sub AcceptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcceptButton.Click
        Try
            ConfirmPanel.Hide()
            ConvertPanel.Show()
            frmDraw3D.OGLControl.ShowCad(1)
            User.SaveUndoFiles()

            ' The logged text follows the radio choice, for example a percent of 2 gives
            ' "tolerance percentage < 2% > of the model."
            Dim command As String = "Part < " & EMod.CurrentPart.Name & " > imported with "
            If LengthRadioButton.Checked = True Then
                command += "tolerance < " & LengthTolTextBox.Text & " > " & EMod.LengthUnit.Name & "."
            Else ' PercentRadioButton.Checked = True 
                command += "tolerance percentage < " & CStr(PercentNumericUpDown.Value) & "% > of the model."
            End If
            User.PrintComment(command, False)
            MsgBox("Please click ""Done"" to commit the geometry import or click another solid on the screen to convert")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the toolstrip, removes the import tab, redraws, and enables the wizard's Next
    ''' button only when key points exist.
    ''' </summary>
    Public Sub ExitImportStepMode()
      
        InitialEnableToolStrip()
        RemoveTab(TabFrmImportGeom)
        size_forms()

        Draw_Model(DrawEnum.Force_Draw, True, Draw2DWindow.All, True)
        If Not (frmWizard Is Nothing) Then
            If EMod.MeshProperties.KeyPntsX.Count > 0 Then
                frmWizard.NextButton.Enabled = True
            End If
            frmWizard.WindowState = FormWindowState.Normal
        End If

        ' Length mode uses a tenth of the typed tolerance, so 0.005 becomes 0.0005. Percent mode
        ' uses percent times the largest key extent over 1000, so 2 with an extent of 50 gives
        ' 0.1.
        If MergeKeyPlanesCheckBox.Checked AndAlso EMod.MeshProperties.KeyPntsX.Count > 0 Then
            Dim Tolerance As Double = 0
            If LengthRadioButton.Checked Then
                Tolerance = CDbl(LengthTolTextBox.Text) / 10.0
            Else
                Dim TempLen As Double = (EMod.LastXkeyVal - EMod.FirstXkeyVal)
                TempLen = Math.Max(TempLen, EMod.LastYkeyVal - EMod.FirstYkeyVal)
                TempLen = Math.Max(TempLen, EMod.LastZkeyVal - EMod.FirstZkeyVal)
                Tolerance = CDbl(PercentNumericUpDown.Value) * TempLen / 1000.0
            End If
            EUtil.numkeyelts()
            MergeAllKeyPlanes(Tolerance, 1, True)
            EUtil.numkeyelts()
        End If

    End Sub

    Private Sub DoneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoneButton.Click
        Try
            ExitImportStepMode()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

   
    ''' <summary>
    ''' Retry always discards first, so when a non-STL retry has nothing selected, the old solids
    ''' are already gone by the time the prompt appears.
    ''' </summary>
    Private Sub RetryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetryButton.Click
        Try
            Discard()
            Convert()
            DoneButton.Text = "Done"
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formImportGeom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Fits the group box to the bottom of the convert panel plus a 10 pixel margin, and
            ' the confirm panel is later placed at that same Top.
            GroupBox2.Height = ConvertPanel.Top + ConvertPanel.Height + 10
            getRAM()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, and exactly one of the two tolerance panels is ever enabled.
    ''' </summary>
    Private Sub PercentRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PercentRadioButton.CheckedChanged, LengthRadioButton.CheckedChanged
        Try
            If PercentRadioButton.Checked Then
                PercentPanel.Enabled = True
                LengthPanel.Enabled = False
            Else
                LengthPanel.Enabled = True
                PercentPanel.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub AdvancedOptionsCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedOptionsCheckBox.CheckedChanged
        Try
            AdvancedGroupBox.Enabled = AdvancedOptionsCheckBox.Checked
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Non-numeric text restores the saved value and reports an error. A numeric value is written
    ''' to prefs only when it differs, which avoids a save on every focus change.
    ''' </summary>
    Private Sub MemoryMyTextbox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemoryMyTextbox.Leave
        Try
            If Not IsNumeric(MemoryMyTextbox.Text) Then
                MemoryMyTextbox.Text = CStr(prefs.MaxMemory)
                Throw New Exception("Memory must be numeric")
            End If
            Dim TempData As Single = CSng(MemoryMyTextbox.Text)

            If prefs.MaxMemory <> TempData Then
                prefs.MaxMemory = TempData
                prefs.Save()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles RadioButton1 and RadioButton2 but tests rdbNormalPrec first, giving 1, then 4 for
    ''' RadioButton1, and 16 otherwise; Convert copies this text into CAD.CADScale.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged, RadioButton1.CheckedChanged
        Try
            If rdbNormalPrec.Checked Then
                txtPrecision.Text = "1"
            ElseIf RadioButton1.Checked Then
                txtPrecision.Text = "4"
            Else
                txtPrecision.Text = "16"
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public Sub getRAM()
        ' Divides bytes by 1024^3, so 17179869184 bytes shows as "of 16.00 GB".
        Dim total_ram As Single = CSng(My.Computer.Info.TotalPhysicalMemory / 1024 ^ 3)
        Me.lblTotalMem.Text = ("of " + total_ram.ToString("0.00")) + " GB"
    End Sub
End Class
