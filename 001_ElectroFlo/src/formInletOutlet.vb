''' <summary>
''' The feed inlet and outlet planes. They are kept as the BCs named "Inlet" and "Outlet", the
''' names the input file's ADFlo Feed section reads.
''' </summary>
Public Class formInletOutlet
    Inherits ControlTemplate

    Private Sub formInletOutlet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CtlPlaneInlet.cbodir.SelectedIndex = 0
            CtlPlaneOutlet.cbodir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formInletOutlet_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                If EMod Is Nothing Then Exit Sub
                If EMod.BCInletOutlets.ContainsKey("Inlet") Then ShowPlane(CtlPlaneInlet, EMod.BCInletOutlets("Inlet"))
                If EMod.BCInletOutlets.ContainsKey("Outlet") Then ShowPlane(CtlPlaneOutlet, EMod.BCInletOutlets("Outlet"))
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a stored region back into the plane boxes by role, the reverse of ctlPlane.getX1..getZ2.
    ''' </summary>
    Private Sub ShowPlane(ByVal ctl As ctlPlane, ByVal bc As BCInletOutlet.InletOutlet)
        ctl.cbodir.SelectedIndex = bc.direction
        Select Case bc.direction Mod 3
            Case 1
                ctl.X1TextBox.Text = bc.Y1
                ctl.Y1TextBox.Text = bc.X1 : ctl.Y2TextBox.Text = bc.X2
                ctl.Z1TextBox.Text = bc.Z1 : ctl.Z2TextBox.Text = bc.Z2
            Case 2
                ctl.X1TextBox.Text = bc.Z1
                ctl.Y1TextBox.Text = bc.X1 : ctl.Y2TextBox.Text = bc.X2
                ctl.Z1TextBox.Text = bc.Y1 : ctl.Z2TextBox.Text = bc.Y2
            Case Else
                ctl.X1TextBox.Text = bc.X1
                ctl.Y1TextBox.Text = bc.Y1 : ctl.Y2TextBox.Text = bc.Y2
                ctl.Z1TextBox.Text = bc.Z1 : ctl.Z2TextBox.Text = bc.Z2
        End Select
    End Sub

    ''' <summary>
    ''' Creates the named region, or modifies it when the model already has it.
    ''' </summary>
    Private Sub ApplyPlane(ByVal name_ As String, ByVal ioType As BCInletOutlet.InletOutlet.InletOutletType, ByVal ctl As ctlPlane)
        With ctl
            User.check_plane_coords(.X1TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, .Z1TextBox.Text, .Z2TextBox.Text, .cbodir.Text)
            Dim io As New BCInletOutlet.InletOutlet
            If EMod.BCInletOutlets.ContainsKey(name_) Then
                io.modify_inletoutlet(name_, CInt(ioType), .cbodir.SelectedIndex, .getX1, .getY1, .getZ1, .getX2, .getY2, .getZ2, IncludeCheckBox.Checked, False)
            Else
                io.create_inletoutlet(name_, CInt(ioType), .cbodir.SelectedIndex, .getX1, .getY1, .getZ1, .getX2, .getY2, .getZ2, IncludeCheckBox.Checked, False)
            End If
        End With
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' The input file reads both entries once either is included, so they are applied as a
            ' pair.
            ApplyPlane("Inlet", BCInletOutlet.InletOutlet.InletOutletType.Inlet, CtlPlaneInlet)
            ApplyPlane("Outlet", BCInletOutlet.InletOutlet.InletOutletType.Outlet, CtlPlaneOutlet)
            Call Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmInletOutlet)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
