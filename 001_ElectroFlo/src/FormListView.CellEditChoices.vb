' Fills the drop-down list of a table cell just before editing starts. The choices depend on which
' column is edited and on values already in the same row. Column 5 offers assembly names, and
' column 6 offers the parts of the assembly named in column 5. Column 9 offers materials or
' boundary-condition targets, depending on the type text in column 7. Column 11 offers coordinate
' frames or table and function names, and column 15 offers a solid's power entries. The handler
' sets the shared ComboModifying flag on entry and sends errors to User.PrintErr.
#Region " Imports "

Imports System.Drawing
Imports System.Windows.Forms
Imports XPTable.Editors
Imports XPTable.Events
Imports XPTable.Models

#End Region

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

#Region " Delegates / Events "

#End Region

    Private Sub Table1_BeginEditing(ByVal sender As Object, ByVal e As CellEditEventArgs) Handles Table1.BeginEditing

        Try

            ' Set before any list is rebuilt; nothing in this handler sets it back to False, so it
            ' stays True after the handler returns.
            ComboModifying = True

            'Assembly
            If e.Column = 5 Then

                Dim ListItems As New List(Of String)
                ' The editor is cast implicitly. If the column's editor is not a
                ' ComboBoxCellEditor, the cast throws and the outer Catch reports it.
                Dim Combo As ComboBoxCellEditor = e.Editor
                ' Cleared first so that only choices for the current row remain in the list.
                Combo.Items.Clear()

                For Each A In EMod.Assemblies
                    ListItems.Add(A.Name)
                Next

                Combo.Items.AddRange(ListItems.ToArray)

                'Assembly Part
            ElseIf e.Column = 6 Then

                Dim ListItems As New List(Of String)
                Dim Combo As ComboBoxCellEditor = e.Editor
                Combo.Items.Clear()

                Dim A As GlbAssembly.Assembly = Nothing
                Try
                    ' Looks up the assembly by the name in column 5 of the same row. If nothing is
                    ' found, or any step fails, the inner empty Catch leaves the list empty
                    ' instead of reporting an error.
                    A = User.getObjectFromList(Table1.TableModel(e.Cell.Row.Index, 5).Text, EMod.Assemblies)

                    For Each P In A.PaRts
                        ListItems.Add(P.Name)
                    Next

                    Combo.Items.AddRange(ListItems.ToArray)
                Catch ex As Exception

                End Try

                'AssemblyPart Material
            ElseIf e.Column = 9 Then

                Dim ListItems As New List(Of String)
                Dim Combo As ComboBoxCellEditor = e.Editor
                Combo.Items.Clear()

                ' Column 7 holds the row's type. These four solid types get material names; any
                ' other type is treated as a boundary condition whose name is in column 1.
                Dim Type As String = Table1.TableModel(e.Cell.Row.Index, 7).Text
                If Type = "Cuboid" Or Type = "Enclosure" Or Type = "Prism" Or Type = "Solid_UserDefined" Then
                    For Each M In EMod.Materials_Model
                        ListItems.Add(M.Name)
                    Next
                    ' Model materials come first, then global materials whose names are not
                    ' already listed. For example, model {Copper} plus global {Copper, Steel}
                    ' gives Copper, Steel.
                    For Each M In GlbMat.Materials
                        If Not ListItems.Contains(M.Name) Then
                            ListItems.Add(M.Name)
                        End If
                    Next
                Else

                    ' Nm is the key into the per-type boundary-condition collection chosen by the
                    ' Select Case below.
                    Dim Nm As String = Table1.TableModel(e.Cell.Row.Index, 1).Text

                    Select Case Type
                        Case "Convection"
                            For Each C In EMod.BCConvections(Nm).TSurfaces
                                ListItems.Add(C.ToString)
                            Next
                        Case "Current"
                            ' Current, Voltage and Temperature conditions list their solids, then
                            ' blocks, then surfaces, in that order.
                            With EMod.BCCurrents(Nm)
                                For Each S In .Solids
                                    ListItems.Add(S.ToString)
                                Next
                                For Each B In .Blocks
                                    ListItems.Add(B.ToString)
                                Next
                                For Each S In .Surfaces
                                    ListItems.Add(S.ToString)
                                Next
                            End With
                        Case "HeatFlux"
                            For Each C In EMod.BCHeatFluxes(Nm).TSurfaces
                                ListItems.Add(C.ToString)
                            Next
                        Case "Radiation"
                            For Each C In EMod.BCRadiations(Nm).TSurfaces
                                ListItems.Add(C.ToString)
                            Next
                        Case "Resistance"
                            For Each C In EMod.BCResistances(Nm).TSurfaces
                                ListItems.Add(C.ToString)
                            Next
                        Case "Voltage"
                            With EMod.BCVoltages(Nm)
                                For Each S In .Solids
                                    ListItems.Add(S.ToString)
                                Next
                                For Each B In .Blocks
                                    ListItems.Add(B.ToString)
                                Next
                                For Each S In .Surfaces
                                    ListItems.Add(S.ToString)
                                Next
                            End With
                        Case "HeatedVolume"
                            With EMod.BCHeatedVolumes(Nm)
                                ' Heated volumes list either blocks or solids, chosen by
                                ' blnBlocks. Solids are listed by Name rather than ToString.
                                If .blnBlocks Then
                                    For Each S In .Blocks
                                        ListItems.Add(S.ToString)
                                    Next
                                Else
                                    For Each S In .Solids
                                        ListItems.Add(S.Name)
                                    Next
                                End If
                            End With
                        Case "Porosity"
                            For Each C In EMod.BCPorosities(Nm).Blocks
                                ListItems.Add(C.ToString)
                            Next
                        Case "Temperature"
                            With EMod.BCTemperatures(Nm)
                                For Each C In .Solids
                                    ListItems.Add(C.ToString)
                                Next
                                For Each C In .Blocks
                                    ListItems.Add(C.ToString)
                                Next
                                For Each C In .Surfaces
                                    ListItems.Add(C.ToString)
                                Next
                            End With

                        Case "PointSource"
                            For Each C In EMod.BCPointSources(Nm).Blocks
                                ListItems.Add(C.ToString)
                            Next
                        ' An unrecognised type adds nothing, so the editor shows an empty list.
                        Case Else

                    End Select
                End If

                Combo.Items.AddRange(ListItems.ToArray)

                'Coordinate Frame
            ElseIf e.Column = 11 Then

                Dim i As Integer = e.Row
                Dim Type As String = Table1.TableModel(e.Row, 7).Text
                Dim ListItems As New List(Of String)
                Dim Combo As ComboBoxCellEditor = e.Editor
                Combo.Items.Clear()

                ' Solid rows are detected with isSolidTypeName here, not with the fixed four-type
                ' test used for column 9.
                If GlbGeom.isSolidTypeName(Type) Then
                    For Each Item As GlbBlk.CoordFrame In EMod.CoordFrames
                        ListItems.Add(Item.Name)
                    Next
                Else
                    ' The boundary condition is found from both the name in column 1 and the type
                    ' in column 7.
                    Dim aBC As GlbBC.BC = User.getBCOfType(Table1.TableModel(e.Row, 1).Text, Table1.TableModel(e.Row, 7).Text)

                    ' Table and function names are offered only when DataSW is 1; for any other
                    ' value the list stays empty.
                    If aBC.DefVal.DataSW = 1 Then

                        'Tables
                        For Each aVar In aBC.DefVal.Tables
                            ListItems.Add(aVar.Name)
                        Next
                        'Profiles
                        For Each aVar In aBC.DefVal.Functs
                            ListItems.Add(aVar.Name)
                        Next
                    End If
                End If

                Combo.Items.AddRange(ListItems.ToArray)

                'Input data
            ElseIf e.Column = 15 Then

                Dim Combo As ComboBoxCellEditor = e.Editor
                Combo.Items.Clear()

                Dim Type As String = Table1.TableModel(e.Cell.Row.Index, 7).Text
                Dim Name As String = Table1.TableModel(e.Cell.Row.Index, 1).Text

                If GlbGeom.isSolidTypeName(Type) Then
                    Dim ListItems As List(Of String)
                    Dim Sol As GlbGeom.Solid = EMod.Solid_GetByName(Name)
                    ' The list comes straight from the solid. Rows that are not solids get an
                    ' empty editor because it was already cleared.
                    ListItems = Sol.PowerTabFunsOrTotalValue
                    Combo.Items.AddRange(ListItems.ToArray)

                End If
            Else
                ' For every other column, nothing is added, but ComboModifying has already been
                ' set.
                Select Case e.Column
                    Case Else

                End Select
            End If
        Catch ex As Exception

            ' An exception from any branch is reported here. The editor keeps whatever items were
            ' added before the failure.
            User.PrintErr(ex, False, "")
        End Try

    End Sub

End Class
