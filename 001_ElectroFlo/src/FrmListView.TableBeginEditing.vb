' Fills the drop-down choices of a combo-box cell editor each time a cell in Table1 starts
' editing, choosing the list from the column being edited and from values already in the same row.
' Column 2 offers assembly names, column 3 the parts of the assembly named in column 2, column 6
' materials or the entities of the boundary condition named in column 1, column 8 coordinate
' frames or a condition's tables and functions, and column 12 a solid's PowerTabFunsOrTotalValue
' list. The type text in column 4 steers most branches, so it and the name in column 1 must be
' filled before the dependent columns give useful choices. Errors go to PrintErr and are not
' rethrown.
Imports BCVar_NameSpace
Imports BCCurrent
Imports BCConvection
Imports BCHeatedVolume
Imports BCHeatFlux
Imports BCRadiation
Imports BCResistance
Imports BCPorosity
Imports BCVoltage
Imports BCTemp
Imports BCPointSource
Imports BlkBCPoro_NameSpace
Imports PropMat_NameSpace
Imports Symbol_NameSpace
Imports Parametric_NameSpace

Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Runs before the editor opens, so the items set here are the ones the user sees; each branch
    ''' clears the editor's items first so choices built for a previous row do not carry over.
    ''' </summary>
    Private Sub Table1_BeginEditing(ByVal sender As Object, ByVal e As XPTable.Events.CellEditEventArgs) Handles Table1.BeginEditing


        Try
            Dim lstString As List(Of String)

            If e.Column = 2 Then

                lstString = New List(Of String)

                ' The assignment from e.Editor is a run-time narrowing conversion, so if this
                ' column ever had a different editor type the cast would throw and end up in the
                ' outer Catch.
                Dim NassyEdit As XPTable.Editors.ComboBoxCellEditor = e.Editor
                NassyEdit.Items.Clear()

                ' Names are added in the order the model's Assemblies collection yields them.
                For Each rAssembly As GlbAssembly.Assembly In (GlbModel.CMod.Assemblies)
                    lstString.Add(rAssembly.Name)
                Next

                NassyEdit.Items.AddRange(lstString.ToArray)

            ElseIf e.Column = 3 Then

                lstString = New List(Of String)

                Dim PaRtEdit As XPTable.Editors.ComboBoxCellEditor = e.Editor
                PaRtEdit.Items.Clear()
                Dim rAssembly As GlbAssembly.Assembly = Nothing
                Try
                    ' The assembly is found by the name text in column 2 of the same row, so the
                    ' part list depends on what was chosen there first.
                    rAssembly = GlbDefinition.User.getObjectFromList(Table1.TableModel(e.Cell.Row.Index, 2).Text, GlbModel.CMod.Assemblies)

                    For Each rPaRt As GlbAssembly.PaRt In (rAssembly.PaRts)
                        lstString.Add(rPaRt.Name)
                    Next

                    PaRtEdit.Items.AddRange(lstString.ToArray)
                Catch ex As Exception
                    Return
                End Try
            ElseIf e.Column = 6 Then

                lstString = New List(Of String)

                Dim EntitiesEdit As XPTable.Editors.ComboBoxCellEditor = e.Editor
                EntitiesEdit.Items.Clear()

                Dim soltype As String
                soltype = Table1.TableModel(e.Cell.Row.Index, 4).Text
                ' Rows whose type is one of these four names pick a material, so every material
                ' name in GlbMat.Materials is offered.
                If soltype = "Cuboid" Or soltype = "Enclosure" Or soltype = "Prism" Or soltype = "Solid_UserDefined" Then
                    For Each rMaterial As GlbMat.Material In GlbMat.Materials
                        lstString.Add(rMaterial.Name)
                    Next
                Else

                    ' Any other row is treated as a boundary condition. Its name in column 1 keys
                    ' into the model collection for the kind given in column 4, and a kind matched
                    ' by no Case leaves the list empty.
                    Dim BCName As String
                    BCName = Table1.TableModel(e.Cell.Row.Index, 1).Text
                    Select Case Table1.TableModel(e.Cell.Row.Index, 4).Text
                        Case "Convection"
                            For Each surf As GlbSurface.Surface In GlbModel.CMod.BCConvections.Item(BCName).TSurfaces
                                lstString.Add(surf.ToString)
                            Next
                        Case "Current"
                            ' Current, Voltage and Temperature rows list their solids, then
                            ' blocks, then surfaces, each by ToString, so the entries appear
                            ' grouped in that order.
                            Dim BCCrnt As Current = GlbModel.CMod.BCCurrents.Item(BCName)

                            For Each Solid As GlbGeom.Solid In BCCrnt.Solids
                                lstString.Add(Solid.ToString)
                            Next

                            For Each Block As GlbBlk.Block In BCCrnt.Blocks
                                lstString.Add(Block.ToString)
                            Next

                            For Each surf As GlbSurface.Surface In BCCrnt.Surfaces
                                lstString.Add(surf.ToString)
                            Next
                        Case "HeatFlux"
                            For Each surf As GlbSurface.Surface In GlbModel.CMod.BCHeatFluxes.Item(BCName).TSurfaces
                                lstString.Add(surf.ToString)
                            Next
                        Case "Radiation"
                            For Each surf As GlbSurface.Surface In GlbModel.CMod.BCRadiations.Item(BCName).TSurfaces
                                lstString.Add(surf.ToString)
                            Next
                        Case "Resistance"
                            For Each surf As GlbSurface.Surface In GlbModel.CMod.BCResistances.Item(BCName).TSurfaces
                                lstString.Add(surf.ToString)
                            Next
                        Case "Voltage"
                            Dim BCVltge As Voltage = GlbModel.CMod.BCVoltages.Item(BCName)

                            For Each Solid As GlbGeom.Solid In BCVltge.Solids
                                lstString.Add(Solid.ToString)
                            Next

                            For Each Block As GlbBlk.Block In BCVltge.Blocks
                                lstString.Add(Block.ToString)
                            Next

                            For Each surf As GlbSurface.Surface In BCVltge.Surfaces
                                lstString.Add(surf.ToString)
                            Next
                        Case "HeatedVolume"
                            Dim BCHV As HeatedVolume = GlbModel.CMod.BCHeatedVolumes.Item(BCName)

                            ' A heated volume offers either its blocks or its solids, never both,
                            ' depending on blnBlocks; solids here use Name rather than ToString,
                            ' so their text can differ from the other branches.
                            If BCHV.blnBlocks Then
                                For Each Block As GlbBlk.Block In BCHV.Blocks
                                    lstString.Add(Block.ToString)
                                Next
                            Else
                                For Each Solid As GlbGeom.Solid In BCHV.Solids
                                    lstString.Add(Solid.Name)
                                Next
                            End If

                        Case "Porosity"
                            For Each Block As GlbBlk.Block In GlbModel.CMod.BCPorosities.Item(BCName).Blocks
                                lstString.Add(Block.ToString)
                            Next
                        Case "Temperature"
                            Dim BCTemp As Temperature = GlbModel.CMod.BCTemperatures.Item(BCName)

                            For Each Solid As GlbGeom.Solid In BCTemp.Solids
                                lstString.Add(Solid.ToString)
                            Next

                            For Each Block As GlbBlk.Block In BCTemp.Blocks
                                lstString.Add(Block.ToString)
                            Next

                            For Each surf As GlbSurface.Surface In BCTemp.Surfaces
                                lstString.Add(surf.ToString)
                            Next
                        Case "PointSource"
                            For Each Block As GlbBlk.Block In GlbModel.CMod.BCPointSources.Item(BCName).Blocks
                                lstString.Add(Block.ToString)
                            Next
                    End Select
                End If

                EntitiesEdit.Items.AddRange(lstString.ToArray)


            ElseIf e.Column = 8 Then

                Dim i As Integer = e.Row

                Dim soltype As String
                ' This branch reads the row through e.Row, while the other branches use
                ' e.Cell.Row.Index.
                soltype = Table1.TableModel(e.Row, 4).Text

                Dim EntitiesEdit As XPTable.Editors.ComboBoxCellEditor = e.Editor
                lstString = New List(Of String)

                EntitiesEdit.Items.Clear()

                ' Rows holding a solid type get the model's coordinate frame names.
                If GlbGeom.isSolidTypeName(soltype) = True Then
                    For Each coord As GlbBlk.CoordFrame In GlbModel.CMod.CoordFrames
                        lstString.Add(coord.Name)
                    Next
                Else
                    Dim bc As GlbBC.BC

                    ' The condition is fetched by both its name (column 1) and its type text
                    ' (column 4), so two conditions of different kinds may share a name.
                    bc = GlbDefinition.User.getBCOfType(Table1.TableModel(e.Row, 1).Text, Table1.TableModel(e.Row, 4).Text)

                    ' Table names and then function names are offered only when DataSW equals 1;
                    ' for any other value the editor is left empty.
                    If bc.DefVal.DataSW = 1 Then
                        For Each var As GlbBC.VarTable In bc.DefVal.Tables
                            lstString.Add(var.Name)
                        Next

                        For Each var As GlbBC.VarFunct In bc.DefVal.Functs
                            lstString.Add(var.Name)
                        Next
                    End If
                End If

                EntitiesEdit.Items.AddRange(lstString.ToArray)
            ElseIf e.Column = 12 Then
                Dim temp As XPTable.Editors.ComboBoxCellEditor = e.Editor
                Dim soltype As String
                Dim solname As String
                Dim newsol As GlbGeom.Solid

                Dim lstBlk As List(Of String)
                temp.Items.Clear()
                soltype = Table1.TableModel(e.Cell.Row.Index, 4).Text
                solname = Table1.TableModel(e.Cell.Row.Index, 1).Text

                ' Both paths leave with Exit Sub. A non-solid row keeps the cleared, empty list,
                ' and a name that Solid_GetByName cannot resolve to a solid throws on the property
                ' access and is reported by the outer Catch.
                If GlbGeom.isSolidTypeName(soltype) Then
                    newsol = GlbModel.CMod.Solid_GetByName(solname)
                    lstBlk = newsol.PowerTabFunsOrTotalValue
                    temp.Items.AddRange(lstBlk.ToArray)
                    Exit Sub
                Else
                    Exit Sub
                End If
            ElseIf e.Column = 11 Then
            End If
        Catch ex As Exception
            ' Every exception not handled in the column 3 branch ends here. The editor is left
            ' with whatever items were added before the failure, often none because of the earlier
            ' Clear.
            GlbDefinition.User.PrintErr(ex, False)
        End Try
    End Sub

End Class
