Option Strict On
Public Class formPrefs
    'Saved the GUI settings to the preferences object
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Try
            'Save this to the settings
            Save()
            ' Save() must run first so the persisted object holds the current checkbox values
            ' rather than the old ones.
            prefs.Save()
            MsgBox("Preferences saved permanently")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    'If we are showing this form then we read the preferences and show them in the check boxes
    Private Sub formPrefs_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            'Set GUi
            If Me.Visible Then
                ' Controls are reloaded every time the panel becomes visible, so unapplied edits
                ' are lost when it is hidden.
                MouseHighlightCheckBox.Checked = prefs.MouseOverHighlight
                If prefs.GUImode = Preferences.guiModeEnum.Expert Then
                    ExpertRadioButton.Checked = True
                ElseIf prefs.GUImode = Preferences.guiModeEnum.Standard Then
                    StandardRadioButton.Checked = True
                Else
                    WizardRadioButton.Checked = True
                End If
                OpenSolidFormCheckBox.Checked = prefs.OpenSolidFormOnClick
                OpenBlockFormCheckBox.Checked = prefs.OpenBlockFormOnClick
                ListviewColorItemsCheckBox.Checked = prefs.ColorListviewItems
                AutoUpdate3DCheckBox.Checked = prefs.AutoUpdate3D
                Dock3DCheckBox.Checked = prefs.Dock3D
                DockListViewCheckBox.Checked = prefs.DockListView
                PopUpMessagesCheckBox.Checked = prefs.PopUpMessages
                ParaviewLoc_TB.Text = prefs.ParaviewLocation
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    'Closes this preferences tab
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            'Close this tab
            RemoveTab(TabFrmPrefs)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    'Just save so this session has the preferences
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            ' This only updates the in-memory preferences. Restarting drops them unless Save
            ' Global Preferences is used.
            Save()
            MsgBox("Preferences saved for this session")
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    'Updates the preferences object with GUI information
    Public Sub Save()
        prefs.MouseOverHighlight = MouseHighlightCheckBox.Checked
        If ExpertRadioButton.Checked Then
            prefs.GUImode = Preferences.guiModeEnum.Expert
        ElseIf StandardRadioButton.Checked Then
            prefs.GUImode = Preferences.guiModeEnum.Standard
        Else
            ' Test the old mode before overwriting it, so the wizard opens only when switching
            ' into Wizard mode. This branch also covers the case where no radio button is checked.
            If prefs.GUImode <> Preferences.guiModeEnum.Wizard Then My.Forms.MDI3D.ShowWizard()
            prefs.GUImode = Preferences.guiModeEnum.Wizard
        End If
        prefs.OpenSolidFormOnClick = OpenSolidFormCheckBox.Checked
        prefs.OpenBlockFormOnClick = OpenBlockFormCheckBox.Checked
        prefs.ColorListviewItems = ListviewColorItemsCheckBox.Checked
        prefs.AutoUpdate3D = AutoUpdate3DCheckBox.Checked

        'See if 3D form exists and looks for changes in docking state
        If prefs.Dock3D <> Dock3DCheckBox.Checked AndAlso
            frmDraw3D IsNot Nothing Then
            Try
                'Undock to a new window or have the MDI window show it
                EUtil.undock3d(Not Dock3DCheckBox.Checked)
            Catch ex As Exception

            End Try
        End If
        ' Compare against the old value before assigning it. The preference is stored even when no
        ' 3D form exists or undocking throws, so it then takes effect the next time docking is
        ' applied.
        prefs.Dock3D = Dock3DCheckBox.Checked

        'See if listview exists and looks for changes in docking state
        If prefs.DockListView <> DockListViewCheckBox.Checked AndAlso
            frmListview IsNot Nothing Then
            Try
                'Either undock to a new window or have the global window show it
                EUtil.docklistview(DockListViewCheckBox.Checked)
            Catch ex As Exception

            End Try
        End If
        ' Same order as the 3D window. docklistview gets the checkbox value directly, while
        ' undock3d gets its inverse.
        prefs.DockListView = DockListViewCheckBox.Checked

        'Save popup messages setting
        prefs.PopUpMessages = PopUpMessagesCheckBox.Checked

        'Save the determined paraview location
        prefs.ParaviewLocation = ParaviewLoc_TB.Text
    End Sub


End Class
