''' <summary>
''' Wizard step for the model's default length unit.
''' </summary>
Public Class wizUnit

    ''' <summary>
    ''' Starts True so the combo events raised before LoadValues never change the model.
    ''' </summary>
    Public settingValues As Boolean = True

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub LoadValues()
        settingValues = True
        UnitComboBox.Items.Clear()
        For Each unt As GlbUnitE.UnitE In EMod.LengthUnits
            UnitComboBox.Items.Add(unt)
        Next
        UnitComboBox.SelectedItem = EMod.LengthUnit
        settingValues = False
    End Sub

    Private Sub UnitComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnitComboBox.SelectedIndexChanged
        Try
            If settingValues Then Exit Sub
            Dim unt As New GlbUnitE.UnitE
            unt.set_length_unit_default(UnitComboBox.Text)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
