''' <summary>
''' Results tab: picks the fringe variable and the section planes drawn in the three 2D views.
''' Each view shows the plane normal to the axis it looks along (XY the Z plane, XZ the Y plane, YZ
''' the X plane), and white arrows on the other views mark where the planes lie.
''' </summary>
Public Class formResults

    ''' <summary>
    ''' Signed plane index per direction, as getMinMaxPlane returns it: positive for a layer of
    ''' cells, zero or negative for the mesh face whose thin 2D solids are drawn.
    ''' </summary>
    Private iPlane As Integer = 1, jPlane As Integer = 1, kPlane As Integer = 1

    ''' <summary>
    ''' Starts True so the events raised while the tab is built never draw; LoadOutputVCombos
    ''' clears it once the controls mirror the results.
    ''' </summary>
    Private isLoading As Boolean = True

    ''' <summary>
    ''' Lists the fields present in the results, selects the current fringe type and starts each
    ''' direction on the plane of the maximum temperature.
    ''' </summary>
    Public Sub LoadOutputVCombos()
        isLoading = True
        cboOutputV.Items.Clear()
        With eresult
            If .blnTemp Then cboOutputV.Items.Add(Results.ResultType.Temperature)
            If .blnVel Then
                cboOutputV.Items.Add(Results.ResultType.Velocity_Mag)
                cboOutputV.Items.Add(Results.ResultType.Velocity_X)
                cboOutputV.Items.Add(Results.ResultType.Velocity_Y)
                cboOutputV.Items.Add(Results.ResultType.Velocity_Z)
            End If
            If .blnPress Then cboOutputV.Items.Add(Results.ResultType.Pressure)
            If .blnPowVol Then cboOutputV.Items.Add(Results.ResultType.Power_Vol)
            If .blnVolt Then cboOutputV.Items.Add(Results.ResultType.Voltage)
            If .blnCurDens Then cboOutputV.Items.Add(Results.ResultType.CurDens)
            If .blnK Then cboOutputV.Items.Add(Results.ResultType.K)
            If .blnEps Then cboOutputV.Items.Add(Results.ResultType.Eps)
            If .blnVisc Then cboOutputV.Items.Add(Results.ResultType.Viscosity)
        End With
        cboOutputV.SelectedItem = eresult.resFringeType

        iPlane = getMinMaxPlane(True, True, False)
        jPlane = getMinMaxPlane(True, False, True)
        kPlane = getMinMaxPlane(True, False, False)
        SetTrackBar()
        isLoading = False
    End Sub

    ''' <summary>
    ''' Returns the plane normal to X (blnX), Y (blnY) or otherwise Z that holds the hottest
    ''' (blnMax) or coldest element. A thin 2D solid beyond every cell gives its face index
    ''' negated.
    ''' </summary>
    Public Function getMinMaxPlane(ByVal blnMax As Boolean, ByVal blnX As Boolean, ByVal blnY As Boolean) As Integer
        Dim idx As Integer = 1
        Dim best As Single = If(blnMax, Single.MinValue, Single.MaxValue)
        For i As Integer = 1 To eresult.numXelts
            For j As Integer = 1 To eresult.numYelts
                For k As Integer = 1 To eresult.numZelts
                    Dim t As Single = eresult.T(i, j, k)
                    If (blnMax AndAlso t > best) OrElse (Not blnMax AndAlso t < best) Then
                        best = t
                        idx = If(blnX, i, If(blnY, j, k))
                    End If
                Next
            Next
        Next

        Dim s2d As GlbSolid2D.Solid2dEltInfo = eresult.s2dInfo
        If s2d IsNot Nothing AndAlso s2d.Sol2dsElts.Count > 0 Then
            Dim msh(,,) As GlbSolid2D.Solid2dElt = If(blnX, s2d.Elm2DMshX, If(blnY, s2d.Elm2DMshY, s2d.Elm2DMshZ))
            For i As Integer = 0 To msh.GetUpperBound(0)
                For j As Integer = 0 To msh.GetUpperBound(1)
                    For k As Integer = 0 To msh.GetUpperBound(2)
                        Dim el As GlbSolid2D.Solid2dElt = msh(i, j, k)
                        If el IsNot Nothing AndAlso el.sResult IsNot Nothing Then
                            Dim t As Single = el.sResult.Temperature
                            If (blnMax AndAlso t > best) OrElse (Not blnMax AndAlso t < best) Then
                                best = t
                                idx = -If(blnX, i, If(blnY, j, k))
                            End If
                        End If
                    Next
                Next
            Next
        End If
        Return idx
    End Function

    ''' <summary>
    ''' Redraws the three section planes and their marker arrows.
    ''' </summary>
    Public Sub DrawAll()
        DrawPlane(True, False)
        DrawPlane(False, True)
        DrawPlane(False, False)
        DrawArrows()
        GlbDrawE.RefreshGraphics()
    End Sub

    ''' <summary>
    ''' Redraws only the plane of the direction chosen with the radio buttons.
    ''' </summary>
    Public Sub DrawXYZPlane()
        DrawPlane(XRadioButton.Checked, YRadioButton.Checked)
        DrawArrows()
        GlbDrawE.RefreshGraphics()
    End Sub

    ''' <summary>
    ''' A click in a view while this tab is selected shows the value under the cursor on the
    ''' plane that view displays.
    ''' </summary>
    Public Sub SelectResultLocation(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Select Case coords
            Case "XY"
                eresult.DisplayElement(x, y, kPlane, coords)
            Case "XZ"
                eresult.DisplayElement(x, z, jPlane, coords)
            Case "YZ"
                eresult.DisplayElement(y, z, iPlane, coords)
        End Select
    End Sub

    Private Sub DrawPlane(ByVal blnX As Boolean, ByVal blnY As Boolean)
        Dim air As Boolean = FluidCheckBox.Checked
        Dim vel As Boolean = VelocityVectorsCheckBox.Checked
        If blnX Then
            GlbDrawE.ClearYZ(True)
            If iPlane > 0 Then eresult.DrawXPlane(iPlane, air, 1.0F, vel) Else eresult.DrawXInPlane2D(-iPlane)
        ElseIf blnY Then
            GlbDrawE.ClearXZ(True)
            If jPlane > 0 Then eresult.DrawYPlane(jPlane, air, 1.0F, vel) Else eresult.DrawYInPlane2D(-jPlane)
        Else
            GlbDrawE.ClearXY(True)
            If kPlane > 0 Then eresult.DrawZPlane(kPlane, air, 1.0F, vel) Else eresult.DrawZInPlane2D(-kPlane)
        End If
    End Sub

    Private Sub DrawArrows()
        GlbDrawE.ClearHighlights(GlbDrawE.Draw2DWindow.All)
        GlbDrawE.DrawXmemberArrows(CSng(PlaneLocation(iPlane, eresult.x1pm, eresult.x1fm)))
        GlbDrawE.DrawYmemberArrows(CSng(PlaneLocation(jPlane, eresult.x2pm, eresult.x2fm)))
        GlbDrawE.DrawZmemberArrows(CSng(PlaneLocation(kPlane, eresult.x3pm, eresult.x3fm)))
    End Sub

    ''' <summary>
    ''' A cell plane lies at the cell centres, a face plane on the face coordinate.
    ''' </summary>
    Private Function PlaneLocation(ByVal idx As Integer, ByVal pm() As Double, ByVal fm() As Double) As Double
        If idx > 0 Then Return pm(idx)
        Return fm(-idx)
    End Function

    Private Property CurrentPlane As Integer
        Get
            If XRadioButton.Checked Then Return iPlane
            If YRadioButton.Checked Then Return jPlane
            Return kPlane
        End Get
        Set(value As Integer)
            If XRadioButton.Checked Then
                iPlane = value
            ElseIf YRadioButton.Checked Then
                jPlane = value
            Else
                kPlane = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets the track bar range to the element count of the chosen direction and shows the
    ''' current plane on it.
    ''' </summary>
    Private Sub SetTrackBar()
        Dim n As Integer = If(XRadioButton.Checked, eresult.numXelts, If(YRadioButton.Checked, eresult.numYelts, eresult.numZelts))
        PlaneTrackBar.Minimum = 1
        PlaneTrackBar.Maximum = Math.Max(1, n)
        PlaneTrackBar.Value = Math.Min(Math.Max(1, Math.Abs(CurrentPlane)), PlaneTrackBar.Maximum)
        SetPlaneLabel()
    End Sub

    Private Sub SetPlaneLabel()
        If XRadioButton.Checked Then
            PlaneLabel.Text = "X = " & PlaneLocation(iPlane, eresult.x1pm, eresult.x1fm)
        ElseIf YRadioButton.Checked Then
            PlaneLabel.Text = "Y = " & PlaneLocation(jPlane, eresult.x2pm, eresult.x2fm)
        Else
            PlaneLabel.Text = "Z = " & PlaneLocation(kPlane, eresult.x3pm, eresult.x3fm)
        End If
    End Sub

    ''' <summary>
    ''' The spectrum range follows the chosen field, so the colour key and the planes are
    ''' rebuilt.
    ''' </summary>
    Private Sub cboOutputV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOutputV.SelectedIndexChanged
        Try
            If isLoading OrElse cboOutputV.SelectedIndex < 0 Then Exit Sub
            Dim resType As Results.ResultType = CType(cboOutputV.SelectedItem, Results.ResultType)
            Dim min As Single, max As Single
            With eresult
                Select Case resType
                    Case Results.ResultType.Temperature : min = .Tmin : max = .Tmax
                    Case Results.ResultType.Velocity_Mag : min = .VmagMin : max = .VmagMax
                    Case Results.ResultType.Velocity_X : min = .VelXmin : max = .VelXmax
                    Case Results.ResultType.Velocity_Y : min = .VelYmin : max = .VelYmax
                    Case Results.ResultType.Velocity_Z : min = .VelZmin : max = .VelZmax
                    Case Results.ResultType.Pressure : min = .PresMin : max = .PresMax
                    Case Results.ResultType.Power_Vol : min = .PowVMin : max = .PowVMax
                    Case Results.ResultType.Voltage : min = .VoltMin : max = .VoltMax
                    Case Results.ResultType.CurDens : min = .CurDMin : max = .CurDMax
                    Case Results.ResultType.K : min = .KMin : max = .KMax
                    Case Results.ResultType.Eps : min = .EpsMin : max = .EpsMax
                    Case Results.ResultType.Viscosity : min = .ViscMin : max = .ViscMax
                End Select
                .resFringeType = resType
                .DisplaySpectrum(min, max)
            End With
            DrawAll()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub XYZRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton.CheckedChanged, YRadioButton.CheckedChanged, ZRadioButton.CheckedChanged
        Try
            ' Unchecking the old button fires too; only the newly checked one resets the bar.
            If isLoading OrElse Not CType(sender, RadioButton).Checked Then Exit Sub
            SetTrackBar()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub PlaneTrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaneTrackBar.Scroll
        Try
            If isLoading Then Exit Sub
            CurrentPlane = PlaneTrackBar.Value
            SetPlaneLabel()
            DrawXYZPlane()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub MinMaxPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxPlaneButton.Click, MinPlaneButton.Click
        Try
            CurrentPlane = getMinMaxPlane(sender Is MaxPlaneButton, XRadioButton.Checked, YRadioButton.Checked)
            SetTrackBar()
            DrawXYZPlane()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DrawOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VelocityVectorsCheckBox.CheckedChanged, FluidCheckBox.CheckedChanged
        Try
            If isLoading Then Exit Sub
            DrawAll()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmResults)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
