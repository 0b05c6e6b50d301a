''' <summary>
''' Picks radiation network surfaces and sets their emissivity
''' (radiation.modify_radiation_surfs_emissivity). Surfaces are found on an X, Y or Z plane, or
''' by a point: typed or picked into the X/Y/Z boxes (ParamPickPoints) or added at once from a
''' screen pick (ScreenPickPoints). GlbDrawE routes the picks here.
''' </summary>
Public Class FoRMRDBK
    Inherits ControlTemplate

    ''' <summary>
    ''' A picked point only fills the boxes; Select Surfaces then looks it up.
    ''' </summary>
    Public Sub ParamPickPoints(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        XTextBox.Text = CStr(x)
        YTextBox.Text = CStr(y)
        ZTextBox.Text = CStr(z)
    End Sub

    Public Sub ScreenPickPoints(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Try
            AddSurfaces(PlanesAtPoint(x, y, z))
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Network surfaces whose plane holds the point, edges included.
    ''' </summary>
    Private Function PlanesAtPoint(ByVal x As Double, ByVal y As Double, ByVal z As Double) As List(Of GlbBC.PlaneMatEms)
        Dim planes As New List(Of GlbBC.PlaneMatEms)
        For Each plnMatEms As GlbBC.PlaneMatEms In EMod.BCRadiationNetworkPlanes
            If TypeOf plnMatEms.Pln Is GlbSurface.XPlane Then
                With CType(plnMatEms.Pln, GlbSurface.XPlane)
                    If x = .X AndAlso y >= .Y1 AndAlso y <= .Y2 AndAlso z >= .Z1 AndAlso z <= .Z2 Then planes.Add(plnMatEms)
                End With
            ElseIf TypeOf plnMatEms.Pln Is GlbSurface.YPlane Then
                With CType(plnMatEms.Pln, GlbSurface.YPlane)
                    If y = .Y AndAlso x >= .X1 AndAlso x <= .X2 AndAlso z >= .Z1 AndAlso z <= .Z2 Then planes.Add(plnMatEms)
                End With
            ElseIf TypeOf plnMatEms.Pln Is GlbSurface.ZPlane Then
                With CType(plnMatEms.Pln, GlbSurface.ZPlane)
                    If z = .Z AndAlso x >= .X1 AndAlso x <= .X2 AndAlso y >= .Y1 AndAlso y <= .Y2 Then planes.Add(plnMatEms)
                End With
            End If
        Next
        Return planes
    End Function

    ''' <summary>
    ''' Adds the 1-based network positions to the surfaces box, each once, e.g. "3, 7".
    ''' </summary>
    Private Sub AddSurfaces(ByVal planes As List(Of GlbBC.PlaneMatEms))
        Dim indices As New List(Of String)(SurfacesTextBox.Text.Split(", ".ToCharArray, StringSplitOptions.RemoveEmptyEntries))
        For Each plnMatEms As GlbBC.PlaneMatEms In planes
            Dim index As String = CStr(EMod.BCRadiationNetworkPlanes.IndexOf(plnMatEms) + 1)
            If Not indices.Contains(index) Then indices.Add(index)
        Next
        SurfacesTextBox.Text = String.Join(", ", indices.ToArray)
    End Sub

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        Try
            If NormalRadioButton.Checked Then
                Dim rad As New BCRadiation.Radiation
                AddSurfaces(rad.GetPlanesByAxis(XRadioButton.Checked, YRadioButton.Checked, ZRadioButton.Checked, _
                                                CDbl(XTextBox.Text), CDbl(YTextBox.Text), CDbl(ZTextBox.Text)))
            Else
                AddSurfaces(PlanesAtPoint(CDbl(XTextBox.Text), CDbl(YTextBox.Text), CDbl(ZTextBox.Text)))
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim rad As New BCRadiation.Radiation
            rad.modify_radiation_surfs_emissivity(SurfacesTextBox.Text, EmissTextBox.Text)
            SurfacesTextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub SingleSurfRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleSurfRadioButton.CheckedChanged
        Try
            SingleSurfPanel.Enabled = SingleSurfRadioButton.Checked
            ' The axis choice only applies to plane mode; the boxes stay open for a point.
            XRadioButton.Enabled = Not SingleSurfRadioButton.Checked
            YRadioButton.Enabled = Not SingleSurfRadioButton.Checked
            ZRadioButton.Enabled = Not SingleSurfRadioButton.Checked
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmRdBk)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
