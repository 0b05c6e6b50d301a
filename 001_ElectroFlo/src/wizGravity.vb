''' <summary>
''' Wizard step for the direction of the gravity vector.
''' </summary>
Public Class wizGravity

    ''' <summary>
    ''' Starts True so the combo events raised before LoadValues never change the model.
    ''' </summary>
    Public settingValues As Boolean = True

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Gravity always lies along one axis, so the first non-zero component names it.
    ''' </summary>
    Public Sub LoadValues()
        Dim dir As String = "-Z"
        With EMod.ModelVars
            If .grav_x > 0 Then
                dir = "+X"
            ElseIf .grav_x < 0 Then
                dir = "-X"
            ElseIf .grav_y > 0 Then
                dir = "+Y"
            ElseIf .grav_y < 0 Then
                dir = "-Y"
            ElseIf .grav_z > 0 Then
                dir = "+Z"
            End If
        End With
        settingValues = True
        GravityComboBox.SelectedItem = dir
        settingValues = False
    End Sub

    Private Sub GravityComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GravityComboBox.SelectedIndexChanged
        Try
            If settingValues Then Exit Sub
            EMod.modify_gravity_direction(GravityComboBox.Text)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
