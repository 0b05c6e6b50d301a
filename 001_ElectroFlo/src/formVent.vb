' Form for creating, editing, hiding, including and deleting vent boundary conditions in the
' model. In create mode, ApplyButton checks the open ratio, builds one new vent from the fields,
' then proposes the next default name. In modify mode, a list selection loads the first selected
' vent into the fields and highlights every selected vent. btnApplyRegion and btnApplyData then
' write edits back to the selection. GeomSwitchPanels swaps the region and association panels and
' moves btnApplyRegion to match. Option Strict Off lets list items be assigned to typed variables
' without explicit casts.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Public Class formVent
    Inherits ControlTemplate
    ''' <summary>
    ''' Set only while VisibleChanged rebuilds the list, so the selection events raised by that
    ''' rebuild do not reload the fields or redraw highlights.
    ''' </summary>
    Private isRefreshing As Boolean = False

    ''' <summary>
    ''' ByRef lets callers pass NameTextBox.Text directly; VB copies the new value back into the
    ''' property after the call.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        ' The suffix comes from getNextNameIndexDict over the vent dictionary, so an index of 3
        ' yields "Vent_3".
        name_ = "Vent_" & GlbDefinition.User.getNextNameIndexDict("Vent_", GlbModelE.EMod.BCVents)
    End Sub

    Public Sub RefreshListBox()
        'refreshes list of vents
        GlbDefinition.User.RefreshListboxDict(Me.NameListBox, GlbModelE.EMod.BCVents)
        ' Keeps HidePanel 3 pixels below the list box, so it follows the list's current height.
        Me.HidePanel.Top = Me.NameListBox.Top + Me.NameListBox.Height + 3
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim assoc As String
            Dim surfsol As String

            'open ratio
            Dim ratio As Single
            ' IsNumeric runs before CSng so bad text gets a readable message instead of a cast
            ' exception: "0.5" passes, "1.2" fails the range check, "abc" fails here. Only the raw
            ' text, not ratio, is passed on to create_vent.
            If IsNumeric(Me.txtOpenRatio.Text) Then
                ratio = CSng(Me.txtOpenRatio.Text)
                If ratio < 0 OrElse ratio > 1 Then
                    Throw New Exception("Open Ratio must be between 0 and 1 (0 = completely obstructed, 1 = no obstruction)")
                End If
            Else
                Throw New Exception("Open Ratio must be numeric value between 0 and 1 (0 = completely obstructed, 1 = no obstruction)")
            End If

            ' "0" means associated with geometry and "1" means a specified region, which matches
            ' the PlaneSW = 1 test used when a vent is loaded.
            If Me.AssocRadioButton.Checked Then
                assoc = "0"
            Else
                assoc = "1"
            End If
            surfsol = "[" & Me.SurfSolTextBox.Text & "]"


            Dim tempVent As New BCVent.Vent
            ' Coordinates, open ratio and loss coefficient are passed as text, so create_vent does
            ' the number conversion; the direction is the combo box index.
            tempVent.create_vent(Me.NameTextBox.Text, Me.X1Textbox.Text, Me.Y1Textbox.Text, Me.Z1Textbox.Text, Me.X2TextBox.Text, Me.Y2Textbox.Text, Me.Z2Textbox.Text, assoc, surfsol, cbodir.SelectedIndex, True, Me.txtOpenRatio.Text, Me.txtLossCoef.Text, "Fluid")

            ' Proposes a fresh default name, so pressing Apply again does not reuse the name just
            ' created.
            newName(Me.NameTextBox.Text)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try

    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim vents As String
            vents = ""

            ' Walks the selection from last to first, building one "[TypeName Name]" token per
            ' item. Selecting A then B gives "[Vent B][Vent A]", since GetType.Name of a Vent is
            ' "Vent".
            For index = Me.NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim bc As GlbBC.BC = Me.NameListBox.SelectedItems(index)
                vents = vents & "[" & bc.GetType.Name & " " & bc.Name & "]"
            Next

            Dim delVent As New BCVent.Vent
            delVent.delete_BCs(vents)

            ' Rebuilds the list so the deleted vents disappear, then redraws the model for the
            ' changed boundary conditions.
            RefreshListBox()
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change)

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            ' Modify mode puts the list panel where the name panel was, hides Apply, centres Close
            ' in the bottom panel and shows the two modify buttons and the include box; create
            ' mode reverses this and puts Close just right of Apply.
            If Me.ModifyRadioButton.Checked Then
                RefreshListBox()
                Me.ListPanel.Left = Me.NamePanel.Left
                Me.NamePanel.Visible = False
                Me.ListPanel.Visible = True
                Me.btnApplyData.Visible = True
                Me.btnApplyRegion.Visible = True
                Me.ApplyButton.Visible = False
                Me.CloseButton.Left = Me.BottomPanel.Width / 2 - Me.CloseButton.Width / 2
                Me.IncludeCheckBox.Visible = True
            Else
                Me.ListPanel.Visible = False
                Me.NamePanel.Visible = True
                ' Switching back to create mode proposes a new default name.
                newName(Me.NameTextBox.Text)
                btnApplyData.Visible = False
                btnApplyRegion.Visible = False
                Me.CloseButton.Left = Me.ApplyButton.Left + Me.ApplyButton.Width + 3
                Me.ApplyButton.Visible = True
                IncludeCheckBox.Visible = False
            End If
            ' Rerun so btnApplyRegion is placed under whichever geometry panel is showing after
            ' the layout change.
            GeomSwitchPanels()
            GlbDefinition.User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            If isRefreshing Then Exit Sub
            ' SelectedItem is the first selected vent; only it fills the fields, although the
            ' highlight loop below covers the whole selection.
            Dim vent As BCVent.Vent = Me.NameListBox.SelectedItem
            If vent Is Nothing Then Exit Sub
            NameTextBox.Text = vent.Name
            Me.cbodir.SelectedIndex = vent.Direction
            Me.HideCheckBox.Checked = vent.Hidden

            ' PlaneSW = 1 marks a vent defined by a region, so its user coordinates are shown;
            ' otherwise its blocks are shown as associated geometry.
            If vent.PlaneSW = 1 Then
                Me.RegionRadioButton.Checked = True
                Me.X1Textbox.Text = vent.X1user
                Me.Y1Textbox.Text = vent.Y1user
                Me.Z1Textbox.Text = vent.Z1user

                Me.X2TextBox.Text = vent.X2user
                Me.Y2Textbox.Text = vent.Y2user
                Me.Z2Textbox.Text = vent.Z2user
            Else
                Me.AssocRadioButton.Checked = True

                ' CurrentGeometry is cleared before refilling so blocks from the previous
                ' selection do not build up in the shown list.
                CurrentGeometry.Clear()
                For Each block In vent.Blocks
                    CurrentGeometry.Add(block)
                Next
                Me.SurfSolTextBox.Text = GlbDefinition.User.getStringOfList(CurrentGeometry)
            End If

            Me.IncludeCheckBox.Checked = vent.Include

            Me.txtOpenRatio.Text = vent.OpenRatio
            Me.txtLossCoef.Text = vent.LossCoefficient

            ' Clears old highlights first, so vents that were deselected stop being highlighted.
            GlbDrawE.Draw_Model(DrawEnum.Clear_Highlights)
            For Each item As BCVent.Vent In Me.NameListBox.SelectedItems()
                Draw_Vent(item, True)
            Next

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub formVent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.cbodir.SelectedIndex = 0 'added on 3.9.07 to fix error if cbodir starts with nothing selected
            GeomSwitchPanels()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub formVent_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                ' The flag is raised before RefreshListBox and lowered afterwards, so the rebuild
                ' does not run the selection handler.
                isRefreshing = True
                If Me.ModifyRadioButton.Checked Then
                    RefreshListBox()
                End If
                newName(Me.NameTextBox.Text)
            End If
            GlbDefinition.User.resetTextBoxSelection()
            isRefreshing = False
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged
        Try
            GeomSwitchPanels()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both geometry panels share one slot: the region panel takes the association panel's top.
    ''' btnApplyRegion always sits 3 pixels below the visible panel.
    ''' </summary>
    Private Sub GeomSwitchPanels()
        If Me.RegionRadioButton.Checked Then
            Me.SpecRegPanel.Visible = True
            Me.AssocPanel.Visible = False
            Me.SpecRegPanel.Top = Me.AssocPanel.Top
            Me.btnApplyRegion.Top = Me.SpecRegPanel.Top + Me.SpecRegPanel.Height + 3
        Else
            Me.SpecRegPanel.Visible = False
            Me.AssocPanel.Visible = True
            ' Association mode also sets the main window to block and object picking and hides its
            ' object panel, so picks fill the associated geometry.
            MDI3D.BlockRadioButton.Checked = True
            MDI3D.ObjectRadioButton.Checked = True
            MDI3D.ObjectPanel.Hide()
            Me.btnApplyRegion.Top = Me.AssocPanel.Top + Me.AssocPanel.Height + 3
        End If
    End Sub

    Private Sub btnApplyRegion_Click(sender As System.Object, e As System.EventArgs) Handles btnApplyRegion.Click
        Try
            Dim assoc As String
            Dim surfsol As String

            ' Uses the same assoc and bracketed geometry encoding as ApplyButton_Click.
            If Me.AssocRadioButton.Checked Then
                assoc = "0"
            Else
                assoc = "1"
            End If
            surfsol = "[" & Me.SurfSolTextBox.Text & "]"

            ' Each selected vent keeps its own name but gets the same coordinates, geometry and
            ' direction; open ratio and loss coefficient are left unchanged.
            For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                'Modify region
                Dim tempVent As BCVent.Vent = Me.NameListBox.SelectedItems(i)
                tempVent.modify_vent_plane(tempVent.Name, Me.X1Textbox.Text, Me.Y1Textbox.Text, Me.Z1Textbox.Text, Me.X2TextBox.Text, Me.Y2Textbox.Text, Me.Z2Textbox.Text, assoc, surfsol, Me.cbodir.SelectedIndex)
                'No need to modify parameters.

            Next

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub btnApplyData_Click(sender As System.Object, e As System.EventArgs) Handles btnApplyData.Click
        Try
            Dim vents As String
            vents = ""
            ' Builds space-separated names without brackets, last selected first, so A then B
            ' gives "B A " with a trailing space.
            For index = Me.NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim bc As GlbBC.BC = Me.NameListBox.SelectedItems(index)
                vents = vents & bc.Name & " "
            Next
            Dim bcObj As New BCVent.Vent
            Dim selVent As BCVent.Vent = Me.NameListBox.SelectedItem
            ' The call goes to the first selected vent, but the name string covers every selected
            ' vent, so all of them get the same open ratio and loss coefficient.
            selVent.modify_vents_data(vents, Me.txtOpenRatio.Text, Me.txtLossCoef.Text, "Fluid")
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub HideCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            ' Empty list text means nothing is selected, so there is nothing to hide.
            If Me.NameListBox.Text = "" Then Exit Sub
            Dim BCNames As String
            Dim SelVent As BCVent.Vent
            BCNames = ""
            For index = 0 To Me.NameListBox.SelectedItems.Count - 1
                SelVent = Me.NameListBox.SelectedItems(index)
                BCNames = BCNames + "[Vent " & SelVent.Name & "]"
            Next index

            Dim bcObj As New BCConvection.Convection
            ' The hidden flag is sent as "[Vent name]" tokens through a new Convection instance,
            ' and the redraw then shows the new visibility.
            bcObj.modify_BCs_hidden(BCNames, Me.HideCheckBox.Checked)

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change)

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub HideAllCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim BCNames As String
            Dim SelVent As BCVent.Vent
            BCNames = ""
            ' Goes through every vent in the model's vent dictionary, not just the selection.
            For Each SelVent In GlbModelE.EMod.BCVents.Values
                BCNames = BCNames + "[Vent " & SelVent.Name & "]"
            Next

            Dim bcObj As New BCConvection.Convection
            bcObj.modify_BCs_hidden(BCNames, Me.HideAllCheckBox.Checked)

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change)

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Closing removes this form's tab rather than closing a window.
            RemoveTab(TabFrmVent)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reset of the specified-region boxes that a pick fills. They are left empty, not at zero.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            X1Textbox.Text = ""
            X2TextBox.Text = ""
            Y1Textbox.Text = ""
            Y2Textbox.Text = ""
            Z1Textbox.Text = ""
            Z2Textbox.Text = ""
            GlbDefinition.User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub IncludeCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            ' With no selection there is nothing to update, which also covers changes made while
            ' the list is empty.
            If Me.NameListBox.SelectedItems.Count = 0 Then Exit Sub

            Dim change As Boolean = False

            ' In create mode the box is hidden, so changes there are ignored.
            If ModifyRadioButton.Checked Then
                Dim BCNames As String
                BCNames = ""
                For index = 0 To Me.NameListBox.SelectedItems.Count - 1
                    Dim SelVent As BCVent.Vent = Me.NameListBox.SelectedItems(index)
                    ' The selection handler sets this box from the first selected vent, so the
                    ' call is skipped when every selected vent already matches. If their values
                    ' differ, the first vent's value is sent for all of them.
                    If SelVent.Include <> Me.IncludeCheckBox.Checked Then change = True
                    BCNames = BCNames & "[Vent " & SelVent.Name & "]"
                Next index

                If change Then
                    Dim bcObj As New BCVent.Vent
                    bcObj.modify_BCs_include(BCNames, Me.IncludeCheckBox.Checked)
                End If
            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

End Class
