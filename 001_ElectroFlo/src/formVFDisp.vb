''' <summary>
''' Shows the view factors between radiation network planes: it loads a square matrix from a file
''' next to the model, reports surfaces whose row sums fall outside a range, and draws one chosen
''' factor as an arrow between two surfaces in the 2D views. ViewFacts is the state shared between
''' the loaders and GoButton_Click, so Reload must run before Go for the current set of planes. When
''' the form is shown, the From and To selectors are limited to the plane count. Every event handler
''' catches its exceptions and passes them to User.PrintErr.
''' </summary>
Public Class formVFDisp
    Inherits ElectroFlo.ControlTemplate
    ''' <summary>
    ''' The row is the 0-based index of the source surface in EMod.BCRadiationNetworkPlanes and the
    ''' column is the target. Both loaders reallocate it with ReDim, so each load drops the old
    ''' values.
    ''' </summary>
    Public ViewFacts(,) As Single

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmVFDisp)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the selectors back at surface 1, clears the value and redraws the views, which
    ''' removes the arrows and labels GoButton_Click drew.
    ''' </summary>
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            FromNumericUpDown.Value = FromNumericUpDown.Minimum
            ToNumericUpDown.Value = ToNumericUpDown.Minimum
            ValueTextBox.Text = ""
            Draw_Model(DrawEnum.Refresh, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ReloadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadButton.Click
        Try
            Load_ViewFactors_new()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Sub Load_ViewFactors()
        ' The size comes from the current plane count, so the file must hold factors for that same
        ' set of planes. Values past Count*Count are ignored, and missing ones stay 0.
        ReDim ViewFacts(EMod.BCRadiationNetworkPlanes.Count - 1, EMod.BCRadiationNetworkPlanes.Count - 1)

        'reload the new viewfactors
        Dim AllTextArray() As String
        AllTextArray = IO.File.ReadAllLines(EMod.FilePathAndName & ".VIEW.DAT")

        Dim I As Integer
        Dim J As Integer
        I = 0
        J = 0
        For n As Integer = 2 To AllTextArray.Length - 1
            ' The text becomes a Single through Visual Basic's implicit conversion, which follows
            ' the current culture, whereas Load_ViewFactors_new uses Utility.CSngInvariant.
            ViewFacts(I, J) = AllTextArray(n)
            J = J + 1
            If J >= EMod.BCRadiationNetworkPlanes.Count Then
                I = I + 1
                If I >= EMod.BCRadiationNetworkPlanes.Count Then Exit For
                J = 0
            End If
        Next
    End Sub

    Sub Load_ViewFactors_new()
        ReDim ViewFacts(EMod.BCRadiationNetworkPlanes.Count - 1, EMod.BCRadiationNetworkPlanes.Count - 1)
        'new viewfactor file format
        Dim AllTextArray() As String

        AllTextArray = IO.File.ReadAllLines(EMod.FilePathAndName & ".VIEWF.out")

        Dim I As Integer
        Dim line As String
        Dim Values() As String
        I = 0
        Dim vSum As Double
        Dim surfaceViewFactorSum As New List(Of IntDouble)
        Dim surfaceViewFactorSumList As New List(Of Double)
        Dim ViewFactorSums As New SortedDictionary(Of Integer, Double)
        vSum = 0
        For k As Integer = 3 To AllTextArray.Length - 1
            vSum = 0
            If k - 2 <= EMod.BCRadiationNetworkPlanes.Count Then
                ' A row with more entries than planes throws on the index below, and the caller
                ' reports the error. A shorter row leaves its last columns at 0.
                Values = AllTextArray(k).Split(User.sepCommaSpace, StringSplitOptions.RemoveEmptyEntries)
                For I = 0 To Values.Length - 1
                    ViewFacts(k - 3, I) = Utility.CSngInvariant(Values(I))
                    vSum = vSum + ViewFacts(k - 3, I)
                Next
                ' The row sum is kept with the 1-based surface number so the report can still name
                ' the surface after sorting.
                surfaceViewFactorSum.Add(New IntDouble(k - 2, vSum))
                surfaceViewFactorSumList.Add(vSum)
            End If
        Next
        surfaceViewFactorSumList.Sort()
        ' The scans below read small sums from the low end and large sums from the high end, so
        ' they rely on this comparer ordering entries by sum, ascending.
        surfaceViewFactorSum.Sort(New IntDblComparer)

        ' Only row sums below 0.9 or above 1.2 are listed.
        Dim smallestViewFactorSum As Double = 0.9
        Dim bigViewFactorSum As Double = 1.2
        Dim output As String = ""
        Dim success As Boolean = False
        If surfaceViewFactorSum.Count > 0 Then
            output = "Viewfactors sums - less than " & smallestViewFactorSum & ", more than " & bigViewFactorSum & " (sorted by value)" & ControlChars.NewLine
            Dim index As Integer = 0
            ' Walks up from the smallest sum and stops at the first one at or above the lower
            ' bound. With sorted sums 0.5, 0.95, 1.0 and 1.3, only the surface with 0.5 is listed
            ' here.
            If surfaceViewFactorSum(index).dbl < smallestViewFactorSum Then
                Do
                    vSum = surfaceViewFactorSum(index).dbl
                    If vSum >= smallestViewFactorSum Then
                        Exit Do
                    Else
                        output = output & ("// " & surfaceViewFactorSum(index).int & " = " & surfaceViewFactorSum(index).dbl & ControlChars.NewLine)
                        success = True
                    End If
                    index = index + 1
                Loop While (index < surfaceViewFactorSum.Count)
            End If
            ' Walks down from the largest sum. In the same example, 1.3 is listed and the scan
            ' stops at 1.0. Either scan sets success, which chooses between the two messages
            ' printed below.
            index = surfaceViewFactorSum.Count - 1
            If surfaceViewFactorSum(index).dbl > bigViewFactorSum Then
                Do
                    vSum = surfaceViewFactorSum(index).dbl
                    If vSum <= bigViewFactorSum Then
                        Exit Do
                    Else
                        output = output & "// " & surfaceViewFactorSum(index).int & " = " & surfaceViewFactorSum(index).dbl & ControlChars.NewLine
                        success = True
                    End If
                    index = index - 1
                Loop While (index >= 0)
            End If
        End If
        If success Then
            User.PrintComment(output, False)
        Else
            User.PrintComment("No viewfactor surfaces sums found outside range (" & smallestViewFactorSum & ", " & bigViewFactorSum & ")", False)
        End If
    End Sub

    Private Sub formVFDisp_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Visible Then
                ' The selectors hold 1-based surface numbers, and GoButton_Click subtracts 1 to
                ' index ViewFacts. The maximum is reset each time the form is shown, so it follows
                ' the plane count at that moment.
                FromNumericUpDown.Maximum = EMod.BCRadiationNetworkPlanes.Count
                ToNumericUpDown.Maximum = EMod.BCRadiationNetworkPlanes.Count
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub GoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoButton.Click
        Try
            If EMod.BCRadiationNetworkPlanes.Count = 0 Then Throw New Exception("No Radiation Network Planes exist")
            Dim I As Integer
            Dim J As Integer
            ' ViewFacts must already hold a loaded matrix of the current size. Otherwise the
            ' lookup throws, and the error is printed by the handler below.
            I = CInt(FromNumericUpDown.Value - 1)
            J = CInt(ToNumericUpDown.Value - 1)
            Dim V As Single = ViewFacts(I, J)
            ValueTextBox.Text = (CStr(V))
            Dim MyPen As Pen = New Pen(Color.Green)
            Dim ViewFactorBrush As New SolidBrush(Color.Pink)
            
            ' An XPlane has one X with Y and Z ranges, a YPlane one Y, and a ZPlane one Z, so each
            ' appears as a line only in the two views containing its single axis. An arrow and
            ' label go into every view where both surfaces are lines: two views for a same-type
            ' pair and one for a mixed pair.
            Dim S1 As Plane = EMod.BCRadiationNetworkPlanes(I).Pln
            Dim S2 As Plane = EMod.BCRadiationNetworkPlanes(J).Pln
            If TypeOf S1 Is XPlane Then
                Dim XP1 As XPlane = CType(S1, XPlane)
                If TypeOf S2 Is XPlane Then
                    Dim XP2 As XPlane = CType(S2, XPlane)
                    ' The arrow joins the centres of the two edges, and the label sits halfway
                    ' between them. For X 0 with Y 0 to 2 and X 4 with Y 2 to 4, the arrow goes
                    ' from (0, 1) to (4, 3) and the label is at (2, 2).
                    DrawArrowXY(XP1.X, (XP1.Y1 + XP1.Y2) / 2, XP2.X, (XP2.Y1 + XP2.Y2) / 2, MyPen, False)
                    DrawStrXY(V, frmDraw3d_xy.Font, (XP1.X + XP2.X) / 2, (XP1.Y1 + XP1.Y2 + XP2.Y1 + XP2.Y2) / 4, ViewFactorBrush, False, False)
                    DrawArrowXZ(XP1.X, (XP1.Z1 + XP1.Z2) / 2, XP2.X, (XP2.Z1 + XP2.Z2) / 2, MyPen, False)
                    DrawStrXZ(V, frmDraw3d_xz.Font, (XP1.X + XP2.X) / 2, (XP1.Z1 + XP1.Z2 + XP2.Z1 + XP2.Z2) / 4, ViewFactorBrush, False, False)
                ElseIf TypeOf S2 Is YPlane Then
                    Dim YP2 As YPlane = CType(S2, YPlane)
                    DrawArrowXY(XP1.X, (XP1.Y1 + XP1.Y2) / 2, (YP2.X1 + YP2.X2) / 2, YP2.Y, MyPen, False)
                    DrawStrXY(V, frmDraw3d_xy.Font, (XP1.X + (YP2.X1 + YP2.X2) / 2) / 2, ((XP1.Y1 + XP1.Y2) / 2 + YP2.Y) / 2, ViewFactorBrush, False, False)
                Else
                    ' An S2 that is neither an XPlane nor a YPlane is cast to ZPlane. Any other
                    ' type throws InvalidCastException, which the handler below reports.
                    Dim ZP2 As ZPlane = CType(S2, ZPlane)
                    DrawArrowXZ(XP1.X, (XP1.Z1 + XP1.Z2) / 2, (ZP2.X1 + ZP2.X2) / 2, ZP2.Z, MyPen, False)
                    DrawStrXZ(V, frmDraw3d_xz.Font, (XP1.X + (ZP2.X1 + ZP2.X2) / 2) / 2, ((XP1.Z1 + XP1.Z2) / 2 + ZP2.Z) / 2, ViewFactorBrush, False, False)
                End If
            ElseIf TypeOf S1 Is YPlane Then
                Dim YP1 As YPlane = CType(S1, YPlane)
                If TypeOf S2 Is XPlane Then
                    Dim XP2 As XPlane = CType(S2, XPlane)
                    DrawArrowXY((YP1.X1 + YP1.X2) / 2, YP1.Y, XP2.X, (XP2.Y1 + XP2.Y2) / 2, MyPen, False)
                    DrawStrXY(V, frmDraw3d_xy.Font, (XP2.X + (YP1.X1 + YP1.X2) / 2) / 2, ((XP2.Y1 + XP2.Y2) / 2 + YP1.Y) / 2, ViewFactorBrush, False, False)
                ElseIf TypeOf S2 Is YPlane Then
                    Dim YP2 As YPlane = CType(S2, YPlane)
                    DrawArrowXY((YP1.X1 + YP1.X2) / 2, YP1.Y, (YP2.X1 + YP2.X2) / 2, YP2.Y, MyPen, False)
                    DrawStrXY(V, frmDraw3d_xy.Font, ((YP2.X1 + YP2.X2) / 2 + (YP1.X1 + YP1.X2) / 2) / 2, (YP2.Y + YP1.Y) / 2, ViewFactorBrush, False, False)
                    DrawArrowYZ(YP1.Y, (YP1.Z1 + YP1.Z2) / 2, YP2.Y, (YP2.Z1 + YP2.Z2) / 2, MyPen, False)
                    DrawStrYZ(V, frmDraw3d_yz.Font, (YP1.Y + YP2.Y) / 2, ((YP1.Z1 + YP1.Z2) / 2 + (YP2.Z1 + YP2.Z2) / 2) / 2, ViewFactorBrush, False, False)
                Else
                    Dim ZP2 As ZPlane = CType(S2, ZPlane)
                    DrawArrowYZ(YP1.Y, (YP1.Z1 + YP1.Z2) / 2, (ZP2.Y1 + ZP2.Y2) / 2, ZP2.Z, MyPen, False)
                    DrawStrYZ(V, frmDraw3d_yz.Font, (YP1.Y + (ZP2.Y1 + ZP2.Y2) / 2) / 2, ((YP1.Z1 + YP1.Z2) / 2 + ZP2.Z) / 2, ViewFactorBrush, False, False)
                End If
            Else
                ' S1 is handled the same way: anything other than an XPlane or YPlane is treated
                ' as a ZPlane.
                Dim ZP1 As ZPlane = CType(S1, ZPlane)
                If TypeOf S2 Is XPlane Then
                    Dim XP2 As XPlane = CType(S2, XPlane)
                    DrawArrowXZ((ZP1.X1 + ZP1.X2) / 2, ZP1.Z, XP2.X, (XP2.Z1 + XP2.Z2) / 2, MyPen, False)
                    DrawStrXZ(V, frmDraw3d_xz.Font, (XP2.X + (ZP1.X1 + ZP1.X2) / 2) / 2, ((XP2.Z1 + XP2.Z2) / 2 + ZP1.Z) / 2, ViewFactorBrush, False, False)
                ElseIf TypeOf S2 Is YPlane Then
                    Dim YP2 As YPlane = CType(S2, YPlane)
                    DrawArrowYZ((ZP1.Y1 + ZP1.Y2) / 2, ZP1.Z, YP2.Y, (YP2.Z1 + YP2.Z2) / 2, MyPen, False)
                    DrawStrYZ(V, frmDraw3d_yz.Font, (YP2.Y + (ZP1.Y1 + ZP1.Y2) / 2) / 2, ((YP2.Z1 + YP2.Z2) / 2 + ZP1.Z) / 2, ViewFactorBrush, False, False)
                Else
                    Dim ZP2 As ZPlane = CType(S2, ZPlane)
                    DrawArrowXZ((ZP1.X1 + ZP1.X2) / 2, ZP1.Z, (ZP2.X1 + ZP2.X2) / 2, ZP2.Z, MyPen, False)
                    DrawStrXZ(V, frmDraw3d_xz.Font, ((ZP2.X1 + ZP2.X2) / 2 + (ZP1.X1 + ZP1.X2) / 2) / 2, (ZP2.Z + ZP1.Z) / 2, ViewFactorBrush, False, False)
                    DrawArrowYZ((ZP1.Y1 + ZP1.Y2) / 2, ZP1.Z, (ZP2.Y1 + ZP2.Y2) / 2, ZP2.Z, MyPen, False)
                    DrawStrYZ(V, frmDraw3d_yz.Font, ((ZP2.Y1 + ZP2.Y2) / 2 + (ZP1.Y1 + ZP1.Y2) / 2) / 2, (ZP2.Z + ZP1.Z) / 2, ViewFactorBrush, False, False)
                End If
            End If
            ' Makes the arrows and labels drawn above visible in the views.
            RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
