Imports System.Collections.Generic
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbBlk


''' <summary>
''' Tool window that builds a space-separated region list from typed solid, block and face names,
''' filtered by the kind and face checkboxes.
''' </summary>
Public Class formSelection

    ' handle the loading of the form
    Private Sub formSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' CheckedChanged fires only on a change, so the panel is matched to the Surfaces
            ' checkbox here for its initial value.
            If SurfacesCheckBox.Checked = False Then
                SurfacePanel.Enabled = False
            Else
                SurfacePanel.Enabled = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ' handle checked chages
    Private Sub SurfacesCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurfacesCheckBox.CheckedChanged
        Try
            If SurfacesCheckBox.Checked Then
                SurfacePanel.Enabled = True
            Else
                SurfacePanel.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ' handle the selection of adding to a model
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        ' Names are split from the text boxes the same way in RemoveButton_Click; keep the two in
        ' step so anything added can be removed again.
        Try
            ' grab all of the pertanent info to do the operation with
            Dim solidnames As New List(Of String)
            Dim results As New List(Of String)

            ' grab all of the solid names from the solids input
            For i As Integer = 0 To AddRemoveTextBox.Lines.Length - 1
                If AddRemoveTextBox.Lines(i) <> "" Then
                    ' Only single spaces separate names within a line, and tabs stay inside a
                    ' token. Each line is read on its own, so line breaks also separate names.
                    Dim sections As String() = AddRemoveTextBox.Lines(i).Split(" ")
                    For Each subsection As String In sections
                        ' A name typed more than once is processed only once.
                        If Not solidnames.Contains(subsection) Then
                            solidnames.Add(subsection)
                        End If
                    Next
                End If
            Next

            ' grab the value of the checkboxes
            Dim solidschecked As Boolean = SolidsCheckBox.Checked
            ' For a bare solid name only the first checked kind applies, in the order Solids,
            ' Blocks, Surfaces; with none checked it adds nothing.
            Dim blockschecked As Boolean = BlocksCheckBox.Checked
            Dim surfaceschecked As Boolean = SurfacesCheckBox.Checked
            ' The face flags are read even while the panel is disabled, so faces ticked earlier
            ' still filter three-part names when Surfaces is off.
            Dim x1checked As Boolean = X1CheckBox.Checked
            Dim x2checked As Boolean = X2CheckBox.Checked
            Dim y1checked As Boolean = Y1CheckBox.Checked
            Dim y2checked As Boolean = Y2CheckBox.Checked
            Dim z1checked As Boolean = Z1CheckBox.Checked
            Dim z2checked As Boolean = Z2CheckBox.Checked

            ' loop through the solid names
            For Each solidname As String In solidnames
                ' get the sections of the solid name
                Dim solid_sections As String() = solidname.Split(".")

                ' if it is a solid
                If solid_sections.Length = 1 Then
                    ' get the solid from the model
                    Dim esolid As Solid = EMod.Solid_GetByName(solidname)

                    ' if we are looking for a solid...
                    If solidschecked Then

                        ' assuming that all we need is the name
                        If Not results.Contains(solidname) Then
                            ' Only the name itself is added here; the looked-up solid is used only
                            ' by the block and surface branches.
                            results.Add(solidname)
                        End If

                        ' if we are looking for a block...
                    ElseIf blockschecked Then

                        ' loop through all of the components of the solid to add
                        For Each ecomp As Block In esolid.Components.Values

                            ' if the component isn't already in the list of items to show...
                            If Not results.Contains(ecomp.ToString) Then

                                ' add the item to be shown to the list
                                results.Add(ecomp.ToString)

                                ' end of check for block already shown 
                            End If

                            ' next blockname in the block list
                        Next

                        ' if our view selection is set to surfaces
                    ElseIf surfaceschecked Then

                        ' loop through all of the blocks in the solid
                        For Each ecomp As Block In esolid.Components.Values

                            ' if X1 is checked on the view...
                            If x1checked Then
                                ' if the result list doesn't containt the solid surface name...
                                If Not results.Contains(ecomp.ToString & ".X1") Then
                                    ' add it to the result list
                                    results.Add(ecomp.ToString & ".X1")
                                End If
                            End If
                            ' if x2 is checked on the view...
                            If x2checked Then
                                If Not results.Contains(ecomp.ToString & ".X2") Then
                                    results.Add(ecomp.ToString & ".X2")
                                End If
                            End If
                            ' if y1 is checked on the view...
                            If y1checked Then
                                If Not results.Contains(ecomp.ToString & ".Y1") Then
                                    results.Add(ecomp.ToString & ".Y1")
                                End If
                            End If
                            ' if y2 is checked on the view...
                            If y2checked Then
                                If Not results.Contains(ecomp.ToString & ".Y2") Then
                                    results.Add(ecomp.ToString & ".Y2")
                                End If
                            End If
                            ' if z1 is checked on the view...
                            If z1checked Then
                                If Not results.Contains(ecomp.ToString & ".Z1") Then
                                    results.Add(ecomp.ToString & ".Z1")
                                End If
                            End If
                            ' if z2 is checked on the view...
                            If z2checked Then
                                If Not results.Contains(ecomp.ToString & ".Z2") Then
                                    results.Add(ecomp.ToString & ".Z2")
                                End If
                            End If

                            ' next block in the solid
                        Next

                        ' end of check for view selection surfaces 
                    End If

                    ' end of check for a solid name  
                ElseIf solid_sections.Length = 2 Then

                    ' if our view selection is set to blocks
                    If blockschecked Then
                        ' A two-part name is treated as a block: Solids is ignored for it, and
                        ' Blocks wins over Surfaces.
                        If Not results.Contains(solidname) Then
                            results.Add(solidname)
                        End If
                        ' else if our view selection is set to surfaces
                    ElseIf surfaceschecked Then

                        ' if X1 is checked on the view...
                        If x1checked Then
                            ' if the result list doesn't containt the solid surface name...
                            If Not results.Contains(solidname & ".X1") Then
                                ' add it to the result list
                                results.Add(solidname & ".X1")
                            End If
                        End If
                        ' if x2 is checked on the view...
                        If x2checked Then
                            If Not results.Contains(solidname & ".X2") Then
                                results.Add(solidname & ".X2")
                            End If
                        End If
                        ' if y1 is checked on the view...
                        If y1checked Then
                            If Not results.Contains(solidname & ".Y1") Then
                                results.Add(solidname & ".Y1")
                            End If
                        End If
                        ' if y2 is checked on the view...
                        If y2checked Then
                            If Not results.Contains(solidname & ".Y2") Then
                                results.Add(solidname & ".Y2")
                            End If
                        End If
                        ' if z1 is checked on the view...
                        If z1checked Then
                            If Not results.Contains(solidname & ".Z1") Then
                                results.Add(solidname & ".Z1")
                            End If
                        End If
                        ' if z2 is checked on the view...
                        If z2checked Then
                            If Not results.Contains(solidname & ".Z2") Then
                                results.Add(solidname & ".Z2")
                            End If
                        End If

                    End If


                ElseIf solid_sections.Length = 3 Then

                    ' A three-part name is kept only when its own face flag is checked, whatever
                    ' the kind checkboxes say. The face is matched case-insensitively, but the
                    ' name is added as typed. Names with four or more parts are skipped.
                    Select Case solid_sections(2).ToLower
                        Case "x1"
                            If x1checked Then
                                If Not results.Contains(solidname) Then
                                    results.Add(solidname)
                                End If
                            End If
                        Case "x2"
                            If x2checked Then
                                If Not results.Contains(solidname) Then
                                    results.Add(solidname)
                                End If
                            End If
                        Case "y1"
                            If y1checked Then
                                If Not results.Contains(solidname) Then
                                    results.Add(solidname)
                                End If
                            End If
                        Case "y2"
                            If y2checked Then
                                If Not results.Contains(solidname) Then
                                    results.Add(solidname)
                                End If
                            End If
                        Case "z1"
                            If z1checked Then
                                If Not results.Contains(solidname) Then
                                    results.Add(solidname)
                                End If
                            End If
                        Case "z2"
                            If z2checked Then
                                If Not results.Contains(solidname) Then
                                    results.Add(solidname)
                                End If
                            End If
                    End Select

                End If

            Next

            ' print the results of the find
            If RegionTextBox.Text <> "" Then
                ' The region text is written only after every name is processed, so an exception
                ' above leaves it unchanged. Duplicates are dropped within this batch only;
                ' entries already in the region are not checked.
                RegionTextBox.Text &= " "
            End If
            ' Example: region "A B" with results {"C"} becomes "A B ", then "A B C ", and the
            ' trailing space is trimmed to give "A B C". With no results, the added separator is
            ' trimmed off again.
            For Each item In results
                RegionTextBox.Text &= item & " "
            Next

            ' trim the excess added " " off the end of the results
            RegionTextBox.Text = RegionTextBox.Text.TrimEnd(" ")


            ' end of try
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ' handle the clearing out of the text box
    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearRegButton.Click
        Try
            RegionTextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ' handle the closing of the form
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Hide keeps this instance and the contents of both text boxes for the next time it is
            ' shown.
            Me.Hide()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ' handle the copy of the text into the clipboard
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        ' Clipboard.SetText throws on an empty string, so nothing is copied when the region is
        ' empty.
        If RegionTextBox.Text <> "" Then
            My.Computer.Clipboard.SetText(RegionTextBox.Text)
        End If
    End Sub

    ' handle the clearing of the add/remove selection area
    Private Sub ClearAddRemButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAddRemButton.Click
        Try
            AddRemoveTextBox.Text = ""
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ' handle the selection of removing from a model
    Private Sub RemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveButton.Click
        Try
            ' grab all of the pertanent info to do the operation with
            Dim removelist As New List(Of String)
            Dim reglist As New List(Of String)

            ' grab all of the solid names from the solids input
            For i As Integer = 0 To AddRemoveTextBox.Lines.Length - 1
                If AddRemoveTextBox.Lines(i) <> "" Then
                    Dim sections As String() = AddRemoveTextBox.Lines(i).Split(" ")
                    For Each subsection As String In sections
                        If Not removelist.Contains(subsection) Then
                            removelist.Add(subsection)
                        End If
                    Next
                End If
            Next

            ' grab all of the solid names from the solids input
            For i As Integer = 0 To RegionTextBox.Lines.Length - 1
                If RegionTextBox.Lines(i) <> "" Then
                    ' Rebuilding the region from this list collapses duplicate entries and line
                    ' breaks into single spaces.
                    Dim sections As String() = RegionTextBox.Lines(i).Split(" ")
                    For Each subsection As String In sections
                        If Not reglist.Contains(subsection) Then
                            reglist.Add(subsection)
                        End If
                    Next
                End If
            Next

            ' set up a delete list
            Dim deletelist As New List(Of String)

            ' step through the regions 
            For Each item In reglist
                ' if the remove list contains the current region item...

                If removelist.Contains(item) Then

                    ' add the item to be removed to the delete list
                    deletelist.Add(item)

                    ' end of check for removal list 
                End If

                ' next item in the region list 
            Next

            ' remove all of the desired items from the list
            For Each item In deletelist
                ' Matches are exact and case-sensitive, so removing a solid name leaves its block
                ' and face entries in place. Items are collected first because a list cannot
                ' change inside its own For Each. Since reglist holds no duplicates, Remove takes
                ' out every match.
                reglist.Remove(item)
            Next

            ' show the remaining region items
            RegionTextBox.Text = String.Join(" ", reglist)

            ' end of try
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
