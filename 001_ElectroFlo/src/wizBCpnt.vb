''' <summary>
''' Wizard page for adding and browsing one kind of boundary condition, chosen by the value name
''' passed to the constructor ("Current", "Voltage", "Temperature" or "Heat Flux"), whose text in
''' ValueLabel is then the key for every Select Case here. LoadValues first puts the main MDI3D
''' window into block or surface selection mode through setSelectionControl, then fills the list
''' from the matching EMod collection. ApplyButton creates a condition of that kind from the
''' surface/solid and value text boxes and refreshes the list. Selecting a list entry clears
''' highlights, highlights that entry and redraws.
''' </summary>
Public Class wizBCpnt
    
    Public Sub New(ByVal valueName As String, ByVal unitStr As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ValueLabel.Text = valueName
        UnitLabel.Text = unitStr

    End Sub

    Public Sub setSelectionControl()

        ' When block is chosen, MDI3D is switched to object selection with blocks and its object
        ' panel is hidden; otherwise surface selection is used. This handler runs on both checking
        ' and unchecking, so either choice is applied.
        If (BlockRadioButton.Checked) Then
            My.Forms.MDI3D.ObjectRadioButton.Checked = True
            My.Forms.MDI3D.BlockRadioButton.Checked = True
            My.Forms.MDI3D.ObjectPanel.Hide()
        Else
            My.Forms.MDI3D.SurfaceRadioButton.Checked = True
        End If

    End Sub

    Private Sub BlockRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlockRadioButton.CheckedChanged

        Try
            setSelectionControl()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Public Sub LoadValues()

        setSelectionControl()
        LoadBCListBox()

    End Sub

    Public Sub LoadBCListBox()

        ' Cleared first so repeated loads never duplicate entries; a value name outside the four
        ' cases leaves the list empty.
        BCListBox.Items.Clear()
        ' Plural label by appending "s", e.g. "Current" gives "Currents"; "Heat Flux" would give
        ' "Heat Fluxs", so its case overrides it below.
        BCTypeLabel.Text = ValueLabel.Text & "s"

        Select Case ValueLabel.Text
            Case "Current"

                For Each Curr_ As BCCurrent.Current In EMod.BCCurrents.Values
                    BCListBox.Items.Add(Curr_)
                Next

            Case "Voltage"

                For Each Volt_ As BCVoltage.Voltage In EMod.BCVoltages.Values
                    BCListBox.Items.Add(Volt_)
                Next

            Case "Temperature"

                For Each temp As BCTemp.Temperature In EMod.BCTemperatures.Values
                    BCListBox.Items.Add(temp)
                Next

            Case "Heat Flux"
                BCTypeLabel.Text = "Heat Fluxes"
                For Each hflux As BCHeatFlux.HeatFlux In EMod.BCHeatFluxes.Values
                    BCListBox.Items.Add(hflux)
                Next

        End Select


    End Sub

    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click

        Try

            Dim surfSol_str As String = SurfSolTextBox.Text

            Select Case ValueLabel.Text
                Case "Current"
                    Dim namePrefix As String = "Curr_"
                    Dim Curr_ As New BCCurrent.Current()
                    ' The name is the prefix followed by whatever getNextNameIndexDict returns for
                    ' that prefix and collection; all geometry arguments are zero and the value
                    ' text box is passed as text.
                    Curr_.create_Current(namePrefix & User.getNextNameIndexDict(namePrefix, EMod.BCCurrents), 0, 0, 0, 0, 0, 0, 0, _
                     surfSol_str, 0, "", "True", ValueTextBox.Text, 0, 1)

                Case "Voltage"
                    Dim namePrefix As String = "Volt_"
                    Dim Volt_ As New BCVoltage.Voltage()
                    Volt_.create_Voltage(namePrefix & User.getNextNameIndexDict(namePrefix, EMod.BCVoltages), 0, 0, 0, 0, 0, 0, 0, _
                     surfSol_str, 0, "", "True", ValueTextBox.Text, 0, 1, _
                     "0", "0", "")

                Case "Temperature"
                    Dim namePrefix As String = "Temp_"
                    Dim temp As New BCTemp.Temperature
                    temp.create_temperature(namePrefix & User.getNextNameIndexDict(namePrefix, EMod.BCTemperatures), 0, 0, 0, 0, 0, 0, 0, _
                    surfSol_str, 0, "", "True", ValueTextBox.Text, "", "0", 1, "0", "0", "")

                Case "Heat Flux"
                    Dim namePrefix As String = "HFlux_"
                    Dim hflux As New BCHeatFlux.HeatFlux
                    hflux.create_heatflux(namePrefix & User.getNextNameIndexDict(namePrefix, EMod.BCHeatFluxes), 0, 0, 0, 0, 0, 0, 0, _
                     surfSol_str, 0, "", "True", ValueTextBox.Text, 0)

            End Select

            ' Reloaded after creation so the list shows the current contents of the matching EMod
            ' collection.
            LoadBCListBox()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub BCListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BCListBox.SelectedIndexChanged

        Try

            ' SelectedItem is Nothing after the list is cleared; every TypeOf test then fails, so
            ' only highlights are cleared and the view is redrawn.
            Dim BC_ As GlbBC.BC = BCListBox.SelectedItem
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)

            If (TypeOf BC_ Is BCPointSource.PointSource) Then
                Draw_PSource(CType(BC_, BCPointSource.PointSource), True)
            ElseIf (TypeOf BC_ Is BCCurrent.Current) Then
                Draw_Curr(CType(BC_, BCCurrent.Current), True)
            ElseIf (TypeOf BC_ Is BCVoltage.Voltage) Then
                Draw_Volt(CType(BC_, BCVoltage.Voltage), True)
            ElseIf (TypeOf BC_ Is BCTemp.Temperature) Then
                Draw_Temp(CType(BC_, BCTemp.Temperature), True)
            ElseIf (TypeOf BC_ Is BCHeatFlux.HeatFlux) Then
                Draw_HFlux(CType(BC_, BCHeatFlux.HeatFlux), True)
            End If
            ' Redraw once after the clear and the single highlight, so both changes appear
            ' together.
            RefreshGraphics()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

End Class
