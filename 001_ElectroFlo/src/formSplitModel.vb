''' <summary>
''' Splits the current model into a child and a parent file, using a box typed into six coordinate
''' text boxes and an air option, by passing these to GlbModelE.EMod.split_model and then redrawing
''' the geometry. Both file boxes are filled from one shared save dialog, and Overwrite fills the
''' parent box with the open model's own file name. Draw Region previews the box in white without
''' changing the model, and Reset clears both the coordinates and the text-box selection. Clicking a
''' coordinate box stores a RegionTBEnum value in User.TextBoxSelected. Every handler sends
''' exceptions to User.PrintErr, so input errors show as messages instead of ending the program.
''' </summary>
Public Class formSplitModel

    ''' <summary>
    ''' The chosen value is passed as the last argument of split_model; the radio buttons here only
    ''' ever set AllAir, InternalAir or NoAir.
    ''' </summary>
    Public Enum SplitModEnum
        AllAir
        InternalAir
        NoAir
        InnerRegion
    End Enum

    ''' <summary>
    ''' Each check fails by throwing, which stops the handler before split_model runs; the Catch
    ''' below reports the message.
    ''' </summary>
    Private Sub SplitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitButton.Click
        Try

            ' If no radio button is checked, Split keeps its default value of zero, which is
            ' AllAir.
            Dim Split As SplitModEnum
            If ChildTextBox.Text = "" Then
                Throw New Exception("Please select child model location")
            End If

            If ParentTextBox.Text = "" Then
                Throw New Exception("Please select parent model location")
            End If

            ' The comparison ignores case, so "C:\M.eflo" and "c:\m.eflo" count as the same file
            ' and are rejected.
            If ChildTextBox.Text.ToLower = ParentTextBox.Text.ToLower Then
                Throw New Exception("Parent Model must be different from Child Model")
            End If

            ' This comparison does consider case, and it only warns; the split still goes ahead
            ' and replaces the open model's file.
            If GlbModelE.EMod.FileName = ParentTextBox.Text Then
                User.PrintWarn("Original Model will be overwritten")
            End If

            Dim FilePath1 As String = ChildTextBox.Text
            Dim FilePath2 As String = ParentTextBox.Text

            If AllAirRadioButton.Checked = True Then
                Split = SplitModEnum.AllAir
            ElseIf InternalAirRadioButton.Checked = True Then
                Split = SplitModEnum.InternalAir
            ElseIf NoAirRadioButton.Checked = True Then
                Split = SplitModEnum.NoAir
            End If

            ' The parent path comes before the child path, and the coordinates go in as raw text,
            ' so any parsing or ordering of the box happens inside split_model.
            GlbModelE.EMod.split_model(ParentTextBox.Text, ChildTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X2TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, Split)

            ' The redraw is needed because the split changes the geometry on display.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ParentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentButton.Click
        Try
            ' The filter is set again on each click because both file buttons share this dialog;
            ' cancelling leaves the text box unchanged.
            SaveFileDialog1.Filter = "ElectroFlo Database (*.eflo)|*.eflo"
            If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ParentTextBox.Text = SaveFileDialog1.FileName
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ChildButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChildButton.Click
        Try
            SaveFileDialog1.Filter = "ElectroFlo Database (*.eflo)|*.eflo"
            If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ChildTextBox.Text = SaveFileDialog1.FileName
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub OverwriteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverwriteButton.Click
        Try
            ' Choosing the open model as the parent triggers the overwrite warning when Split is
            ' pressed.
            ParentTextBox.Text = GlbModelE.EMod.FileName
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmSplitModel)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            'This procedure clears the region coordinates
            X1TextBox.Text = ""
            X2TextBox.Text = ""
            Y1TextBox.Text = ""
            Y2TextBox.Text = ""
            Z1TextBox.Text = ""
            Z2TextBox.Text = ""
            ' The stored text-box selection is cleared as well, so a later pick no longer targets
            ' a box that was just emptied.
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DrawRegButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawRegButton.Click
        Try
            'This procedure draws region in white showing coordinates
            Dim X1 As Double = X1TextBox.Text
            Dim X2 As Double = X2TextBox.Text
            Dim Y1 As Double = Y1TextBox.Text
            Dim Y2 As Double = Y2TextBox.Text
            Dim Z1 As Double = Z1TextBox.Text
            Dim Z2 As Double = Z2TextBox.Text
            User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            Draw_Region(X1, Y1, Z1, X2, Y2, Z2, Pens.White, False, False)
            RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' X boxes map to Top, Y boxes to Mid and Z boxes to Bot, with 1 as Min and 2 as Max; the other
    ''' five handlers follow the same pattern.
    ''' </summary>
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            'makes textbox selected equal to MinX
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub X2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X2TextBox.Click
        Try
            'makes textbox selected equal to MaxX
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try
            'makes textbox selected equal to MinY
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            'makes textbox selected equal to MaxY
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            'makes textbox selected equal to MinZ
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            'makes textbox selected equal to MaxZ
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
