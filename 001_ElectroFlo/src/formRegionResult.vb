''' <summary>
''' Region result tab: the minimum, maximum and volume-averaged temperature of the result elements
''' whose centres lie in a box. Clicks in the 2D views fill the box through Fill_BlockBoxWithPoint.
''' </summary>
Public Class formRegionResult

    ''' <summary>
    ''' Reads the six box bounds, then visits every result element once and keeps the running
    ''' extremes and the volume-weighted sums. Empty or non-numeric text makes CDbl throw, and
    ''' PrintErr reports it.
    ''' </summary>
    Private Sub CalculateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateButton.Click
        Try
            Dim x1 As Double = CDbl(X1TextBox.Text), x2 As Double = CDbl(X2TextBox.Text)
            Dim y1 As Double = CDbl(Y1TextBox.Text), y2 As Double = CDbl(Y2TextBox.Text)
            Dim z1 As Double = CDbl(Z1TextBox.Text), z2 As Double = CDbl(Z2TextBox.Text)
            User.FixLeftRight(x1, x2, y1, y2, z1, z2)

            ' The extremes start at the opposite ends of the Single range, so the first element
            ' inside the box sets both.
            Dim tMin As Single = Single.MaxValue, tMax As Single = Single.MinValue
            Dim sumTV As Double = 0, sumV As Double = 0
            For i As Integer = 1 To eresult.numXelts
                For j As Integer = 1 To eresult.numYelts
                    For k As Integer = 1 To eresult.numZelts
                        Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                        ' An element counts whole when its centre lies in the box, even if part of
                        ' it sticks out.
                        If Not User.ptOutOfRegion(elt.Xmid, elt.Ymid, elt.Zmid, x1, x2, y1, y2, z1, z2) Then
                            ' Weighting by cell volume keeps small cells from counting as much as
                            ' large ones. For example, 1 unit at 20 and 3 units at 40 give (20 +
                            ' 120) / 4 = 35, not 30.
                            Dim vol As Double = (elt.X2 - elt.X1) * (elt.y2 - elt.y1) * (elt.z2 - elt.z1)
                            Dim t As Single = elt.Temp
                            If t < tMin Then tMin = t
                            If t > tMax Then tMax = t
                            sumTV += t * vol
                            sumV += vol
                        End If
                    Next
                Next
            Next
            ' No element centre in the box leaves sumV at zero. Throwing here stops a division by
            ' zero and keeps the sentinel extremes from being shown.
            If sumV = 0 Then Throw New Exception("No result elements in the region")

            Dim unitName As String = EMod.TemperatureUnit.Name
            ResultsListBox.Items.Clear()
            ResultsListBox.Items.Add("Min. Temperature = " & tMin & " " & unitName)
            ResultsListBox.Items.Add("Max. Temperature = " & tMax & " " & unitName)
            ResultsListBox.Items.Add("Avg. Temperature = " & CSng(sumTV / sumV) & " " & unitName)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            ' Once the fields are blank, Calculate fails in CDbl until a box is entered again.
            X1TextBox.Text = ""
            Y1TextBox.Text = ""
            Z1TextBox.Text = ""
            X2TextBox.Text = ""
            Y2TextBox.Text = ""
            Z2TextBox.Text = ""
            ResultsListBox.Items.Clear()
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmRegionResult)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
