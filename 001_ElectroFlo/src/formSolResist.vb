''' <summary>
''' A form for creating, editing, hiding and deleting solid resistance boundary conditions, which
''' are stored in EMod.BCSolidResistances. The Name and Modify radio modes switch between a
''' new-entry panel with ApplyButton and a list panel with btnApplyProps and btnApplySolids. Each
''' action reads the form's controls into strings and flags and passes them to SolidResistance or
''' Convection methods, so this form keeps no copy of the data. Selecting a list entry copies its
''' values back into the controls and fills GlbDrawE.CurrentGeometry with its solids.
''' SelectionInMain records whether the main-solid box or the resisting-solids box was last chosen.
''' </summary>
Public Class formSolResist

    ''' <summary>
    ''' While this is True, list selection changes are ignored and the controls are not reloaded.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' True at start; set True by clicking txtMainSolid or checking chkResistToAllSolids, and False
    ''' by clicking txtSolids.
    ''' </summary>
    Public SelectionInMain As Boolean = True

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmSolResist)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click

        Try
            Dim solids As String = ""
            solids = User.getStringFromMLTextBox(txtSolids)
            Dim newSolRes As New BCResistSolid.SolidResistance
            Dim resToAllSolids As Boolean = chkResistToAllSolids.Checked
            Dim resXPos As Boolean = chkXPos.Checked
            Dim resXNeg As Boolean = chkXneg.Checked
            Dim resYPos As Boolean = chkYPos.Checked
            Dim resYNeg As Boolean = chkYneg.Checked
            Dim resZPos As Boolean = chkZPos.Checked
            Dim resZNeg As Boolean = chkZNeg.Checked


            ' The main-solid field is split on spaces with empty entries dropped, so "S1" gives
            ' one token and "S1  S2" gives two. Exactly one token calls the singular create
            ' method; any other count, including a blank field with zero tokens, calls the plural
            ' one.
            If txtMainSolid.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Length = 1 Then
                'Main solid only
                newSolRes.create_solidresistance(NameTextBox.Text, txtMainSolid.Text, solids, IncludeCheckBox.Checked, cbomat.Text, txtThickness.Text, chkResistToFluid.Checked, "False", resToAllSolids, resXPos, resXNeg, resYPos, resYNeg, resZPos, resZNeg)
            Else
                'Multiple main solids
                newSolRes.create_solidresistances(NameTextBox.Text, txtMainSolid.Text, solids, IncludeCheckBox.Checked, cbomat.Text, txtThickness.Text, chkResistToFluid.Checked, "False", resToAllSolids, resXPos, resXNeg, resYPos, resYNeg, resZPos, resZNeg)
            End If

            ' Once the entry is created, the name box is refilled with the next free "SolRes_"
            ' name so the next Apply does not reuse it.
            newName(NameTextBox.Text)

            User.resetTextBoxSelection()
            txtSolids.Clear()

            User.UpdateMaterialBox(cbomat)


        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' ByRef on a property argument such as NameTextBox.Text copies the new value back into the
    ''' property when the call returns, which is how the text box gets updated.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "SolRes_" & User.getNextNameIndexDict("SolRes_", EMod.BCSolidResistances)
    End Sub

    Public Sub RefreshListBox()
        User.RefreshListboxDict(NameListBox, EMod.BCSolidResistances, 10)
        ' The list box height can change on refresh, so HidePanel is moved to sit 3 pixels below
        ' its new bottom edge.
        Me.HidePanel.Top = NameListBox.Top + NameListBox.Height + 3
    End Sub

    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged

        Try

            If ModifyRadioButton.Checked Then
                Call RefreshListBox()
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible() = False
                ListPanel.Visible = True
                Me.btnApplyProps.Visible = True
                Me.btnApplySolids.Visible = True

                Me.ApplyButton.Visible = False
                ' Close is centred in the bottom panel: a 300 wide panel and an 80 wide button
                ' give 150 - 40 = 110.
                CloseButton.Left = Me.BottomPanel.Width / 2 - CloseButton.Width / 2
            Else
                ListPanel.Visible = False
                NamePanel.Visible() = True
                ' Returning to create mode proposes a fresh name rather than keeping whichever
                ' entry was last shown.
                newName(NameTextBox.Text)
                Me.btnApplyProps.Visible = False
                Me.btnApplySolids.Visible = False
                ' Close moves back to sit 3 pixels right of the Apply button, which is visible
                ' again.
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                Me.ApplyButton.Visible = True
            End If

            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim deletestring As String = ""
            ' Each selected item becomes a "[TypeName Name]" token using its runtime class name,
            ' so "[T A][T B]" is built in reverse selection order and deleted in one call.
            For i As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim bTmp As GlbBC.BC = NameListBox.SelectedItems(i)
                deletestring &= "[" & bTmp.GetType.Name() & " " & bTmp.Name & "]"
            Next
            Dim bcConv As New BCConvection.Convection
            bcConv.delete_BCs(deletestring)

            Call RefreshListBox()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' SelectedItem is only the first selected entry, so with several selected the controls
            ' show that one.
            If isRefreshing OrElse Me.NameListBox.SelectedItem Is Nothing Then
                Exit Sub
            End If

            Dim selSolRes As BCResistSolid.SolidResistance = DirectCast(Me.NameListBox.SelectedItem, BCResistSolid.SolidResistance)
            Me.NameTextBox.Text = selSolRes.Name
            Me.txtMainSolid.Text = selSolRes.solidMain.Name
            Me.HideCheckBox.Checked = selSolRes.Hidden
            ' Setting these check boxes raises their CheckedChanged handlers, which write the
            ' values back to the selected entries.
            Me.IncludeCheckBox.Checked = selSolRes.Include

            Me.cbomat.Text = selSolRes.mat.Name
            Me.txtThickness.Text = selSolRes.thickness

            Me.chkResistToFluid.Checked = selSolRes.includeResToFluid
            Me.chkResistToAllSolids.Checked = selSolRes.resistanceToAllSolids

            ' The direction boxes are loaded only for all-solids resistances; then only the main
            ' solid is drawn, and txtSolids keeps its previous text.
            If selSolRes.resistanceToAllSolids Then
                'Resist to all solids
                chkXneg.Checked = selSolRes.resistXNeg
                chkXPos.Checked = selSolRes.resistXPos
                chkYneg.Checked = selSolRes.resistYNeg
                chkYPos.Checked = selSolRes.resistYPos
                chkZNeg.Checked = selSolRes.resistZNeg
                chkZPos.Checked = selSolRes.resistZPos

                GlbDrawE.CurrentGeometry.Clear()
                GlbDrawE.CurrentGeometry.Add(selSolRes.solidMain)
            Else
                'Resist to listed solids
                GlbDrawE.CurrentGeometry.Clear()
                For Each sol As GlbGeom.Solid In selSolRes.solids
                    GlbDrawE.CurrentGeometry.Add(sol)
                Next
                ' In listed-solids mode, the text box is rebuilt from CurrentGeometry joined by
                ' spaces, so it matches the solids just added.
                Me.txtSolids.Text = User.getStringOfList(GlbDrawE.CurrentGeometry, " ")
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formSolResist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            User.UpdateMaterialBox(cbomat)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            ' Works only in Modify mode and only with a selection.
            If NameListBox.SelectedItems.Count = 0 Then Exit Sub
            Dim change As Boolean = False

            If ModifyRadioButton.Checked Then
                Dim nameString As String = ""
                For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                    Dim selSolRes As BCResistSolid.SolidResistance = NameListBox.SelectedItems(i)
                    ' The modify call is made only when at least one selected entry differs from
                    ' the box. When the box was just loaded from a single selection, its value
                    ' already matches and nothing is written.
                    If selSolRes.Include <> IncludeCheckBox.Checked Then
                        change = True
                    End If
                    nameString &= "[SolidResistance " & selSolRes.Name & "]"
                Next
                If change Then
                    Dim newSolRes As New BCResistSolid.SolidResistance
                    newSolRes.modify_BCs_include(nameString, IncludeCheckBox.Checked)
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub HideCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            ' An empty list text means no selection. Unlike Include, there is no difference check,
            ' so loading a selection that changes the box also rewrites that entry's hidden flag
            ' and redraws.
            If NameListBox.Text = "" Then Exit Sub
            Dim nameString As String = ""
            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim selSolRes As BCResistSolid.SolidResistance = NameListBox.SelectedItems(i)
                nameString &= "[SolidResistance " & selSolRes.Name & "]"
            Next

            Dim newSolRes1 As New BCResistSolid.SolidResistance
            newSolRes1.modify_BCs_hidden(nameString, HideCheckBox.Checked)

            ' Redraws every 2D window so the hidden state shows at once.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim hideall As String = ""
            ' Applies to every stored solid resistance, not just the selected ones. An empty
            ' dictionary still sends an empty string.
            For Each solres As BCResistSolid.SolidResistance In EMod.BCSolidResistances.Values
                hideall &= "[SolidResistance " & solres.Name & "]"
            Next

            Dim newSolRes1 As New BCResistSolid.SolidResistance
            newSolRes1.modify_BCs_hidden(hideall, HideAllCheckBox.Checked)

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub btnApplyProps_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyProps.Click
        Try
            If NameListBox.SelectedItem Is Nothing Then
                ' The throw sends the message through the same PrintErr path as other errors.
                Throw New Exception("No Resistances Selected")
            End If
            Dim sr As BCResistSolid.SolidResistance = NameListBox.SelectedItem
            Dim solres As String = ""

            Dim srItem As BCResistSolid.SolidResistance
            For Each srItem In NameListBox.SelectedItems
                ' Names are joined with a trailing space, for example "SolRes_1 SolRes_3 ". The
                ' method is called on the first selected entry, but it receives every selected
                ' name.
                solres &= srItem.Name & " "
            Next

            sr.modify_interface(solres, Me.cbomat.Text, Me.txtThickness.Text, Me.chkResistToFluid.Checked)
            User.resetTextBoxSelection()
            User.UpdateMaterialBox(Me.cbomat)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub btnApplySolids_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplySolids.Click
        Try
            If NameListBox.SelectedItem Is Nothing Then
                Throw New Exception("No Resistances Selected")
            End If

            Dim sr As BCResistSolid.SolidResistance = NameListBox.SelectedItem
            Dim solres As String = ""

            For Each srItem As BCResistSolid.SolidResistance In NameListBox.SelectedItems
                solres &= srItem.Name & " "
            Next

            Dim solids As String = ""

            solids = User.getStringFromMLTextBox(txtSolids)

            Dim resToAllSolids As Boolean = chkResistToAllSolids.Checked
            Dim resXPos As Boolean = chkXPos.Checked
            Dim resXNeg As Boolean = chkXneg.Checked
            Dim resYPos As Boolean = chkYPos.Checked
            Dim resYNeg As Boolean = chkYneg.Checked
            Dim resZPos As Boolean = chkZPos.Checked
            Dim resZNeg As Boolean = chkZNeg.Checked

            ' Main solid, resisting solids and direction flags come from the current controls, so
            ' the same values are applied to every selected entry.
            sr.modify_solids(solres, txtMainSolid.Text, solids, resToAllSolids, resXPos, resXNeg, resYPos, resYNeg, resZPos, resZNeg)
            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub txtMainSolid_Click(sender As Object, e As EventArgs) Handles txtMainSolid.Click
        'UPDATE SELECTION TO SOLIDS IN MAIN

        Try
            SelectionInMain = True
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub txtSolids_Click(sender As Object, e As EventArgs) Handles txtSolids.Click
        'UPDATE SELECTION TO RESISTANCE SOLIDS
        Try
            SelectionInMain = False
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub formSolResist_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Try
            ' The main window is switched to object and solid selection with its object panel
            ' hidden. This runs on every VisibleChanged event, both when the form is shown and
            ' when it is hidden, because Visible is not checked.
            MDI3D.ObjectRadioButton.Checked = True
            MDI3D.SolidRadioButton.Checked = True
            MDI3D.ObjectPanel.Hide()

            'Update the materials lists only when making the form visible
            User.UpdateMaterialBox(cbomat)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub chkResistToAllSolids_CheckedChanged(sender As Object, e As EventArgs) Handles chkResistToAllSolids.CheckedChanged
        Try
            ' The direction panel and the listed-solids panel are never both shown, so each mode
            ' shows only its own inputs.
            pnlResistDirs.Visible = chkResistToAllSolids.Checked
            pnlResSolids.Visible = Not chkResistToAllSolids.Checked

            If chkResistToAllSolids.Checked Then
                ' With the listed-solids panel hidden, selection is pointed back at the main-solid
                ' box.
                SelectionInMain = True
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
