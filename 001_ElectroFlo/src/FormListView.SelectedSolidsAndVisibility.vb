' Menu handlers and helpers that act on the rows selected in Table1 of the list view. Each routine
' walks Table1.SelectedItems, reading the object name from column 1 and its type name from column
' 7. It uses that type to sort rows into solids, links, vias, nodes or boundary conditions. The
' names are joined into space-separated strings, or bracketed "[Type Name]" entries for boundary
' conditions, and each category is passed in one call to a method on a newly created object of
' that category. The helper functions return the selection as a type/name string, a list of solid
' objects or a name string.
Option Strict Off
Option Explicit On

Imports XPTable
Imports XPTable.Models
Imports XPTable.Editors

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region


    ''' <summary>
    ''' Solid coloring is set before the model check, so the color mode changes even when no model
    ''' is loaded; only the list view flag and the redraw of all 2D windows depend on a model.
    ''' </summary>
    Private Sub ColorBySolidToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorBySolidToolStripMenuItem.Click
        Try
            GlbDrawE.SetColorType(formColor.ColorByEnum.Solid, True)
            If IsNothing(GlbModelE.EMod) Then Exit Sub
            User.ListViewNeedsUpdate = True
            Call Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub SetSolidColorsAsCurrentToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSolidColorsAsCurrentToolStripMenuItem.Click
        Try
            ' Only rows whose column-7 type passes isSolidTypeName are added. For example,
            ' selected rows B1 (a solid type) and L1 (a link) give "B1 ", and TrimEnd then removes
            ' the trailing separator to leave "B1". If no solid is selected, an empty string is
            ' still passed to set_colors.
            Dim SolidNames As String = ""
            Dim SelR As Row
            For Each SelR In Table1.SelectedItems
                Dim Name As String = ""
                Name = Table1.TableModel(SelR.Index, 1).Text
                If GlbGeom.isSolidTypeName(Table1.TableModel(SelR.Index, 7).Text) = True Then
                    SolidNames = SolidNames & Name & " "
                End If
            Next SelR
            SolidNames = SolidNames.TrimEnd(" ")
            ' A new Solid instance serves only as the receiver for set_colors, which takes the
            ' name list and the current color type; the list's checkbox columns are then reloaded.
            Dim s1 As New GlbGeom.Solid
            s1.set_colors(SolidNames, GlbDrawE.Color_Type)
            Call Load_ListViewCheckBoxes()
        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns every selected row, of any type, as bracketed entries with no separator; rows Block
    ''' B1 and Link L1 give "[Block B1][Link L1]", and an empty selection gives an empty string.
    ''' </summary>
    Private Function getTypeNameStrOfSelected() As String
        Dim TypeNameStr As String = ""
        Dim SelR As Row
        For Each SelR In Table1.SelectedItems
            Dim Name As String = "", TypeName As String = ""
            Name = Table1.TableModel(SelR.Index, 1).Text
            TypeName = Table1.TableModel(SelR.Index, 7).Text
            TypeNameStr = TypeNameStr & "[" & TypeName _
                                        & " " & Name & "]"
        Next SelR
        getTypeNameStrOfSelected = TypeNameStr
    End Function

    ''' <summary>
    ''' Looks up each selected solid-type row by name in the loaded model, in selection order, and
    ''' skips non-solid rows, so the list is empty when none qualify. GlbModelE.EMod must be set,
    ''' because it is dereferenced for every solid row.
    ''' </summary>
    Private Function getSelectedSolids() As List(Of GlbGeom.Solid)
        Dim RtnLst As New List(Of GlbGeom.Solid)
        Dim SelR As Row
        For Each SelR In Table1.SelectedItems
            Dim Name As String = ""
            Name = Table1.TableModel(SelR.Index, 1).Text
            If GlbGeom.isSolidTypeName(Table1.TableModel(SelR.Index, 7).Text) = True Then
                Dim s As GlbGeom.Solid
                s = GlbModelE.EMod.Solid_GetByName(Name)
                RtnLst.Add(s)
            End If
        Next SelR
        getSelectedSolids = RtnLst
    End Function

    ''' <summary>
    ''' Uses the same filter as getSelectedSolids but returns the names joined by single spaces;
    ''' TrimEnd with no argument strips the trailing space and any other trailing white space.
    ''' </summary>
    Private Function getSelectedSolidsNames() As String
        Dim RtnStr As String = ""
        Dim SelR As Row
        For Each SelR In Table1.SelectedItems
            Dim Name As String = ""
            Name = Table1.TableModel(SelR.Index, 1).Text
            If GlbGeom.isSolidTypeName(Table1.TableModel(SelR.Index, 7).Text) = True Then
                RtnStr = RtnStr & Name & " "
            End If
        Next SelR
        RtnStr = RtnStr.TrimEnd()
        getSelectedSolidsNames = RtnStr
    End Function

    ''' <summary>
    ''' Sorts the selection into five name lists by lower-cased type, then makes at most one
    ''' hidden-state call per category and skips empty categories.
    ''' </summary>
    Private Sub makeVisible(ByVal visible_ As Boolean)
        Dim SolidNames As String = ""
        Dim LinkNames As String = ""
        Dim BCNames As String = ""
        Dim ViaNames As String = ""
        Dim NodeNames As String = ""

        Dim SelR As Row
        For Each SelR In Table1.SelectedItems
            Dim Name As String = "", TypeName As String = ""
            Name = Table1.TableModel(SelR.Index, 1).Text
            TypeName = Table1.TableModel(SelR.Index, 7).Text
            ' Matching ignores case, but bracketed boundary-condition entries keep the type name
            ' as shown in column 7. Each matched case jumps to NxtSelR, so only unmatched types
            ' reach the isSolidTypeName test.
            Select Case TypeName.ToLower
                Case "link"
                    LinkNames = LinkNames & Name & " " : GoTo NxtSelR
                Case "via"
                    ViaNames = ViaNames & Name & " " : GoTo NxtSelR
                Case "node"
                    NodeNames = NodeNames & Name & " " : GoTo NxtSelR
                ' heatexchanger and solidresistance are not listed here, so rows of those types
                ' fall through to the solid-type check.
                Case "convection", "current", "externalwire", "heatedvolume",
                    "heatflux", "pointsource", "radiation", "resistance",
                    "temperature", "velocity", "voltage"
                    ' Boundary conditions are identified by type as well as name, so they are sent
                    ' as bracketed entries such as "[Voltage V1][Current C2]" instead of a
                    ' space-separated list.
                    BCNames = BCNames & "[" & TypeName _
                                    & " " & Name & "]"
                    GoTo NxtSelR
            End Select
            If GlbGeom.isSolidTypeName(TypeName) = True Then
                SolidNames = SolidNames & Name & " "
            End If
NxtSelR:
        Next SelR
        If SolidNames <> "" Then 'update the solids
            SolidNames = SolidNames.TrimEnd(" ")
            Dim s1 As New GlbGeom.Solid
            ' The modify methods take a hidden flag, so visibility is inverted and passed as text:
            ' makeVisible(True) sends "False", and makeVisible(False) sends "True".
            s1.modify_solids_hidden(SolidNames, CStr(Not visible_))
        End If
        If LinkNames <> "" Then 'update the links
            LinkNames = LinkNames.TrimEnd(" ")
            Dim s1 As New GlbLink.Link
            s1.modify_links_hidden(LinkNames, CStr(Not visible_))
        End If
        If BCNames <> "" Then 'update the BCs
            BCNames = BCNames.TrimEnd(" ")
            Dim s1 As New BCCurrent.Current
            s1.modify_BCs_hidden(BCNames, CStr(Not visible_))
        End If
        If ViaNames <> "" Then 'update the vias
            ViaNames = ViaNames.TrimEnd(" ")
            Dim s1 As New GlbVia.Via
            s1.modify_vias_hidden(ViaNames, CStr(Not visible_))
        End If
        If NodeNames <> "" Then 'update the nodes
            NodeNames = NodeNames.TrimEnd(" ")
            Dim s1 As New GlbLink.Node
            s1.modify_nodes_hidden(NodeNames, CStr(Not visible_))
        End If
    End Sub

    ''' <summary>
    ''' Works like makeVisible but passes the include flag unchanged, with CStr giving "True" or
    ''' "False". It also treats heatexchanger and solidresistance as boundary conditions and has no
    ''' node category, so node rows go to the solid-type check.
    ''' </summary>
    Private Sub makeIncluded(ByVal include_ As Boolean)
        Dim SolidNames As String = ""
        Dim LinkNames As String = ""
        Dim BCNames As String = ""
        Dim ViaNames As String = ""

        Dim SelR As Row
        For Each SelR In Table1.SelectedItems
            Dim Name As String = "", TypeName As String = ""
            Name = Table1.TableModel(SelR.Index, 1).Text
            TypeName = Table1.TableModel(SelR.Index, 7).Text
            Select Case TypeName.ToLower
                Case "link"
                    LinkNames = LinkNames & Name & " " : GoTo NxtSelR
                Case "via"
                    ViaNames = ViaNames & Name & " " : GoTo NxtSelR
                Case "convection", "current", "externalwire", "heatedvolume",
                    "heatflux", "pointsource", "radiation", "resistance",
                    "temperature", "velocity", "voltage", "heatexchanger",
                    "solidresistance"
                    BCNames = BCNames & "[" & TypeName _
                                    & " " & Name & "]"
                    GoTo NxtSelR
            End Select
            If GlbGeom.isSolidTypeName(TypeName) = True Then
                SolidNames = SolidNames & Name & " "
            End If
NxtSelR:
        Next SelR
        If SolidNames <> "" Then 'update the solids
            SolidNames = SolidNames.TrimEnd(" ")
            Dim s1 As New GlbGeom.Solid
            s1.modify_solids_include(SolidNames, CStr(include_))
        End If
        If LinkNames <> "" Then 'update the links
            LinkNames = LinkNames.TrimEnd(" ")
            Dim s1 As New GlbLink.Link
            s1.modify_links_include(LinkNames, CStr(include_))
        End If
        If BCNames <> "" Then 'update the BCs
            BCNames = BCNames.TrimEnd(" ")
            Dim s1 As New BCCurrent.Current
            s1.modify_BCs_include(BCNames, CStr(include_))
        End If
        If ViaNames <> "" Then 'update the vias
            ViaNames = ViaNames.TrimEnd(" ")
            Dim s1 As New GlbVia.Via
            s1.modify_vias_include(ViaNames, CStr(include_))
        End If
    End Sub

End Class
