''' <summary>
''' Edits correlations kept either in the library list GlbModelE.GlbCorrels or in the model
''' dictionary GlbModelE.EMod.BCCorrels_Model, chosen by the constructor's Library flag. The
''' constructor fills cbocorrel from that source and calls NewCorrelSettings or
''' ModifyCorrelSettings; these share the mode state held in NewCorr and the CreateButton caption.
''' Picking an entry in cbocorrel copies its type and constants into the option controls and text
''' boxes. Those check changes then drive the handlers that show, hide and stack the Natural and
''' Forced group boxes. ApplyButton turns the checked options into an ECorrelType and creates or
''' modifies a model correlation, while AddButton passes a library correlation's values to a new
''' Correlation.
''' </summary>
Public Class formCorr
    ''' <summary>
    ''' Mode flag read by ApplyButton_Click: 1 makes Apply create a new correlation, 0 makes it
    ''' modify the one selected in cbocorrel.
    ''' </summary>
    Public NewCorr As Byte = 0

    Private Sub newName(ByRef name_ As String)
        ' A returned index of 3 gives "Correl_3". Callers pass NameTextBox.Text ByRef; because it
        ' is a property, Visual Basic copies the new value back into the text box after the call.
        name_ = "Correl_" & GlbDefinition.User.getNextNameIndexDict("Correl_", GlbModelE.EMod.BCCorrels_Model)
    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try
            ' The caption doubles as the mode indicator and must equal the string
            ' ModifyCorrelSettings writes, or clicks would never reach NewCorrelSettings.
            If CreateButton.Text = "Create New Correlation" Then
                NewCorrelSettings()
            Else
                ModifyCorrelSettings()
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Create mode locks the combo and the delete button and proposes a fresh name. The caption
    ''' change makes the next CreateButton click return to modify mode.
    ''' </summary>
    Private Sub NewCorrelSettings()
        cbocorrel.Enabled = False
        CreateButton.Text = "Modify Correlation"

        DeleteButton.Enabled = False
        newName(NameTextBox.Text)
        NewCorr = 1
    End Sub
    ''' <summary>
    ''' Reverses NewCorrelSettings, but NameTextBox keeps whatever name was last proposed or typed.
    ''' </summary>
    Private Sub ModifyCorrelSettings()
        cbocorrel.Enabled = True
        CreateButton.Text = "Create New Correlation"

        DeleteButton.Enabled = True
        NewCorr = 0
    End Sub

    ''' <summary>
    ''' Deletes the model correlation selected in cbocorrel (the button is enabled only for model
    ''' correlations).
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim correl As GlbBC.Correlation = CType(cbocorrel.SelectedItem, GlbBC.Correlation)
            ' With nothing selected the click does nothing.
            If correl Is Nothing Then Exit Sub
            ' The combo entry is removed only after delete_correlation returns, so a throw leaves
            ' the list as it was.
            correl.delete_correlation(correl.Name)
            cbocorrel.Items.Remove(correl)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Try
            Me.Close()
            ' Close runs first, and the form is then put back into modify mode, so NewCorr reads 0
            ' afterwards.
            ModifyCorrelSettings()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' Stays ECorrelType.NULL when none of the three radio buttons is checked, and is then
            ' passed on as is.
            Dim [type] As Byte = ECorrelType.NULL

            If (NaturalRadioButton.Checked) Then
                [type] = ECorrelType.Natural
            ElseIf (ForcedRadioButton.Checked) Then
                [type] = ECorrelType.Forced
            ElseIf (GeneralRadioButton.Checked) Then
                ' General mode maps the check boxes: both give NatForc, only Natural gives GenNat,
                ' only Forced gives GenForc.
                If (NaturalCheckBox.Checked And ForcedCheckBox.Checked) Then
                    [type] = ECorrelType.NatForc
                ElseIf (NaturalCheckBox.Checked) Then
                    [type] = ECorrelType.GenNat
                ElseIf (ForcedCheckBox.Checked) Then
                    [type] = ECorrelType.GenForc
                Else
                    ' With neither box checked the catch reports this, and Close is skipped, so
                    ' the form stays open.
                    Throw New Exception("No type specified")
                End If
            End If

            If NewCorr = 1 Then
                Dim correl As New GlbBC.Correlation
                ' All fourteen constants and n are passed as raw text whatever the type, so hidden
                ' boxes still contribute their contents.
                correl.create_correlation(NameTextBox.Text, [type], natC0TextBox.Text, natc1TextBox.Text, natc2TextBox.Text, natc3TextBox.Text, natc4TextBox.Text, natc5TextBox.Text, natc6TextBox.Text, forc0TextBox.Text, forc1TextBox.Text, forc2TextBox.Text, forc3TextBox.Text, forc4TextBox.Text, forc5TextBox.Text, forc6TextBox.Text, nTextBox.Text)
                ' The combo is rebuilt from the model dictionary so it lists the new entry.
                cbocorrel.Items.Clear()
                For Each correlll_ As GlbBC.Correlation In GlbModelE.EMod.BCCorrels_Model.Values
                    cbocorrel.Items.Add(correlll_)
                Next
            Else
                ' An empty combo text is rejected before SelectedItem is used.
                If cbocorrel.Text = "" Then Throw New Exception("No Correlation selected to modify")
                Dim correl As GlbBC.Correlation = cbocorrel.SelectedItem
                ' The old name comes from the selected object and the new name from NameTextBox.
                correl.modify_correlation_model(correl.Name, NameTextBox.Text, [type], natC0TextBox.Text, natc1TextBox.Text, natc2TextBox.Text, natc3TextBox.Text, natc4TextBox.Text, natc5TextBox.Text, natc6TextBox.Text, forc0TextBox.Text, forc1TextBox.Text, forc2TextBox.Text, forc3TextBox.Text, forc4TextBox.Text, forc5TextBox.Text, forc6TextBox.Text, nTextBox.Text)
            End If

            ' Reached only when the create or modify call did not throw.
            Me.Close()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub NaturalRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NaturalRadioButton.CheckedChanged
        Try

            ' Acts only for the button that became checked; the event raised for the button being
            ' cleared falls through.
            If NaturalRadioButton.Checked Then
                NatLabel.Visible = True
                ForLabel.Visible = False
                GenLabel.Visible = False
                nPanel.Visible = False

                NaturalCheckBox.Enabled = False
                ForcedCheckBox.Enabled = False

                NatruralGroupBox.Visible = True
                ' NatPanel is disabled here, and loading a Natural correlation fills only natC0
                ' and natC1.
                NatPanel.Enabled = False
                NatruralGroupBox.Top = 0
                ForcedGroupBox.Visible = False

            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ForcedRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ForcedRadioButton.CheckedChanged
        Try
            ' Mirrors Natural mode: the forced group takes Top 0, and loading a Forced correlation
            ' fills only forC0 to forC2.
            If ForcedRadioButton.Checked Then
                ForcedGroupBox.Visible = True
                ForLabel.Visible = True
                NatLabel.Visible = False
                GenLabel.Visible = False
                nPanel.Visible = False

                NaturalCheckBox.Enabled = False
                ForcedCheckBox.Enabled = False

                ForcedGroupBox.Top = 0
                NatruralGroupBox.Visible = False
                ForPanel.Enabled = False

            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' This sets visibility and position, and re-enables NatPanel and ForPanel, which the Natural
    ''' and Forced radio buttons disable.
    ''' </summary>
    Private Sub GeneralRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GeneralRadioButton.CheckedChanged
        Try
            If GeneralRadioButton.Checked Then
                GenLabel.Visible = True
                NatLabel.Visible = False
                ForLabel.Visible = False

                NaturalCheckBox.Enabled = True
                ForcedCheckBox.Enabled = True
                NatPanel.Enabled = True
                ForPanel.Enabled = True

                ' With both boxes checked, the forced group is stacked 3 pixels below the natural
                ' one; a natural group at Top 0 with Height 120 puts it at 123.
                If NaturalCheckBox.Checked And ForcedCheckBox.Checked Then
                    nPanel.Visible = True
                    ForcedGroupBox.Top = NatruralGroupBox.Top + NatruralGroupBox.Height + 3
                    ForcedGroupBox.Visible = True
                    NatruralGroupBox.Visible = True
                ElseIf NaturalCheckBox.Checked Then
                    NatruralGroupBox.Visible = True
                    ForcedGroupBox.Visible = False
                ElseIf ForcedCheckBox.Checked Then
                    ForcedGroupBox.Top = 0
                    ForcedGroupBox.Visible = True
                    NatruralGroupBox.Visible = False

                Else
                    NatruralGroupBox.Visible = False
                    ForcedGroupBox.Visible = False
                End If
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub NaturalCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NaturalCheckBox.CheckedChanged
        Try

            ' The check boxes can change after General is chosen, including from
            ' cbocorrel_SelectedIndexChanged, so each one redoes the layout.
            If NaturalCheckBox.Checked Then
                NatruralGroupBox.Visible = True
                NatPanel.Enabled = True
                If ForcedCheckBox.Checked Then

                    ForcedGroupBox.Top = NatruralGroupBox.Top + NatruralGroupBox.Height + 3
                    nPanel.Visible = True

                    ' ConstantsPanel and BottomPanel are re-stacked with the same 3 pixel gap used
                    ' in formCorr_Load.
                    ConstantsPanel.Top = EquatPanel.Top + EquatPanel.Height + 3
                    BottomPanel.Top = ConstantsPanel.Top + ConstantsPanel.Height + 3
                End If
            Else
                nPanel.Visible = False
                NatruralGroupBox.Visible = False
                If ForcedCheckBox.Checked Then
                    ' With Natural cleared, the forced group moves up to the top slot.
                    ForcedGroupBox.Top = 0
                    ConstantsPanel.Top = EquatPanel.Top + EquatPanel.Height + 3
                    BottomPanel.Top = ConstantsPanel.Top + ConstantsPanel.Height + 3
                End If
            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub ForcedCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ForcedCheckBox.CheckedChanged
        Try
            ' Same layout as NaturalCheckBox_CheckedChanged with the roles swapped. Clearing
            ' Forced moves nothing, because the natural group sits above it.
            If ForcedCheckBox.Checked Then
                ForcedGroupBox.Visible = True
                ForPanel.Enabled = True
                If NaturalCheckBox.Checked Then
                    nPanel.Visible = True
                    ForcedGroupBox.Top = NatruralGroupBox.Top + NatruralGroupBox.Height + 3
                    ConstantsPanel.Top = EquatPanel.Top + EquatPanel.Height + 3
                    BottomPanel.Top = ConstantsPanel.Top + ConstantsPanel.Height + 3
                Else
                    ForcedGroupBox.Top = 0
                    ConstantsPanel.Top = EquatPanel.Top + EquatPanel.Height + 3
                    BottomPanel.Top = ConstantsPanel.Top + ConstantsPanel.Height + 3
                End If
            Else
                nPanel.Visible = False
                ForcedGroupBox.Visible = False
                If NaturalCheckBox.Checked Then
                    ConstantsPanel.Top = EquatPanel.Top + EquatPanel.Height + 3
                    BottomPanel.Top = ConstantsPanel.Top + ConstantsPanel.Height + 3
                End If
            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formCorr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each panel sits 3 pixels below the one above. EquatPanel at Top 10 with Height 50
            ' puts ConstantsPanel at 63, and a ConstantsPanel Height of 200 then puts BottomPanel
            ' at 266.
            ConstantsPanel.Top = EquatPanel.Top + EquatPanel.Height + 3
            BottomPanel.Top = ConstantsPanel.Top + ConstantsPanel.Height + 3

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub
    Private Sub cbocorrel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbocorrel.SelectedIndexChanged
        Try
            ' Nothing to load when the selection is cleared.
            If cbocorrel.SelectedIndex = -1 Then Exit Sub
            Dim correl As GlbBC.Correlation = cbocorrel.SelectedItem
            NameTextBox.Text = correl.Name

            ' CheckedChanged fires only when a value changes, so every option is cleared first.
            ' Setting them to True below then always runs the layout handlers, even when the type
            ' is unchanged.
            NaturalRadioButton.Checked = False
            ForcedRadioButton.Checked = False
            GeneralRadioButton.Checked = False

            NaturalCheckBox.Checked = False
            ForcedCheckBox.Checked = False

            ' Text boxes outside the chosen type are left untouched and keep their previous
            ' contents.
            Select Case correl.Type
                Case ECorrelType.Natural

                    NaturalRadioButton.Checked = True

                    natC0TextBox.Text = correl.natC0
                    natc1TextBox.Text = correl.natC1


                Case ECorrelType.Forced

                    ForcedRadioButton.Checked = True

                    forc0TextBox.Text = correl.forC0
                    forc1TextBox.Text = correl.forC1
                    forc2TextBox.Text = correl.forC2


                Case ECorrelType.GenNat

                    ' General is checked while both boxes are clear, which hides both groups; the
                    ' check box handler then shows the natural group.
                    GeneralRadioButton.Checked = True
                    NaturalCheckBox.Checked = True

                    natC0TextBox.Text = correl.natC0
                    natc1TextBox.Text = correl.natC1
                    natc2TextBox.Text = correl.natC2
                    natc3TextBox.Text = correl.natC3
                    natc4TextBox.Text = correl.natC4
                    natc5TextBox.Text = correl.natC5
                    natc6TextBox.Text = correl.natC6

                Case ECorrelType.GenForc

                    GeneralRadioButton.Checked = True
                    ForcedCheckBox.Checked = True

                    forc0TextBox.Text = correl.forC0
                    forc1TextBox.Text = correl.forC1
                    forc2TextBox.Text = correl.forC2
                    forc3TextBox.Text = correl.forC3
                    forc4TextBox.Text = correl.forC4
                    forc5TextBox.Text = correl.forC5
                    forc6TextBox.Text = correl.forC6

                Case ECorrelType.NatForc
                    GeneralRadioButton.Checked = True
                    NaturalCheckBox.Checked = True
                    ' Forced is checked after Natural, so ForcedCheckBox_CheckedChanged sees
                    ' Natural set and stacks the forced group below it.
                    ForcedCheckBox.Checked = True

                    natC0TextBox.Text = correl.natC0
                    natc1TextBox.Text = correl.natC1
                    natc2TextBox.Text = correl.natC2
                    natc3TextBox.Text = correl.natC3
                    natc4TextBox.Text = correl.natC4
                    natc5TextBox.Text = correl.natC5
                    natc6TextBox.Text = correl.natC6

                    forc0TextBox.Text = correl.forC0
                    forc1TextBox.Text = correl.forC1
                    forc2TextBox.Text = correl.forC2
                    forc3TextBox.Text = correl.forC3
                    forc4TextBox.Text = correl.forC4
                    forc5TextBox.Text = correl.forC5
                    forc6TextBox.Text = correl.forC6

                    ' n is loaded only for NatForc, the one type that shows nPanel.
                    nTextBox.Text = correl.n

                Case Else
                    ' Any other type, NULL included, is reported after the name and options have
                    ' already been changed.
                    Throw New Exception("invalid type")

            End Select
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub


    Public Sub New(ByVal Library As Boolean, Optional ByVal CorrName As String = "")
        MyBase.New()

        InitializeComponent()
        ' A TabControl.Left of 400 and a form Width of 300 give Left 97, which places the form 3
        ' pixels left of the tab control.
        Me.Left = MDI3D.TabControl.Left - Me.Width - 3
        Me.Top = MDI3D.TabControl.Top

        If Library Then
            cbocorrel.Items.Clear()
            For Each correlll_ As GlbBC.Correlation In GlbModelE.GlbCorrels

                cbocorrel.Items.Add(correlll_)
            Next
            If CorrName = "" Then

                NewCorrelSettings()
                ' NewCorrelSettings locked the combo, but it is re-enabled here so library entries
                ' stay selectable.
                cbocorrel.Enabled = True
                Me.Text = "Create Library Correlation"

            Else

                ModifyCorrelSettings()

                ' Selecting raises cbocorrel_SelectedIndexChanged, which loads the values. An
                ' unknown name leaves nothing selected.
                If GlbDefinition.User.ObjectExistsInList(CorrName, GlbModelE.GlbCorrels) Then

                    Dim correl As GlbBC.Correlation = GlbDefinition.User.getObjectFromList(CorrName, GlbModelE.GlbCorrels)
                    cbocorrel.SelectedItem = correl
                End If

                Me.Text = "Modify Library Correlation"
            End If
            ' In library mode only AddButton stays active.
            CreateButton.Enabled = False
            ApplyButton.Enabled = False
            DeleteButton.Enabled = False
            AddButton.Enabled = True

        Else
            cbocorrel.Items.Clear()
            ' DeleteButton keeps the state set by NewCorrelSettings or ModifyCorrelSettings.
            For Each correlll_ As GlbBC.Correlation In GlbModelE.EMod.BCCorrels_Model.Values
                cbocorrel.Items.Add(correlll_)
            Next
            If CorrName = "" Then

                NewCorrelSettings()
                Me.Text = "Create Model Correlation"

            Else
                ModifyCorrelSettings()
                If GlbModelE.EMod.BCCorrels_Model.ContainsKey(CorrName) Then

                    cbocorrel.SelectedItem = GlbModelE.EMod.BCCorrels_Model(CorrName)
                End If

                Me.Text = "Modify Model Correlation"
            End If
            CreateButton.Enabled = True
            ApplyButton.Enabled = True
            AddButton.Enabled = False
        End If


    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Try
            Dim sel As GlbBC.Correlation = cbocorrel.SelectedItem

            ' A name already in the model dictionary is refused before anything is created. With
            ' nothing selected, sel.Name throws, and the message box shows that error.
            If GlbModelE.EMod.BCCorrels_Model.ContainsKey(sel.Name) Then Throw New Exception("Name already used in Model Library")
            Dim newCorrel As New GlbBC.Correlation
            ' Every field of the selection, including its type and n, is passed unchanged.
            newCorrel.create_correlation(sel.Name, sel.Type, sel.natC0, sel.natC1, sel.natC2, sel.natC3, sel.natC4, sel.natC5, sel.natC6, sel.forC0, sel.forC1, sel.forC2, sel.forC3, sel.forC4, sel.forC5, sel.forC6, sel.n)
        Catch ex As Exception
            ' Errors here go to a message box rather than to PrintErr.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
