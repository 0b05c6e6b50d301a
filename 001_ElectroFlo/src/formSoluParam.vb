''' <summary>
''' Presents and edits the model's solution parameters, kept in EMod.ModelVars and EMod. Each time
''' the form becomes visible it loads the CFD mode, the restart and result flags and the voltage
''' iteration settings into the controls. The user edits these and may pick a restart file, which is
''' held in RestartFileName. Apply then passes every value to EMod.modify_solution_params. Layout is
''' managed by hand: the restart panel's height is added to or removed from the restart group box,
''' and the bottom panel is placed 3 pixels below whichever group box is last visible. Each handler
''' reports exceptions through User.PrintErr.
''' </summary>
Public Class formSoluParam

  ''' <summary>
  ''' Changes only when the file dialog returns OK; until then Apply passes the empty string.
  ''' </summary>
  Public RestartFileName As String = ""
#Region " User Interface "

#Region " Event Handlers "

  Private Sub RestartCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartCheckBox.CheckedChanged
    Try

      'Show or Hide the Restart Options Panel
      If RestartCheckBox.Checked = True Then
        ' Checking adds the panel height here and unchecking subtracts it, so the two branches
        ' must stay symmetric or the group box drifts in size on each toggle.
        RestartGroupBox.Height += RestartPanel.Height
        RestartPanel.Left = RestartCheckBox.Left
        VoltGroupBox.Top += RestartPanel.Height

        If VoltGroupBox.Visible = True Then
          ' For example, a volt box at Top 100 with Height 80 puts the bottom panel at 183.
          BottomPanel.Top = VoltGroupBox.Top + VoltGroupBox.Height + 3
        Else
          BottomPanel.Top = RestartGroupBox.Top + RestartGroupBox.Height + 3
        End If

        RestartPanel.Visible = True
      Else
        RestartGroupBox.Height -= RestartPanel.Height
        VoltGroupBox.Top -= RestartPanel.Height
        If VoltGroupBox.Visible = True Then
          BottomPanel.Top = VoltGroupBox.Top + VoltGroupBox.Height + 3
        Else
          BottomPanel.Top = RestartGroupBox.Top + RestartGroupBox.Height + 3
        End If
        RestartPanel.Visible = False
      End If

    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub


  Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
    ' Text boxes are passed as raw strings, and the restart file name is passed whether or not the
    ' restart box is checked.
    Try

      '   Take changes in Solution Parameter and modify EP
      EMod.modify_solution_params(RestartCheckBox.Checked, GenerateResultCheckBox.Checked, _
        FullCFDRadioButton.Checked, FrozenCFDRadioButton.Checked, IterationsTextBox.Text, _
        DegreesChangeTextBox.Text, RestartFileName, chkSplitAirSolid.Checked)

    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub


  Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
    Try

      ' Remove the tab when user presses close button
      RemoveTab(TabFrmSoluParam)

    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub


  Private Sub formSoluParam_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    Try

      If Me.Visible Then

        'Radio Buttons
        If EMod.ModelVars.SwCFD = True Then
          If EMod.ModelVars.SwFrozen = True Then
            FrozenCFDRadioButton.Checked = True
            chkSplitAirSolid.Hide()
          Else
            ' Checking this radio button also raises FullCFDRadioButton_CheckedChanged, which
            ' shows the split checkbox as well.
            FullCFDRadioButton.Checked = True
            chkSplitAirSolid.Checked = EMod.ModelVars.blnSplitAirSolid
            chkSplitAirSolid.Show()
          End If

        Else
          NonCFDRadioButton.Checked = True
          chkSplitAirSolid.Hide()
        End If


        ' Restart options
        If EMod.ModelVars.FlgRst = 1 Then
          ' Assigning Checked raises RestartCheckBox_CheckedChanged only when the value actually
          ' changes, which re-runs the layout shift above.
          RestartCheckBox.Checked = True
          If EMod.ModelVars.SwPost = 1 Then
            GenerateResultCheckBox.Checked = True
          Else
            GenerateResultCheckBox.Checked = False
          End If
        Else
          RestartCheckBox.Checked = False
          GenerateResultCheckBox.Checked = False
        End If


        If EMod.ModelVars.swElect Then
          VoltGroupBox.Visible = True
          ' This is done on each show so the bottom panel matches the current model, whatever the
          ' previous layout was.
          BottomPanel.Top = VoltGroupBox.Top + VoltGroupBox.Height + 3
          IterationsTextBox.Text = EMod.IStpVolt
          DegreesChangeTextBox.Text = EMod.TmxVolt
        Else
          BottomPanel.Top = RestartGroupBox.Top + RestartGroupBox.Height + 3
          VoltGroupBox.Visible = False
        End If

      End If

    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub


  Private Sub RestartSolnButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartSolnButton.Click
    Try

      'Set filters for .rst restart solution file
      OpenFileDialog1.Filter = "Restart File (*.rst)|*.rst|All Files (*.*)|*.*"

      ' Cancelling the dialog leaves any earlier file choice in place.
      If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
        RestartFileName = OpenFileDialog1.FileName
      End If

    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub

  Private Sub FullCFDRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullCFDRadioButton.CheckedChanged
    Try
      ' The split air/solid option applies only in full CFD mode, so it is hidden for the other
      ' two modes.
      If FullCFDRadioButton.Checked Then
        chkSplitAirSolid.Show()
      Else
        chkSplitAirSolid.Hide()
      End If
    Catch ex As Exception
      User.PrintErr(ex)
    End Try
  End Sub

#End Region

#End Region


End Class
