''' <summary>
''' Convection region: a box whose air-exposed planes normal to the checked axes get convection
''' when the input file is written (convregion.create_convection_region).
''' </summary>
Public Class formCnvRst
    Inherits ControlTemplate

    ''' <summary>
    ''' Builds the next free region name from the "CnvReg_" prefix and the existing convection
    ''' regions. Because the argument is ByRef, passing a TextBox's Text property writes the new
    ''' name back into that box when the call returns.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "CnvReg_" & User.getNextNameIndexDict("CnvReg_", EMod.BCConvectionRegions)
    End Sub

    Private Sub formCnvRst_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                If EMod Is Nothing Then Exit Sub
                ' Proposes a fresh name each time the form is shown, so an earlier Apply's name is
                ' not offered again.
                Call newName(NameTextBox.Text)
                ' The ambient temperature starts at the model temperature and can be edited before
                ' Apply.
                TambTextBox.Text = EMod.ModelVars.Temp
                ' Clearing first keeps the correlation list from growing each time the form is
                ' shown again.
                CorrelationComboBox.Items.Clear()
                For Each corr As GlbBC.Correlation In GlbModelE.GlbCorrels
                    CorrelationComboBox.Items.Add(corr)
                Next
                ' With an empty library nothing is selected.
                If CorrelationComboBox.Items.Count > 0 Then CorrelationComboBox.SelectedIndex = 0
            End If
            ' This runs on hiding as well as on showing, so a selection left over from the views
            ' is cleared.
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' If this check throws, the Catch reports it and no region is created.
            User.check_region_coords(X1TextBox.Text, X2TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text)
            ' CorrSW 0 is a fixed H value, 1 a correlation from the global library.
            Dim corrSW As String = "0"
            If LibraryRadioButton.Checked Then corrSW = "1"
            Dim region As New BCConvectionRegion.ConvectionRegion
            ' Text fields go in as raw strings, and XDir, YDir and ZDir choose which planes get
            ' convection.
            region.create_convection_region(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                                            X2TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, _
                                            XDirCheckBox.Checked, YDirCheckBox.Checked, ZDirCheckBox.Checked, "0", "", _
                                            IncludeCheckBox.Checked, HTextBox.Text, CharLengthTextBox.Text, CorrelationComboBox.Text, _
                                            "0", TambTextBox.Text, "", corrSW, VelocityTextBox.Text, ToleranceTextBox.Text)
            ' After a successful Apply the next name is proposed. When Apply fails, the name is
            ' left as it was so the input can be corrected.
            Call newName(NameTextBox.Text)
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmCnvRst)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        ' Clicking a coordinate box records which field a pick in the views fills. X maps to Top,
        ' Y to Mid and Z to Bot, with 1 as Min and 2 as Max.
        User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
    End Sub

    Private Sub X2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X2TextBox.Click
        User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
    End Sub

    Private Sub CharLengthTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CharLengthTextBox.Click
        ' A length picked in the views then fills this box (GlbDrawE, TabFrmCnvRst).
        User.TextBoxSelected = User_Functions.RegionTBEnum.CharLength
    End Sub
End Class
