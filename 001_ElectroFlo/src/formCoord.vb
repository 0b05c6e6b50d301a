''' <summary>
''' A panel for creating and editing the coordinate frames held in EMod.CoordFrames. In create mode,
''' Apply builds a new CoordFrame from the name, origin and direction fields. In modify mode, the
''' fields are filled from the list selection, and the origin, direction, hide, delete, copy and
''' move actions apply to every selected frame before Draw_Model redraws. The isRefreshing flag is
''' shared by the visibility, list-selection and hide check box handlers so that updates made by the
''' form itself are not pushed back into frames. Each event handler catches its exceptions and
''' reports them through User.PrintErr.
''' </summary>
Public Class formCoord
    Inherits ElectroFlo.ControlTemplate

#Region "Loading and Closing"

    ''' <summary>
    ''' True while the list is reloaded on showing the form, and briefly while the hide box is set
    ''' from a frame. SelectedIndexChanged then skips loading the fields, and
    ''' HideCheckBox_CheckedChanged does not write Hidden back to the selection.
    ''' </summary>
    Private isRefreshing As Boolean = False


#End Region


#Region "Global"
    Private Sub LoadCoords()
        ' Reloads the list from the model's frames, so it reflects frames added, deleted, copied
        ' or moved since the last reload.
        User.RefreshListboxList(NameListBox, EMod.CoordFrames, 10)
    End Sub

    Private Sub enablePanels()
        ' The three collapse panels are always switched together; modify mode disables them
        ' whenever nothing is selected.
        CtlCollapse1.Enabled = True
        CtlCollapse2.Enabled = True
        CtlCollapse3.Enabled = True

    End Sub

    Private Sub disablePanels()
        CtlCollapse1.Enabled = False
        CtlCollapse2.Enabled = False
        CtlCollapse3.Enabled = False
    End Sub


    ' Set up the mode (create or modify)
    Private Sub CreateRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateRadioButton.CheckedChanged
        Try
            ' Both branches read EMod.CoordFrames, so nothing is done until a model exists.
            If EMod Is Nothing Then Return

            If CreateRadioButton.Checked = True Then
                ' Create Mode
                enablePanels()
                ' Proposes the next unused "Coord_" name, so a new frame does not reuse an
                ' existing one.
                NameTextBox.Text = "Coord_" & User.getNextNameIndex("Coord_", EMod.CoordFrames)
                CreatePanel.Visible = True
                ModifyPanel.Visible = False

                ' Puts Close 3 pixels to the right of Apply; modify mode hides Apply and centres
                ' Close instead.
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                ApplyOrigButton.Visible = False
                ApplyDirButton.Visible = False
                CtlCollapse3.Visible = False
            ElseIf ModifyRadioButton.Checked = True Then
                ' Modify Mode
                LoadCoords()
                ' Sizes the list to its contents: 4 frames gives 5 rows, 0 frames gives 2 rows,
                ' and 10 or more frames are capped at 11 rows.
                If EMod.CoordFrames.Count > 9 Then
                    ' If count is greater than 9, make the listbox 10 long
                    NameListBox.Height = NameListBox.ItemHeight * 11
                ElseIf EMod.CoordFrames.Count = 0 Then
                    NameListBox.Height = NameListBox.ItemHeight * 2
                Else
                    ' Othwewise size to count+1
                    NameListBox.Height = (EMod.CoordFrames.Count + 1) * NameListBox.ItemHeight
                End If

                ' Keeps the hide panel 3 pixels below the resized list.
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 3
                ApplyOrigButton.Visible = True
                ApplyDirButton.Visible = True
                ApplyButton.Visible = False
                ' Centres Close in the bottom panel: for a width of 300 and a button width of 80,
                ' Left = 150 - 40 = 110.
                CloseButton.Left = (pnlBottom.Width) / 2 - (CloseButton.Width / 2)
                CreatePanel.Visible = False
                ModifyPanel.Left = CreatePanel.Left


                ModifyPanel.Visible = True
                CtlCollapse3.Visible = True
                ' With no selection the panels are disabled and Exit Try also skips the text box
                ' selection reset below.
                If NameListBox.SelectedItems.Count = 0 Then
                    disablePanels()
                    Exit Try
                Else
                    enablePanels()
                End If
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try

            RemoveTab(TabFrmCoord)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try

            Dim c As New CoordFrame
            ' Origin and direction text is passed unchanged; any failure inside create_coord_frame
            ' lands in the Catch, which leaves the proposed name as it was.
            c.create_coord_frame(NameTextBox.Text, XorigTextBox.Text, YorigTextBox.Text, ZorigTextBox.Text, XprimeComboBox.Text, YprimeComboBox.Text, "True")
            ' After a successful create, the next free name is proposed so repeated Apply clicks
            ' make distinct frames.
            NameTextBox.Text = "Coord_" & User.getNextNameIndex("Coord_", EMod.CoordFrames)
            User.resetTextBoxSelection()
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formCoord_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        Try
            ' While refreshing, selection changes raised by reloading the list must not overwrite
            ' the text boxes; Finally clears the flag even if the reload throws.
            If frmCoord.Visible Then
                isRefreshing = True
                LoadCoords()
                ' Create mode re-proposes the name because frames may have been added while the
                ' form was hidden.
                If CreateRadioButton.Checked = True Then
                    NameTextBox.Text = "Coord_" & User.getNextNameIndex("Coord_", EMod.CoordFrames)
                    enablePanels()
                Else
                    If NameListBox.SelectedItems.Count = 0 Then
                        disablePanels()
                    End If
                End If
            End If
            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False
        End Try
    End Sub

    Private Sub formCoord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            NameTextBox.Text = "Coord_" & User.getNextNameIndex("Coord_", EMod.CoordFrames)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
#End Region

#Region "For Modify Panel"
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' The panel state follows the selection even during a refresh, because this check
            ' comes before the isRefreshing exit.
            If NameListBox.SelectedItems.Count = 0 Then
                disablePanels()
                Exit Try
            Else
                enablePanels()
            End If
            If isRefreshing = True Then Exit Try

            Dim p As CoordFrame
            ' SelectedItem is the first selected frame, so with several selected the fields show
            ' only that one while the Apply buttons act on all of them.
            p = NameListBox.SelectedItem


            NameTextBox.Text = p.Name
            XorigTextBox.Text = p.X
            YorigTextBox.Text = p.Y
            ZorigTextBox.Text = p.Z
            XprimeComboBox.Text = p.Xdir
            YprimeComboBox.Text = p.Ydir

            ' Guards the hide box so setting it here does not write Hidden to every selected frame
            ' and redraw.
            isRefreshing = True
            HideCheckBox.Checked = p.Hidden
            isRefreshing = False


        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            ' The list Text is empty when nothing is selected; the thrown message is shown by
            ' PrintErr.
            If NameListBox.Text = "" Then
                Throw New Exception("No Coordinate Frame Selected")
            End If
            Dim n As String = ""
            ' Joins the selected names with spaces, so Coord_1 and Coord_2 become "Coord_1
            ' Coord_2" once TrimEnd drops the trailing space.
            For Each g As CoordFrame In NameListBox.SelectedItems
                n = n & g.Name & " "
            Next
            n = n.TrimEnd(" ")
            Dim c As New CoordFrame
            c.delete_coord_frames(n)
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
        ' A separate Try, so the list is reloaded even when the deletion failed.
        Try
            LoadCoords()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            If NameListBox.Text = "" Then
                Throw New Exception("No Coordinate Frame Selected to Copy")
            End If
            ' All three offsets are validated before any frame is touched.
            If Not IsNumeric(dXTextBox.Text) Then Throw New Exception("Invalid text in DX")
            If Not IsNumeric(dYTextBox.Text) Then Throw New Exception("Invalid text in DY")
            If Not IsNumeric(dZTextBox.Text) Then Throw New Exception("Invalid text in DZ")

            Dim n As String = ""

            For Each g As CoordFrame In NameListBox.SelectedItems
                n = n & g.Name & " "
            Next
            n = n.TrimEnd(" ")

            Dim c As New CoordFrame


            ' A checked box copies the selection by the offsets CopiesNumericUpDown times;
            ' otherwise the frames themselves are moved.
            If CopyCheckBox.Checked Then
                c.copy_coord_frames(n, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CopiesNumericUpDown.Value)
            Else
                c.move_coord_frames(n, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            ' Reloads the list so new copies, or moved frames, appear.
            LoadCoords()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CopyCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCheckBox.CheckedChanged
        Try
            ' The button caption and the copies panel follow the check box, matching the copy or
            ' move branch in CopyButton_Click.
            If CopyCheckBox.Checked = True Then
                CopyButton.Text = "Copy"
                CopyPanel.Enabled = True
            Else
                CopyButton.Text = "Move"
                CopyPanel.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try

            ' Acts on every frame in the model, not just the selection, and leaves HideCheckBox
            ' unchanged.
            For i = 0 To EMod.CoordFrames.Count - 1
                EMod.CoordFrames(i).Hidden = HideAllCheckBox.Checked
            Next
            Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            ' Skips changes made by SelectedIndexChanged while it loads a frame.
            If isRefreshing = True Then Exit Try
            For i = 0 To NameListBox.SelectedItems.Count - 1
                CType(NameListBox.SelectedItems.Item(i), CoordFrame).Hidden = HideCheckBox.Checked
            Next
            Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyOrigButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyOrigButton.Click
        Try
            For i = 0 To NameListBox.SelectedItems.Count - 1
                With CType(NameListBox.SelectedItems.Item(i), CoordFrame)
                    ' Each selected frame keeps its name and directions but gets the same origin
                    ' from the text boxes.
                    .modify_coord_frame(.Name, XorigTextBox.Text, YorigTextBox.Text, ZorigTextBox.Text, .Xdir, .Ydir)
                End With
            Next
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyDirButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDirButton.Click
        Try
            For i = 0 To NameListBox.SelectedItems.Count - 1
                With CType(NameListBox.SelectedItems.Item(i), CoordFrame)
                    ' Keeps each selected frame's origin and replaces only its directions with the
                    ' combo box values.
                    .modify_coord_frame(.Name, .X, .Y, .Z, XprimeComboBox.Text, YprimeComboBox.Text)
                End With
            Next
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub XorigTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles XorigTextBox.Click
        Try
            ' Records the X origin box as the selected text box; the Y and Z origin boxes and the
            ' dX, dY and dZ boxes do the same with their own RegionTBEnum values.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub YorigTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles YorigTextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ZorigTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZorigTextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
#End Region

    Private Sub dXTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dXTextBox.Click
        Try
            ' The move offset boxes use their own enum values, separate from the origin boxes.
            User.TextBoxSelected = User_Functions.RegionTBEnum.xMove
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dYTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dYTextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.yMove
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dZTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dZTextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.zMove
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


End Class
