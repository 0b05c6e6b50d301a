''' <summary>
''' Chooses what the geometry is coloured by. The colours themselves are edited on formColorKey,
''' formColorMaterial, formColorPart and formColorAssembly.
''' </summary>
Public Class formColor
    Inherits ControlTemplate

    ''' <summary>
    ''' The value is stored in the model file as a Byte (GlbXML), so the order must not change.
    ''' </summary>
    Public Enum ColorByEnum
        Solid
        Material
        Part
        Assembly
    End Enum

    Private Sub formColor_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                Select Case GlbDrawE.Color_Type()
                    Case ColorByEnum.Material : MaterialRadioButton.Checked = True
                    Case ColorByEnum.Part : PartRadioButton.Checked = True
                    Case ColorByEnum.Assembly : AssemblyRadioButton.Checked = True
                    Case Else : SolidRadioButton.Checked = True
                End Select
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim colorBy As ColorByEnum = ColorByEnum.Solid
            If MaterialRadioButton.Checked Then
                colorBy = ColorByEnum.Material
            ElseIf PartRadioButton.Checked Then
                colorBy = ColorByEnum.Part
            ElseIf AssemblyRadioButton.Checked Then
                colorBy = ColorByEnum.Assembly
            End If
            ' The type is set before the redraw so the redraw uses it.
            GlbDrawE.SetColorType(colorBy, True)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmColor)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
