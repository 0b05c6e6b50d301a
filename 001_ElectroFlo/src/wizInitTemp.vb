''' <summary>
''' Wizard step for the initial (reference) temperature of the model.
''' </summary>
Public Class wizInitTemp

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub LoadValues()
        TempTextBox.Text = CStr(EMod.ModelVars.Temp)
        UnitLabel.Text = EMod.TemperatureUnit.Name
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            EMod.modify_initial_temperature(TempTextBox.Text)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
