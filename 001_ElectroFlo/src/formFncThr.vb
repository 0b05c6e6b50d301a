Public Class formFncThr

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MDI3D
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        Try
            'this cmdbtn meant to be the save button to advise the system that this function should be considered for solutions.
            Me.Hide()
            ' The flag and the checkbox are both set to mark the thermostat on.
            frmFunctVar.ThermoOn = 1
            If Not frmFunctVar.chkThermOn.Checked Then frmFunctVar.chkThermOn.Checked = True
        Catch MyErr As Exception
            User.PrintErr(MyErr, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Try
            ' Hiding keeps this form and any edited values; Cancel reverts nothing.
            Me.Hide()
        Catch MyErr As Exception
            User.PrintErr(MyErr, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetButton.Click
        Try
            ' Reset leaves the sensor coordinate boxes empty, not at the designer's "0".
            XTextBox.Text = ""
            YTextBox.Text = ""
            ZTextBox.Text = ""
        Catch MyErr As Exception
            User.PrintErr(MyErr, False, "")
        End Try
    End Sub
End Class
