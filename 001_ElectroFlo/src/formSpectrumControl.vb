''' <summary>
''' Edits the color scheme and color count of the shared frmColorKey form. Showing or hiding the
''' panel loads the key's current settings into the controls, and Apply writes them back and redraws
''' the spectrum and results. Apply and Reset use frmColorKey without creating it, so they rely on
''' the visibility handler having run first. Every handler reports errors through User.PrintErr
''' rather than throwing.
''' </summary>
Public Class formSpectrumControl
    Inherits ControlTemplate

    Private Sub formSpectrumControl_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If frmColorKey Is Nothing Then InitializeForm(frmColorKey, FormEnum.ColorKey)
            NumberColorsTextBox.Text = frmColorKey.NumColors
            ' Combo index 1 stands for the Delphi spectrum and index 0 for any other scheme.
            If frmColorKey.blnDelphiSpectrum = True Then
                ColorSchemeComboBox.SelectedIndex = 1
            Else
                ColorSchemeComboBox.SelectedIndex = 0
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            If ColorSchemeComboBox.SelectedIndex = 0 Then
                frmColorKey.blnDelphiSpectrum = False
            ElseIf ColorSchemeComboBox.SelectedIndex = 1 Then
                frmColorKey.blnDelphiSpectrum = True
            End If
            ' Non-numeric text throws here after the scheme flag is already set, so the redraw
            ' below is skipped.
            frmColorKey.NumColors = NumberColorsTextBox.Text
            frmColorKey.DisplaySpectrum()
            frmResults.DrawAll()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetColorsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetColorsButton.Click
        Try
            ' Reset does not redraw, so the 64 colors appear only after the next Apply.
            NumberColorsTextBox.Text = 64
            frmColorKey.NumColors = 64
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmSpectrumControl)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
