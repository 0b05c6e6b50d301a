Public Class formColorKey
    Public MinFringe As Single = 0.0F
    Public MaxFringe As Single = 100.0F
    Public NumColors As Short = 64
    Public blnDelphiSpectrum As Boolean = False

    ''' <summary>
    ''' Shows MDI3D once the designer controls exist, and passes any exception to User.PrintErr
    ''' instead of letting it escape the constructor.
    ''' </summary>
    Public Sub New()
        Try
            'This call is required by the Windows Form Designer.
            InitializeComponent()
            'Add any initialization after the InitializeComponent() call.
            MDI3D.Show()

        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Draws a legend into picbox's bitmap with one 15-pixel row per item: a colored swatch at the
    ''' left and the name in white beside it. The branch is chosen by result mode first, then by
    ''' Color_Type(). The form is then sized so that HideButton sits just under the last row. For
    ''' example, 4 assemblies put HideButton.Top at 61 and make the height 60 + 40 +
    ''' HideButton.Height.
    ''' </summary>
    Public Sub DisplaySpectrum()
        Dim intLetterSize As Integer = 6
        Dim intLabelStart As Integer = 15
        Dim intMaxLabel As Integer = HideButton.Width
        Dim sngVidHeight As Integer = 40
        Dim i As Integer


        Me.Show()
        Me.BringToFront()
        ' Drawing goes into the bitmap that formColorKey_Load assigns to picbox, and it only
        ' appears after Refresh. That is why Load must have run before any Display method is
        ' called.
        Dim g As Graphics = Graphics.FromImage(picbox.Image)
        g.Clear(Color.Black)
        If User.isResultMode() Then
            If frmResults Is Nothing Then
                InitializeTabForm(FormEnum.Results, TabFrmResults)
            End If
            ' In result mode the drawing and sizing are done on the frmColorKey instance by
            ' DisplayResultSpectrum, using the current MinFringe and MaxFringe.
            frmColorKey.DisplayResultSpectrum()
        ElseIf Color_Type() = formColor.ColorByEnum.Assembly Then
            If EMod Is Nothing Then
                g.Dispose()
                Exit Sub
            Else

                For i = 0 To EMod.Assemblies.Count - 1
                    Dim A As Assembly = EMod.Assemblies(i)

                    g.FillRectangle(New SolidBrush(A.Color), 0, i * intLabelStart, intLabelStart - 1, intLabelStart)
                    g.DrawString(A.Name, Me.Font, Brushes.White, intLabelStart, i * intLabelStart)
                    ' Width is estimated at 6 pixels per character plus the 15-pixel swatch
                    ' column, and it never drops below HideButton.Width. For example, a
                    ' 7-character name needs 57 pixels.
                    If ((A.Name.Length * intLetterSize) + intLabelStart) > intMaxLabel Then
                        intMaxLabel = (A.Name.Length * intLetterSize) + intLabelStart
                    End If

                Next
                HideButton.Top = intLabelStart * (EMod.Assemblies.Count) + 1
                Me.Height = intLabelStart * (EMod.Assemblies.Count) + sngVidHeight + HideButton.Height
            End If
        ElseIf EMod Is Nothing AndAlso (Color_Type() = formColor.ColorByEnum.Material OrElse Color_Type() = formColor.ColorByEnum.Part) Then
            g.Dispose()
            Exit Sub
        ElseIf Color_Type() = formColor.ColorByEnum.Material Then
            For i = 0 To EMod.Materials_Model.Count - 1


                g.FillRectangle(New SolidBrush(EMod.Materials_Model.Item(i).Color), 0, i * intLabelStart, intLabelStart - 1, intLabelStart)
                g.DrawString(EMod.Materials_Model.Item(i).Name, Me.Font, Brushes.White, intLabelStart, i * intLabelStart)
                If ((EMod.Materials_Model.Item(i).Name.Length * intLetterSize) + intLabelStart) > intMaxLabel Then
                    intMaxLabel = (EMod.Materials_Model.Item(i).Name.Length * intLetterSize) + intLabelStart
                End If
            Next

            HideButton.Top = intLabelStart * (EMod.Materials_Model.Count) + 1
            Me.Height = intLabelStart * (EMod.Materials_Model.Count) + sngVidHeight + HideButton.Height

        ElseIf Color_Type() = formColor.ColorByEnum.Part Then
            ' cnt is the row index across all assemblies, so parts are listed flat in assembly
            ' order rather than restarting at row 0 for each assembly.
            Dim cnt As Integer = 0
            For i = 0 To EMod.Assemblies.Count - 1
                Dim A As Assembly = EMod.Assemblies(i)
                For j As Integer = 0 To A.PaRts.Count - 1
                    Dim cP As PaRtE = A.PaRts(j)

                    g.FillRectangle(New SolidBrush(cP.Color), 0, cnt * intLabelStart, intLabelStart - 1, intLabelStart)
                    g.DrawString(cP.Name, Me.Font, Brushes.White, intLabelStart, cnt * intLabelStart)
                    If ((cP.Name.Length * intLetterSize) + intLabelStart) > intMaxLabel Then
                        intMaxLabel = (cP.Name.Length * intLetterSize) + intLabelStart
                    End If
                    cnt = cnt + 1
                Next
            Next
            HideButton.Top = intLabelStart * (cnt) + 1
            Me.Height = intLabelStart * (cnt) + sngVidHeight + HideButton.Height

        End If
        ' In result mode the width was already set by DisplayResultSpectrum, so it is not
        ' overwritten with the label estimate here.
        If Not User.isResultMode() Then
            Me.Width = intMaxLabel + intLetterSize
        End If
        Me.Refresh()
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Uses each dictionary key as a row label and its value as the swatch color. Rows follow the
    ''' dictionary's enumeration order and use the same 15-pixel layout as DisplaySpectrum.
    ''' </summary>
    Public Sub DisplayMemberSpectrum(ByVal Mats As Dictionary(Of String, Color))
        Dim intLetterSize As Integer = 6
        Dim intLabelStart As Integer = 15
        Dim intMaxLabel As Integer = HideButton.Width
        Dim sngVidHeight As Integer = 40
        Dim i As Integer


        Me.Show()
        Me.BringToFront()
        Dim g As Graphics = Graphics.FromImage(picbox.Image)
        g.Clear(Color.Black)

        i = 0
        For Each M As KeyValuePair(Of String, Color) In Mats

            Using br As New SolidBrush(M.Value)
                g.FillRectangle(br, 0, i * intLabelStart, intLabelStart - 1, intLabelStart)
            End Using
            g.DrawString(M.Key, Me.Font, Brushes.White, intLabelStart, i * intLabelStart)
            If ((M.Key.Length * intLetterSize) + intLabelStart) > intMaxLabel Then
                intMaxLabel = (M.Key.Length * intLetterSize) + intLabelStart
            End If

            i = i + 1
        Next
        HideButton.Top = intLabelStart * (Mats.Count) + 1
        Me.Height = intLabelStart * (Mats.Count) + sngVidHeight + HideButton.Height

        Me.Width = intMaxLabel + intLetterSize
        ' Places the legend at an x offset equal to frmDraw3d_xy's width.
        Me.Left = frmDraw3d_xy.Width
        Me.Refresh()
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Stores the fringe range before redrawing. A count of 0, the default, keeps the current
    ''' NumColors.
    ''' </summary>
    Public Sub DisplayResultSpectrum(ByVal min As Single, ByVal max As Single, Optional ByVal numColsInSpectrum As Integer = 0)
        If numColsInSpectrum <> 0 Then
            Me.NumColors = numColsInSpectrum
        End If
        Me.MinFringe = min
        Me.MaxFringe = max
        DisplayResultSpectrum()
    End Sub

    Public Sub DisplayResultSpectrum_old()
        Dim intLabelStart As Integer = 15
        Dim intLetterSize As Integer = 6
        Dim sngVidHeight As Integer = 35
        Dim intMaxLabel As Integer = intLetterSize
        Dim intNumLabels As Integer = 12
        Dim strLabel As String
        Dim SpectrumColor As Color
        Dim i As Integer


        'don't call an MDIChild here, this may be called from 'MDI3D' form, calling EnsureInstance here would cause loop!!!
        Call ShowEForm(frmColorKey, FormEnum.ColorKey)
        frmColorKey.BringToFront()
        intMaxLabel = frmColorKey.HideButton.Width
        Dim g As Graphics = Graphics.FromImage(frmColorKey.picbox.Image)
        g.Clear(Color.Black)
        If blnDelphiSpectrum Then
            Call CreateDelphiSpectrumE()
            NumColors = SpectrumEColors.Count
            intNumLabels = SpectrumEColors.Count
        Else
            Call CreateColorSpectrumE()
        End If

        Dim intStepSize As Integer = 1
        ' Spreads the labels across the color list. With 64 colors and 12 labels the step is
        ' floor(64/11) = 5, and 12*5 = 60 < 64, so it stays 5. With 33 colors the step is
        ' floor(33/11) = 3, and 12*3 = 36 >= 33, so it drops to 2.
        If intNumLabels > 1 And intNumLabels < SpectrumEColors.Count Then
            intStepSize = Math.Floor(SpectrumEColors.Count / (intNumLabels - 1))
            If (intNumLabels * intStepSize) >= SpectrumEColors.Count Then
                intStepSize = intStepSize - 1
            End If
        End If

        For i = 0 To intNumLabels - 1
            ' Values run evenly from MinFringe at i = 0 to MaxFringe at the last label. Because
            ' rows are drawn from the bottom, MaxFringe lands on the top row, paired with the
            ' highest color index.
            strLabel = CStr(MinFringe + (i * ((MaxFringe - MinFringe) / (intNumLabels - 1))))
            SpectrumColor = SpectrumEColors.Item(SpectrumEColors.Count - 1 - (intStepSize * i))

            g.FillRectangle(New SolidBrush(SpectrumColor), 0, (intNumLabels - 1 - i) * intLabelStart, intLabelStart - 1, intLabelStart)
            g.DrawString(strLabel, frmColorKey.Font, Brushes.White, intLabelStart, (intNumLabels - 1 - i) * intLabelStart)
            If ((strLabel.Length * intLetterSize) + intLabelStart) > intMaxLabel Then
                intMaxLabel = (strLabel.Length * intLetterSize) + intLabelStart
            End If
        Next

        intStepSize = 1
        If NumColors > 1 And NumColors < SpectrumEColors.Count Then
            intStepSize = Math.Floor(SpectrumEColors.Count / (NumColors - 1))
            If (NumColors * intStepSize) >= SpectrumEColors.Count Then
                intStepSize = intStepSize - 1
            End If
        End If

        ' lstSpectrumEColors is rebuilt with NumColors samples taken upward from index 0, using
        ' the step size computed just above.
        lstSpectrumEColors.Clear()
        For i = 0 To NumColors - 1
            strLabel = CStr(MinFringe + (i * ((MaxFringe - MinFringe) / (NumColors - 1))))
            SpectrumColor = SpectrumEColors.Item(intStepSize * i)
            lstSpectrumEColors.Add(SpectrumColor)

        Next

        frmColorKey.HideButton.Top = (intLabelStart * intNumLabels) + 1
        frmColorKey.Height = (intLabelStart * intNumLabels) + sngVidHeight + frmColorKey.HideButton.Height
        frmColorKey.Width = intMaxLabel + intLetterSize
        frmColorKey.Left = frmDraw3d_xy.Width

        frmColorKey.Refresh()
        g = Nothing
    End Sub

    ''' <summary>
    ''' Draws the result legend as a continuous bar with one band per spectrum color. intNumLabels
    ''' is set to SpectrumEColors.Count in both branches, so the label step below stays 1 and every
    ''' color is shown from the top (last color) to the bottom (first). Then it rebuilds
    ''' lstSpectrumEColors and sizes the form around the bar.
    ''' </summary>
    Public Sub DisplayResultSpectrum()
        Dim intLabelStart As Integer = 32
        Dim intLetterSize As Integer = 6
        Dim sngVidHeight As Integer = 35
        Dim intMaxLabel As Integer = intLetterSize
        Dim intNumLabels As Integer = 16
        Dim strLabel As String
        Dim SpectrumColor As Color
        Dim i As Integer
        Dim increment As Integer = 1
        Dim columnHeight As Integer = intLabelStart

        'don't call an MDIChild here, this may be called from 'MDI3D' form, calling EnsureInstance here would cause loop!!!
        Call ShowEForm(frmColorKey, FormEnum.ColorKey)
        frmColorKey.BringToFront()
        intMaxLabel = frmColorKey.HideButton.Width
        Dim g As Graphics = Graphics.FromImage(frmColorKey.picbox.Image)
        g.Clear(Color.Black)
        If blnDelphiSpectrum Then
            Call CreateDelphiSpectrumE()
            NumColors = SpectrumEColors.Count
            intNumLabels = SpectrumEColors.Count
        Else
            Call CreateColorSpectrumE()
            intNumLabels = SpectrumEColors.Count
        End If

        ' Picks the band thinning by color count. Fewer than 9 colors give every band a 32-pixel
        ' row. 64 colors give increment 8, so bands are 32/8 = 4 pixels and the bar is 256 pixels
        ' tall.
        Select Case SpectrumEColors.Count
            Case Is < 9
                increment = 1
            Case Is < 17
                increment = 2
            Case Is < 33
                increment = 4
            Case Is < 65
                increment = 8
            Case Else
                increment = 16
        End Select
        ' Every increment in the table divides 32 exactly, so the band heights are 32, 16, 8, 4 or
        ' 2 pixels.
        columnHeight = intLabelStart / increment
        Dim intStepSize As Integer = 1
        If intNumLabels > 1 And intNumLabels < SpectrumEColors.Count Then
            intStepSize = Math.Floor(SpectrumEColors.Count / (intNumLabels - 1))
            If (intNumLabels * intStepSize) >= SpectrumEColors.Count Then
                intStepSize = intStepSize - 1
            End If
        End If


        For i = 0 To intNumLabels - 1
            Dim fringeValue As Single = MinFringe + (i * ((MaxFringe - MinFringe) / (intNumLabels - 1)))
            ' A range wider than 1 is formatted to two decimals. Narrower ranges use the default
            ' Single conversion, which keeps the small differences visible.
            If (MaxFringe - MinFringe) > 1 Then
                strLabel = fringeValue.ToString("#.00")
            Else
                strLabel = fringeValue
            End If
            ' Despite its name, col is the y offset of the band.
            Dim col As Integer = (intNumLabels - 1 - i) * columnHeight
            SpectrumColor = SpectrumEColors.Item(SpectrumEColors.Count - 1 - (intStepSize * i))

            Using br As New SolidBrush(SpectrumColor)
                g.FillRectangle(br, 0, col, intLabelStart - 1, columnHeight)
            End Using
            ' Text is written only on the first band, the last band, and every increment-th band.
            ' At 4-pixel bands, labels on every row would overlap. Each label's width still counts
            ' toward the form width below.
            If (i = 0 OrElse i = intNumLabels - 1 OrElse (i Mod increment) = 0) Then
                g.DrawString(strLabel, frmColorKey.Font, Brushes.White, intLabelStart, col)
            End If
            If ((strLabel.Length * intLetterSize) + intLabelStart) > intMaxLabel Then
                intMaxLabel = (strLabel.Length * intLetterSize) + intLabelStart
            End If
        Next

        intStepSize = 1
        ' When the Delphi spectrum is used, NumColors equals the count, so the step is 1 and the
        ' list is a straight copy. For example, NumColors 16 against 64 colors gives floor(64/15)
        ' = 4; since 16*4 = 64 >= 64, the step becomes 3, and the samples are indices 0 to 45.
        If NumColors > 1 And NumColors < SpectrumEColors.Count Then
            intStepSize = Math.Floor(SpectrumEColors.Count / (NumColors - 1))
            If (NumColors * intStepSize) >= SpectrumEColors.Count Then
                intStepSize = intStepSize - 1
            End If
        End If

        lstSpectrumEColors.Clear()
        For i = 0 To NumColors - 1
            strLabel = CStr(MinFringe + (i * ((MaxFringe - MinFringe) / (NumColors - 1))))
            SpectrumColor = SpectrumEColors.Item(intStepSize * i)
            lstSpectrumEColors.Add(SpectrumColor)

        Next

        ' Leaves a 15-pixel gap between the bar and HideButton, plus 10 extra pixels of form
        ' height below it.
        frmColorKey.HideButton.Top = (columnHeight * intNumLabels) + 15
        frmColorKey.Height = (columnHeight * intNumLabels) + sngVidHeight + frmColorKey.HideButton.Height + 10
        frmColorKey.Width = intMaxLabel + intLetterSize + 5
        frmColorKey.Left = frmDraw3d_xy.Width

        frmColorKey.Refresh()
        g.Dispose()
    End Sub


    ''' <summary>
    ''' ColorSpecE gets a Graphics for this form. The backing bitmap is made MDI3D's size, so each
    ''' legend is drawn within those bounds.
    ''' </summary>
    Private Sub formColorKey_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ColorSpecE = CreateGraphics()
            Dim pic As New Bitmap(MDI3D.Width, MDI3D.Height)
            picbox.Image = pic
        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub HideButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HideButton.Click
        Try
            ' Hides rather than closes the form, so frmColorKey keeps its bitmap and fields for
            ' the next Display call.
            frmColorKey.Hide()
        Catch ex As Exception
            Call User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
