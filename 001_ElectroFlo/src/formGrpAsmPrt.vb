' Lets the user pick parts, assemblies or groups from a list and translate, rotate, mirror, scale
' or delete them, optionally making copies. The action combo decides which option panel is visible
' and sets curMode. The Part, Assembly and Group radio buttons decide which kind of object
' LoadListBox puts in the list. ApplyButton_Click joins the selected names with spaces and passes
' them to EMod.CurrentPart, its AssemblyPtr or a new GlbGroup.Group, then clears CurrentGeometry
' and redraws. Changing the selection highlights the chosen items, except while isRefreshing is
' set during the reload that runs when the form becomes visible.
Imports ElectroFlo.GlbDefinition
''' <summary>
''' The formGrpAsmPrt control template is used as the Translate, Rotate, Mirror, Scale, and Delete 
''' user control.
''' </summary>
Public Class formGrpAsmPrt

    ''' <summary>
    ''' The values match the lower-cased combo texts tested in cboAction_SelectedIndexChanged, which
    ''' assigns the matching value to curMode.
    ''' </summary>
    Public Enum grpAsmPrtCMode
        [Translate]
        Rotate
        Mirror
        Scale
        Delete
    End Enum

    ''' <summary>
    ''' Stacks ModifyPanel under ActionPanel and BottomPanel under ModifyPanel, with 3-pixel gaps.
    ''' For example, an ActionPanel with Top 10 and Height 50 puts ModifyPanel at 63. It is called
    ''' after panels are shown or hidden so the layout follows their current heights.
    ''' </summary>
    Private Sub PositionGroupBoxes()
        ModifyPanel.Top = ActionPanel.Top + ActionPanel.Height + 3
        BottomPanel.Top = ModifyPanel.Top + ModifyPanel.Height + 3
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CloseButton.Click
        Try
            ' Closes the tab that hosts this control through RemoveTab.
            RemoveTab(TabFrmGrpAsmPrt)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub cboAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboAction.SelectedIndexChanged
        Try
            ' All five option panels are hidden first so that only the panel for the chosen action
            ' is visible. Text that matches no case leaves every panel hidden and curMode
            ' unchanged.
            RotatePanel.Hide()
            MoveGroupBox.Hide()
            MirrorPanel.Hide()
            ScaleGroupBox.Hide()
            DeleteGroupBox.Hide()
            ' Matching on the lower-cased text makes the comparison independent of the casing of
            ' the combo entries.
            Select Case cboAction.Text.ToLower
                Case "translate"
                    MoveGroupBox.Show()
                    curMode = grpAsmPrtCMode.Translate

                Case "rotate"
                    ' Each alternative panel is moved to MoveGroupBox's left edge so that they all
                    ' appear in the same spot.
                    RotatePanel.Left = MoveGroupBox.Left
                    RotatePanel.Show()
                    curMode = grpAsmPrtCMode.Rotate

                Case "mirror"
                    MirrorPanel.Left = MoveGroupBox.Left
                    MirrorPanel.Show()
                    curMode = grpAsmPrtCMode.Mirror

                Case "scale"
                    ScaleGroupBox.Left = MoveGroupBox.Left
                    ScaleGroupBox.Show()
                    curMode = grpAsmPrtCMode.Scale

                Case "delete"
                    DeleteGroupBox.Left = MoveGroupBox.Left

                    ' The delete-members option applies only to groups.
                    ' PartRadioButton_CheckedChanged repeats this check when the object type
                    ' changes.
                    If GroupRadioButton.Checked = True Then DeleteGroupBox.Show()


                    curMode = grpAsmPrtCMode.Delete
            End Select
            ' Delete takes no copy count, so the copy options are hidden for it.
            If cboAction.Text.ToLower = "delete" Then
                CopyPanel.Visible = False
            Else
                CopyPanel.Visible = True
            End If
            ' Re-stacks the panels because their visibility may have changed above.
            PositionGroupBoxes()

        Catch ex As Exception
            User.PrintErr(ex)

        End Try

    End Sub

    Private Sub PartRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PartRadioButton.CheckedChanged, AssemblyRadioButton.CheckedChanged, GroupRadioButton.CheckedChanged
        Try
            ' Nothing is reloaded while MDI3D reports that it is still initializing.
            If MDI3D.Initializing Then Exit Sub

            ' This handler fires for the radio button being unchecked and for the one being
            ' checked. Testing Checked reloads the list once per switch, using the new type.
            If (CType(sender, RadioButton).Checked = True) Then
                Me.LoadListBox()
            End If

            If GroupRadioButton.Checked = True Then
                If cboAction.Text.ToLower = "delete" Then
                    DeleteGroupBox.Show()
                Else
                    DeleteGroupBox.Hide()
                End If

            Else             'for parts and assemblies, do not show member delete
                DeleteGroupBox.Hide()
            End If
            PositionGroupBoxes()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ApplyButton.Click
        Try
            Dim copy As Integer

            ' With no selection nothing is applied and nothing is redrawn.
            If GroupListBox.SelectedItems.Count > 0 Then
                Dim copyBCs As Boolean = CopyBCsCheckBox.Checked
                If CopyCheckBox.Checked Then
                    ' A non-numeric count makes the conversion throw. The Catch below reports the
                    ' error, and no operation runs. For example, "3" passes 3 as the copy count.
                    copy = CType(CopiesTextBox.Text, Integer)
                Else                 'no copy made...this one!
                    ' When CopyCheckBox is clear, 0 is passed whatever CopiesTextBox holds.
                    copy = 0
                End If


                'Parts
                If PartRadioButton.Checked Then
                    ' Names are joined with spaces, so selecting P1 and P2 gives "P1 P2". TrimEnd
                    ' removes the trailing space.
                    Dim szNames As String = ""

                    ' The typed loop variable casts each selected item. The list holds parts
                    ' whenever PartRadioButton is checked, because LoadListBox fills it that way.
                    For Each item As GlbAssembly.PaRtE In GroupListBox.SelectedItems
                        szNames &= item.ToString & " "
                    Next
                    szNames = szNames.TrimEnd(" "c)
                    Select Case cboAction.Text.ToLower
                        Case "translate"
                            ' The offsets are passed as raw text, so converting them is up to
                            ' move_parts. The final argument is an empty string.
                            EMod.CurrentPart.move_parts(szNames, XMTextBox.Text, YMTextBox.Text, ZMTextBox.Text, _
                                                        cboCoord.Text, copy, copyBCs, "")
                        Case "rotate"
                            Dim degrees As Integer
                            ' The angle falls back to 270 when neither 90 nor 180 is checked. In
                            ' the same way the axis is 1, 2 or 3 for X, Y or Z, with Z as the
                            ' fallback.
                            If NinetyRadioButton.Checked Then
                                degrees = 90
                            ElseIf OneEightyRadioButton.Checked Then
                                degrees = 180
                            Else
                                degrees = 270
                            End If
                            Dim axis As Byte
                            If XCRadioButton.Checked Then
                                axis = 1
                            ElseIf YCRadioButton.Checked Then
                                axis = 2
                            Else
                                axis = 3
                            End If
                            ' The centre coordinates are converted to Single here, so non-numeric
                            ' text throws and is caught below. The box disabled by
                            ' XCRadioButton_CheckedChanged is still read, so it must still hold a
                            ' number.
                            EMod.CurrentPart.rotate_parts(szNames, CType(XCTextBox.Text, Single), _
                                                          CType(YCTextBox.Text, Single), CType(ZCTextBox.Text, _
                                                                                               Single), degrees, _
                                                          axis, copy, cboCoord.Text, copyBCs, "")
                        Case "mirror"
                            ' The plane code is 1, 2 or 3 for X, Y or Z. MirVTextBox gives that
                            ' plane's coordinate value, which lblMirrorDir labels "X =", "Y =" or
                            ' "Z =".
                            Dim Pln As Byte
                            If MirXRadioButton.Checked Then
                                Pln = 1
                            ElseIf MirYRadioButton.Checked Then
                                Pln = 2
                            Else
                                Pln = 3
                            End If
                            EMod.CurrentPart.mirror_parts(szNames, CType(MirVTextBox.Text, Single), Pln, copy, _
                                                          cboCoord.Text, copyBCs, "")
                        Case "scale"
                            ' The same XYZScaleTextBox text is passed for all three axes, so the
                            ' scaling is uniform.
                            EMod.CurrentPart.scale_parts(szNames, XYZScaleTextBox.Text, XYZScaleTextBox.Text, _
                                                         XYZScaleTextBox.Text, copy, cboCoord.Text, copyBCs, "")
                        Case "delete"
                            EMod.CurrentPart.delete_parts(szNames)
                    End Select

                ElseIf AssemblyRadioButton.Checked Then

                    'Assemblies
                    Dim szNames As String = ""
                    For Each item As GlbAssembly.Assembly In GroupListBox.SelectedItems
                        szNames &= item.ToString & " "
                    Next
                    szNames = szNames.TrimEnd(" "c)
                    Select Case cboAction.Text.ToLower
                        Case "translate"
                            ' The assembly calls follow the part calls through the current part's
                            ' AssemblyPtr, without the trailing empty-string argument.
                            EMod.CurrentPart.AssemblyPtr.move_assemblies(szNames, XMTextBox.Text, YMTextBox.Text, _
                                                                         ZMTextBox.Text, cboCoord.Text, copy, _
                                                                         copyBCs)
                        Case "rotate"
                            Dim degrees As Integer
                            If NinetyRadioButton.Checked Then
                                degrees = 90
                            ElseIf OneEightyRadioButton.Checked Then
                                degrees = 180
                            Else
                                degrees = 270
                            End If
                            Dim axis As Byte
                            If XCRadioButton.Checked Then
                                axis = 1
                            ElseIf YCRadioButton.Checked Then
                                axis = 2
                            Else
                                axis = 3
                            End If
                            EMod.CurrentPart.AssemblyPtr.rotate_assemblies(szNames, CType(XCTextBox.Text, Single), _
                                                                           CType(YCTextBox.Text, Single), CType( _
                                                                                                                ZCTextBox. _
                                                                                                                    Text, _
                                                                                                                Single), _
                                                                           degrees, axis, copy, cboCoord.Text, _
                                                                           copyBCs)
                        Case "mirror"
                            Dim Pln As Byte
                            If MirXRadioButton.Checked Then
                                Pln = 1
                            ElseIf MirYRadioButton.Checked Then
                                Pln = 2
                            Else
                                Pln = 3
                            End If
                            EMod.CurrentPart.AssemblyPtr.mirror_assemblies(szNames, CType(MirVTextBox.Text, Single), _
                                                                           Pln, copy, cboCoord.Text, copyBCs)
                        Case "scale"
                            EMod.CurrentPart.AssemblyPtr.scale_assemblies(szNames, XYZScaleTextBox.Text, _
                                                                          XYZScaleTextBox.Text, XYZScaleTextBox.Text, _
                                                                          copy, cboCoord.Text, copyBCs)
                        Case "delete"
                            EMod.CurrentPart.AssemblyPtr.delete_assemblies(szNames)
                    End Select

                ElseIf GroupRadioButton.Checked Then

                    'Groups
                    Dim sellist As String = ""
                    ' The items are plain objects here and are cast to Group explicitly before
                    ' ToString.
                    For Each item As Object In GroupListBox.SelectedItems
                        sellist = sellist & CType(item, GlbGroup.Group).ToString & " "
                    Next
                    sellist = sellist.TrimEnd(" "c)
                    ' A new Group instance is used only to call the *_groups methods, and the
                    ' target groups are identified by sellist.
                    Dim grp As New GlbGroup.Group
                    Select Case cboAction.Text.ToLower
                        Case "translate"
                            grp.move_groups(sellist, XMTextBox.Text, YMTextBox.Text, ZMTextBox.Text, cboCoord.Text, _
                                            copy, copyBCs)
                        Case "rotate"
                            Dim degrees As Integer
                            If NinetyRadioButton.Checked Then
                                degrees = 90
                            ElseIf OneEightyRadioButton.Checked Then
                                degrees = 180
                            Else
                                degrees = 270
                            End If
                            Dim axis As Byte
                            If XCRadioButton.Checked = True Then
                                axis = 1
                            ElseIf YCRadioButton.Checked = True Then
                                axis = 2
                            Else
                                axis = 3
                            End If

                            ' rotate_groups, mirror_groups and scale_groups take no copyBCs
                            ' argument, so CopyBCsCheckBox affects only translated groups.
                            grp.rotate_groups(sellist, CType(XCTextBox.Text, Single), CType(YCTextBox.Text, Single), _
                                              CType(ZCTextBox.Text, Single), degrees, axis, copy, cboCoord.Text)


                        Case "mirror"
                            Dim Pln As Byte
                            If MirXRadioButton.Checked Then
                                Pln = 1
                            ElseIf MirYRadioButton.Checked Then
                                Pln = 2
                            Else
                                Pln = 3
                            End If
                            grp.mirror_groups(sellist, CType(MirVTextBox.Text, Single), Pln, copy, cboCoord.Text)
                        Case "scale"
                            grp.scale_groups(sellist, XYZScaleTextBox.Text, XYZScaleTextBox.Text, XYZScaleTextBox.Text, _
                                             copy, cboCoord.Text)
                        Case "delete"
                            ' chkDeleteMembers.Checked is passed through. Its group box is shown
                            ' only when Group and delete are both selected.
                            grp.delete_groups(sellist, chkDeleteMembers.Checked)
                    End Select

                End If

                ' Copying or deleting changes which objects exist, so the list is rebuilt.
                ' LoadListBox keeps any previous selection that is still present. Plain transforms
                ' leave the list as it is.
                If CopyCheckBox.Checked OrElse cboAction.Text.ToLower = "delete" Then Me.LoadListBox()

                ' Cached geometry is cleared before the full redraw that Geometry_Change requests.
                CurrentGeometry.Clear()

                Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub LoadListBox()
        ' The selection is copied out first because Items.Clear also empties SelectedItems.
        Dim prevsSelectedItems As New List(Of Object)
        For Each selectedObject As Object In GroupListBox.SelectedItems
            prevsSelectedItems.Add(selectedObject)
        Next
        GroupListBox.Items.Clear()

        If PartRadioButton.Checked Then
            ' Parts are collected from every assembly in EMod.Assemblies, in assembly order.
            For Each asm As GlbAssembly.Assembly In EMod.Assemblies
                For Each p As GlbAssembly.PaRtE In asm.PaRts
                    GroupListBox.Items.Add(p)
                Next
            Next

        ElseIf AssemblyRadioButton.Checked Then
            For Each p As GlbAssembly.Assembly In EMod.Assemblies
                GroupListBox.Items.Add(p)
            Next

        ElseIf GroupRadioButton.Checked Then
            For Each p As GlbGroup.Group In EMod.Groups
                GroupListBox.Items.Add(p)
            Next
        End If
        For Each previousSelection As Object In prevsSelectedItems
            ' Previously selected objects that are no longer in the list, such as deleted ones,
            ' are dropped from the selection. Each add can raise SelectedIndexChanged, which
            ' redraws highlights unless isRefreshing is set.
            If GroupListBox.Items.Contains(previousSelection) Then
                GroupListBox.SelectedItems.Add(previousSelection)
            End If
        Next
    End Sub

    Private Sub LoadCoords()
        ' Filling the coordinate-frame combo is left entirely to User.UpdateCoordFrameBox.
        User.UpdateCoordFrameBox(cboCoord)
    End Sub

    Private Sub formGrpAsmPrt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        Try
            ' Setting SelectedIndex raises cboAction_SelectedIndexChanged, which shows the first
            ' action's panel and sets curMode.
            cboAction.SelectedIndex = 0

            PositionGroupBoxes()

            cboCoord.Items.Clear()

            'cboCoord is loaded with the model's coordinate frames, then selects the default
            For Each c As GlbBlk.CoordFrame In EMod.CoordFrames
                cboCoord.Items.Add(c)
            Next

            ' The first coordinate frame becomes the default, so this step expects
            ' EMod.CoordFrames to hold at least one frame.
            cboCoord.SelectedItem = EMod.CoordFrames(0)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The flag is set only for the reload in formGrpAsmPrt_VisibleChanged. Other calls to
    ''' LoadListBox leave it False.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' Public, so other code can read or set the mode. Here it is assigned only when the action
    ''' combo changes.
    ''' </summary>
    Public curMode As grpAsmPrtCMode = grpAsmPrtCMode.Translate

    Private Sub formGrpAsmPrt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            If Me.Visible Then
                ' The Finally block clears the flag even if loading fails, so highlighting is not
                ' left switched off.
                isRefreshing = True

                Call LoadListBox()
                Call LoadCoords()

            End If
        Catch ex As Exception
            User.PrintErr(ex)
        Finally
            isRefreshing = False
        End Try
    End Sub
    Private Sub CopyCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CopyCheckBox.CheckedChanged
        Try
            ' The copy count and copy-BCs option can be edited only while copying is checked.
            CopyBCsCheckBox.Enabled = CopyCheckBox.Checked
            CopiesTextBox.Enabled = CopyCheckBox.Checked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub GroupListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupListBox.SelectedIndexChanged
        Try
            'isRefreshing keeps this event from drawing while the list is being reloaded
            If isRefreshing Then Exit Sub

            ' Old highlights are cleared on every change, even when the selection becomes empty,
            ' so deselecting everything removes all highlights.
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)


            If GroupListBox.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            ' The branch depends on the checked radio button because that button decides the item
            ' type in the list. A mismatch would make the typed loops below fail.
            If GroupRadioButton.Checked Then
                For Each g As GlbGroup.Group In GroupListBox.SelectedItems
                    Draw_Group(g, True)
                Next
            ElseIf AssemblyRadioButton.Checked Then
                For Each a As GlbAssembly.Assembly In GroupListBox.SelectedItems
                    Draw_Assembly(a, True)
                Next
            ElseIf PartRadioButton.Checked Then
                For Each p As GlbAssembly.PaRtE In GroupListBox.SelectedItems
                    Draw_Part(p, True)
                Next
            End If

            ' The graphics are refreshed once, after all the selected items have been highlighted.
            Call RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub XCRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles XCRadioButton.CheckedChanged, YCRadioButton.CheckedChanged, ZCRadioButton.CheckedChanged
        Try


            ' All three centre boxes are enabled first, then the one matching the rotation axis is
            ' disabled, so exactly one is off whenever an axis is checked.
            XCTextBox.Enabled = True
            YCTextBox.Enabled = True
            ZCTextBox.Enabled = True
            If XCRadioButton.Checked = True Then
                XCTextBox.Enabled = False
            ElseIf YCRadioButton.Checked = True Then
                YCTextBox.Enabled = False
            ElseIf ZCRadioButton.Checked = True Then
                ZCTextBox.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub MirXRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MirXRadioButton.CheckedChanged
        Try
            ' The label names the coordinate that MirVTextBox supplies for the X mirror plane. The
            ' Y and Z handlers below do the same for their planes.
            If MirXRadioButton.Checked Then lblMirrorDir.Text = "X ="
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub MirYRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MirYRadioButton.CheckedChanged
        Try
            If MirYRadioButton.Checked Then lblMirrorDir.Text = "Y ="
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub MirZRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MirZRadioButton.CheckedChanged
        Try
            If MirZRadioButton.Checked Then lblMirrorDir.Text = "Z ="
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
