''' <summary>
''' Creates boundary conditions of one kind on the surfaces or solids typed by the user, and lists
''' every existing condition of that kind. The value name given to the constructor goes into
''' ValueLabel, and that text decides both what ApplyButton_Click creates and which model collection
''' LoadBCListBox shows. Creating a condition reloads the list. Picking a list entry clears the
''' highlights in the drawing and then draws only that condition.
''' </summary>
Public Class wizBC
    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            'GET ALL THE INPUTS
            'GET THE INPUTS
            Dim surfSols As String = SurfSolTextBox.Text
            ' Only "h value", "Resistance" and "Q" create anything; any other text skips creation
            ' but still reloads the list.
            Dim value As String = ValueLabel.Text

            Select Case value
                Case "h value"
                    Dim bc As New BCConvection.Convection

                    ' The name is the prefix plus whatever getNextNameIndexDict returns for that
                    ' prefix and dictionary; ValueTextBox text is passed as a raw string.
                    bc.Create_Convection("Cnv_" & GlbDefinition.User.getNextNameIndexDict("Cnv_", GlbModelE.EMod.BCConvections), "0", "0", "0", "0", "0", "0", "0", _
                            surfSols, "0", "", "True", ValueTextBox.Text, "0", "", "", "0", GlbModelE.EMod.ModelVars.Temp, "", "0", "0", "")

                Case "Resistance"
                    Dim resist As New BCResist.Resistance
                    Dim baseName As String = "Resist_"

                    resist.create_resistance(baseName & GlbDefinition.User.getNextNameIndexDict(baseName, GlbModelE.EMod.BCResistances), "0", "0", "0", "0", "0", "0", "0", _
                     surfSols, "0", "", "True", ValueTextBox.Text, "", "0")

                Case "Q"
                    Dim hv As New BCHeatedVolume.HeatedVolume
                    Dim baseName As String = "HVol_"
                    hv.create_HeatedVolume(baseName & GlbDefinition.User.getNextNameIndexDict(baseName, GlbModelE.EMod.BCHeatedVolumes), "0", "0", _
                                           "0", "0", "0", "0", "0", surfSols, "0", "", "True", ValueTextBox.Text, "0", "False", "False")

            End Select

            'Refresh the ListBox
            LoadBCListBox()
        Catch ex As Exception
            ' Any exception, including one from creation, goes to PrintErr, so the list reload
            ' after it is skipped.
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' valueName must match one of the case strings above, or the form neither creates nor lists
    ''' anything.
    ''' </summary>
    Sub New(ByVal valueName As String, ByVal unitStr As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ValueLabel.Text = valueName
        UnitLabel.Text = unitStr
    End Sub


    ''' <summary>
    ''' Load values into field.
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <remarks></remarks>
    Public Sub LoadValues(ByVal ws As WizardStep)

        ' A step named "HeatedVolume" puts MDI3D into object and block picking and hides its
        ' object panel; every other step switches it to surface picking.
        If ws.Name = "HeatedVolume" Then
            MDI3D.ObjectRadioButton.Checked = True
            MDI3D.BlockRadioButton.Checked = True

            MDI3D.ObjectPanel.Hide()
        Else
            MDI3D.SurfaceRadioButton.Checked = True
        End If


        LoadBCListBox()
    End Sub

    'This load all the created bcs in the listbox of the type in the tabname, so that user knows what is created
    Sub LoadBCListBox()

        'Fill the heated surface group listbox with created BCs'

        'Set to empty
        BCListBox.Items.Clear()

        ' The default just adds "s", so "Resistance" shows "Resistances"; the other two cases
        ' overwrite this.
        BCTypeLabel.Text = ValueLabel.Text & "s"

        'Apply the different BCs.
        Select Case ValueLabel.Text
            Case "h value"
                BCTypeLabel.Text = "Convections"
                For Each BC As BCConvection.Convection In GlbModelE.EMod.BCConvections.Values
                    BCListBox.Items.Add(BC)
                Next
            Case "Resistance"
                For Each BC As BCResist.Resistance In GlbModelE.EMod.BCResistances.Values
                    BCListBox.Items.Add(BC)
                Next
            Case "Q"
                BCTypeLabel.Text = "Heated Volumes"
                For Each BC As BCHeatedVolume.HeatedVolume In GlbModelE.EMod.BCHeatedVolumes.Values
                    BCListBox.Items.Add(BC)
                Next
        End Select
    End Sub

    Private Sub BCListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCListBox.SelectedIndexChanged
        Try
            ' SelectedItem can be Nothing, for example after Items.Clear; then no TypeOf test
            ' matches and only the cleared highlights are redrawn.
            Dim bc As GlbBC.BC = BCListBox.SelectedItem

            'Clean up view
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)

            If TypeOf bc Is BCConvection.Convection Then
                GlbDrawE.Draw_Conv(bc, True)
            ElseIf TypeOf bc Is BCResist.Resistance Then
                GlbDrawE.Draw_Resist(bc, True)
            ElseIf TypeOf bc Is BCHeatedVolume.HeatedVolume Then
                GlbDrawE.Draw_HVol(bc, True)
            End If

            ' The refresh comes after both the clear and the draw, so the view shows only the
            ' chosen condition.
            GlbDrawE.RefreshGraphics()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
