''' <summary>
''' A plane region typed by role: X1 holds the plane's position along the normal picked in cbodir,
''' and Y1..Y2, Z1..Z2 the two in-plane ranges (X normal: y and z, Y normal: x and z, Z normal: x
''' and y). getX1..getZ2 give the corners in global axes.
''' </summary>
Public Class ctlPlane

    Private _IsDirectional As Boolean = True

    ''' <summary>
    ''' True lists the six signed directions, False only the three axes. The index keeps the same
    ''' meaning either way: 0 is X, 1 is Y, 2 is Z.
    ''' </summary>
    Public Property IsDirectional() As Boolean
        Get
            Return _IsDirectional
        End Get
        Set(ByVal value As Boolean)
            _IsDirectional = value
            cbodir.Items.Clear()
            If value Then
                cbodir.Items.AddRange(New Object() {"-X", "-Y", "-Z", "+X", "+Y", "+Z"})
                DirLabel.Text = "Direction into Solid"
            Else
                cbodir.Items.AddRange(New Object() {"X", "Y", "Z"})
                DirLabel.Text = "Normal Axis"
            End If
        End Set
    End Property

    ''' <summary>
    ''' 0 for X, 1 for Y, 2 for Z. Nothing chosen reads as X.
    ''' </summary>
    Private Function NormalAxis() As Integer
        If cbodir.SelectedIndex < 0 Then Return 0
        Return cbodir.SelectedIndex Mod 3
    End Function

    Public Function getX1() As Double
        If NormalAxis() = 0 Then Return CDbl(X1TextBox.Text)
        Return CDbl(Y1TextBox.Text)
    End Function

    Public Function getX2() As Double
        If NormalAxis() = 0 Then Return CDbl(X1TextBox.Text)
        Return CDbl(Y2TextBox.Text)
    End Function

    Public Function getY1() As Double
        Select Case NormalAxis()
            Case 1 : Return CDbl(X1TextBox.Text)
            Case 2 : Return CDbl(Z1TextBox.Text)
            Case Else : Return CDbl(Y1TextBox.Text)
        End Select
    End Function

    Public Function getY2() As Double
        Select Case NormalAxis()
            Case 1 : Return CDbl(X1TextBox.Text)
            Case 2 : Return CDbl(Z2TextBox.Text)
            Case Else : Return CDbl(Y2TextBox.Text)
        End Select
    End Function

    Public Function getZ1() As Double
        If NormalAxis() = 2 Then Return CDbl(X1TextBox.Text)
        Return CDbl(Z1TextBox.Text)
    End Function

    Public Function getZ2() As Double
        If NormalAxis() = 2 Then Return CDbl(X1TextBox.Text)
        Return CDbl(Z2TextBox.Text)
    End Function

    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try
            Select Case NormalAxis()
                Case 0
                    XLabel.Text = "X"
                    YLabel.Text = "Y"
                    ZLabel.Text = "Z"
                Case 1
                    XLabel.Text = "Y"
                    YLabel.Text = "X"
                    ZLabel.Text = "Z"
                Case 2
                    XLabel.Text = "Z"
                    YLabel.Text = "X"
                    ZLabel.Text = "Y"
            End Select
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            ' X1 is both min and max of the normal coordinate, so it has only the Top target.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            X1TextBox.Text = ""
            Y1TextBox.Text = ""
            Y2TextBox.Text = ""
            Z1TextBox.Text = ""
            Z2TextBox.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
