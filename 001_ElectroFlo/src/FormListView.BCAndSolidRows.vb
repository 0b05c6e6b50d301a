' Builds table rows that list solids and boundary conditions (BCs), and links the two in both
' directions. Type names and single BCs are resolved to the BC lists or the solids they touch. BC
' lists go to getAllBCListRows, and solid collections go to getSolidRows, which stores one XPTable
' Row per solid in TableRows. The key is the solid's runtime type name plus its name, so a solid
' reached by several routes is listed only once. The result columns are filled only once
' GlbResultsE.eresult.BlockValuesRead is set.
#Region "Imports"

Imports XPTable
Imports XPTable.Editors
Imports XPTable.Models
Imports System.Windows.Forms
Imports System.Linq

#End Region

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

#Region "Fields"

#End Region

#Region "BCs"
    ''' <summary>
    ''' Maps a case-insensitive BC type name, written with or without a space, to the model's list
    ''' of that BC kind. A name that matches no case adds no rows.
    ''' </summary>
    Private Sub getAllBCTypeRows(ByVal bcType As String)
        ' Because the name is lowered first, "Heat Flux" and "heatflux" reach the same branch.
        Select Case bcType.ToLower
            Case "convection"
                getAllBCListRows(GlbModelE.EMod.BCConvections_List)
            Case "current"
                getAllBCListRows(GlbModelE.EMod.BCCurrents_List)
            Case "externalwire", "external wire"
                getAllBCListRows(GlbModelE.EMod.BCExternalWires_List)
            Case "heatedvolume", "heated volume"
                getAllBCListRows(GlbModelE.EMod.BCHeatedVolumes_List)
            Case "heatflux", "heat flux"
                getAllBCListRows(GlbModelE.EMod.BCHeatFluxes_List)
            Case "pointsource", "point source"
                getAllBCListRows(GlbModelE.EMod.BCPointSources_List)
            Case "porosity"
                getAllBCListRows(GlbModelE.EMod.BCPorosities_List)
            Case "radiation"
                getAllBCListRows(GlbModelE.EMod.BCRadiations_List)
            Case "resistance"
                getAllBCListRows(GlbModelE.EMod.BCResistances_List)
                ' The single name "resistance" covers two model lists, so ordinary and solid
                ' resistances appear together in the table.
                getAllBCListRows(GlbModelE.EMod.BCSolidResistances_List)
            Case "temperature"
                getAllBCListRows(GlbModelE.EMod.BCTemperatures_List)
            Case "velocity"
                getAllBCListRows(GlbModelE.EMod.BCVelocities_List)
            Case "voltage"
                getAllBCListRows(GlbModelE.EMod.BCVoltages_List)
            Case "heatexchanger", "heat exchanger"
                getAllBCListRows(GlbModelE.EMod.BCHeatExchangers_List)
        End Select
    End Sub
    ''' <summary>
    ''' Gathers the BCs attached at three levels: the solid itself, each of its component blocks,
    ''' and each face of those blocks.
    ''' </summary>
    Private Sub getBCsAssocToThisSolidRows(ByVal sol As GlbGeom.Solid)

        getAllBCListRows(sol.BCList)

        For Each blk As GlbBlk.Block In sol.Components.Values
            getAllBCListRows(blk.BCList)

            ' Faces are read from indexes 1 to 6, one per block face. Index 0 is not visited.
            For j = 1 To 6
                getAllBCListRows(blk.BSurfaces_array(j).BCList)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Finds the solids a BC acts on by testing its kind in this order. The first TypeOf that
    ''' matches decides the branch. Region and point/surface/block BCs yield solids only when
    ''' PlaneSW is 0. Otherwise, and for kinds not tested here, nothing is added.
    ''' </summary>
    Private Sub getSolidsAssocToThisBCRows(ByVal bc As GlbBC.BC)

        If TypeOf (bc) Is GlbBC.BCwBlocks Then
            Dim list As New List(Of GlbGeom.Solid)
            ' A solid with several blocks in this BC is added to the list once per block. The
            ' repeats are dropped by the TableRows key check in getSolidRows.
            For Each blk As GlbBlk.Block In CType(bc, GlbBC.BCwBlocks).Blocks
                list.Add(blk.Solid)
            Next
            getSolidRows(list)
            Return
        ElseIf TypeOf (bc) Is GlbBC.BCwSurfs Then
            Dim list As New List(Of GlbGeom.Solid)
            For Each surf As GlbSurface.Surface In CType(bc, GlbBC.BCwSurfs).TSurfaces
                list.Add(surf.Block.Solid)
            Next
            getSolidRows(list)
            Return
        ElseIf TypeOf (bc) Is GlbBC.BCwRegion Then
            ' When PlaneSW is not 0, no list is built, and control falls to the end of the Sub
            ' without adding rows.
            If CType(bc, GlbBC.BCwRegion).PlaneSW = 0 Then
                Dim list As New List(Of GlbGeom.Solid)
                For Each surf As GlbSurface.Surface In CType(bc, GlbBC.BCwRegion).TSurfaces
                    list.Add(surf.Block.Solid)
                Next
                For Each blk As GlbBlk.Block In CType(bc, GlbBC.BCwRegion).Blocks
                    list.Add(blk.Solid)
                Next
                getSolidRows(list)
                Return
            End If
        ElseIf TypeOf (bc) Is GlbBC.BCwPtSurfBlk Then
            If CType(bc, GlbBC.BCwPtSurfBlk).PlaneSW = 0 Then
                Dim list As New List(Of GlbGeom.Solid)
                ' This kind gathers solids from three sources: the owners of its surfaces, the
                ' owners of its blocks, and its directly listed solids.
                With CType(bc, GlbBC.BCwPtSurfBlk)
                    For Each surf As GlbSurface.Surface In .Surfaces
                        list.Add(surf.Block.Solid)
                    Next
                    For Each blk As GlbBlk.Block In .Blocks
                        list.Add(blk.Solid)
                    Next
                    For Each sol As GlbGeom.Solid In .Solids
                        list.Add(sol)
                    Next
                    getSolidRows(list)
                End With
                Return
            End If
        ElseIf TypeOf (bc) Is GlbBC.BCwSolsBlks Then
            Dim list As New List(Of GlbGeom.Solid)
            ' blnBlocks chooses which collection describes this BC. When it is set, blocks are
            ' mapped to their owning solids. Otherwise the Solids collection is used as is.
            If CType(bc, GlbBC.BCwSolsBlks).blnBlocks Then
                For Each blk As GlbBlk.Block In CType(bc, GlbBC.BCwSolsBlks).Blocks
                    list.Add(blk.Solid)
                Next
            Else
                For Each sol As GlbGeom.Solid In CType(bc, GlbBC.BCwSolsBlks).Solids
                    list.Add(sol)
                Next
            End If
            getSolidRows(list)
            Return
        End If

    End Sub
    ''' <summary>
    ''' Takes the same type names as getAllBCTypeRows but lists the solids each BC touches rather
    ''' than the BCs. Most kinds walk a dictionary's Values, while heat exchangers walk a list.
    ''' </summary>
    Private Sub getAllBCTypeGeomRows(ByVal bcType As String)

        Select Case bcType.ToLower

            Case "convection"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCConvections.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "current"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCCurrents.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "externalwire", "external wire"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCExternalWires.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "heatedvolume", "heated volume"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCHeatedVolumes.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "heatflux", "heat flux"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCHeatFluxes.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "pointsource", "point source"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCPointSources.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "porosity"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCPorosities.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "radiation"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCRadiations.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "resistance"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCResistances.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
                ' A solid resistance touches its main solid and its group of solids.
                For Each bc As BCResistSolid.SolidResistance In GlbModelE.EMod.BCSolidResistances_List
                    ' solidMain is wrapped in a one-element array because getSolidRows takes an
                    ' enumerable.
                    getSolidRows({bc.solidMain})
                    getSolidRows(bc.solids)
                Next
            Case "temperature"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCTemperatures.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "velocity"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCVelocities.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "voltage"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCVoltages.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "heatexchanger", "heat exchanger"
                For Each bc As GlbBC.BC In GlbModelE.EMod.BCHeatExchangers_List
                    getSolidsAssocToThisBCRows(bc)
                Next
        End Select

    End Sub
#End Region

#Region "Solids"
    ''' <summary>
    ''' Adds a row for each solid not already in TableRows. Each computed value sits in its own Try,
    ''' so a failure leaves that value at its default (empty text, zero power, blank temperatures)
    ''' and does not drop the row. Every element must be a GlbGeom.Solid for the loop cast to
    ''' succeed.
    ''' </summary>
    Private Sub getSolidRows(ByVal list As System.Collections.IEnumerable)

        For Each sol As GlbGeom.Solid In list
            ' Name
            Dim iName As String = sol.GetType.Name
            Dim sName As String = sol.Name


            ' Two solids with the same runtime type and name share one key, so only the first one
            ' met gets a row.
            If Not TableRows.ContainsKey(iName & " " & sName) Then

                Dim cells As Cell()

                Dim dblVol As Double = sol.getVolume()

                Dim t As String = ""

                ' Sets the initial-temperature text. It is "Fixed" if any BC on the solid itself
                ' is a Temperature. Otherwise it takes the first component block's strInitTemp,
                ' and falls back to "Ambient" when that is empty or there are no blocks.
                Try
                    For Each bc As GlbBC.BC In sol.BCList
                        If TypeOf (bc) Is BCTemp.Temperature Then
                            t = "Fixed"
                            Exit For
                        End If
                    Next

                    If t = "" Then
                        For Each blk As GlbBlk.Block In sol.Components.Values
                            t = blk.strInitTemp
                            Exit For
                        Next

                        If t = "" Then
                            t = "Ambient"
                        End If

                    End If
                Catch

                End Try


                Dim pwr_tab_funs As String = ""
                Try
                    pwr_tab_funs = sol.PowerTabFunsOrTotalValue(0)
                Catch

                End Try

                Dim tempAvg As Single = 0.0#
                ' Single.MinValue serves as a "no result" marker. It is tested again when the
                ' cells are built, to leave both temperature cells blank.
                Dim tempMax As Single = Single.MinValue

                Try
                    ' Temperatures are read only when block results exist and the solid is
                    ' included. Otherwise tempMax keeps its marker.
                    If GlbResultsE.eresult.BlockValuesRead AndAlso sol.Include Then

                        ' Maximum
                        Dim maxTemp As Single = Single.MinValue
                        For Each blk As GlbBlk.Block In sol.Components.Values
                            If blk.bResult.Temp_Max > maxTemp Then maxTemp = blk.bResult.Temp_Max
                        Next
                        tempMax = maxTemp

                        ' Average
                        Dim dblVolRemainder As Single = 0.0#
                        Dim dblTempVolSum As Single = 0.0#
                        For Each blkb As GlbBlk.Block In sol.Components.Values
                            ' Computes a volume-weighted average. For example, blocks with average
                            ' 20 at volume 1 and average 40 at volume 3 give (20 + 120) / 4 = 35.
                            dblTempVolSum += blkb.bResult.Temp_Avg * blkb.bResult.Volume
                            dblVolRemainder += blkb.bResult.Volume
                        Next

                        ' A total volume of zero or less would make the division meaningless.
                        ' Instead the first block's own average is used, and a warning is printed.
                        If dblVolRemainder <= 0 Then

                            ' This covers the case where the solid has no blocks. The loop below
                            ' then never runs, and the average equals the maximum.
                            tempAvg = tempMax

                            For Each blk As GlbBlk.Block In sol.Components.Values
                                tempAvg = blk.bResult.Temp_Avg
                                Exit For
                            Next
                            GlbDefinition.User.PrintWarn(sName & " has a volume less than or equal to zero!")

                        Else

                            tempAvg = CSng(dblTempVolSum / dblVolRemainder)

                        End If

                    End If
                Catch ex As Exception

                End Try

                Dim pwr As Single

                Try
                    ' Unlike the temperatures, power ignores sol.Include. If results were not
                    ' read, pwr stays 0 and its cell shows 0 rather than blank.
                    If GlbResultsE.eresult.BlockValuesRead Then

                        ' Power
                        Dim pwrSum As Single = 0.0#
                        For Each blk As GlbBlk.Block In sol.Components.Values
                            pwrSum += blk.bResult.Power
                        Next
                        pwr = pwrSum

                    End If
                Catch ex As Exception

                End Try

                Dim cellX1 As Models.Cell = Nothing
                Dim cellY1 As Models.Cell = Nothing
                Dim cellZ1 As Models.Cell = Nothing
                Dim cellX2 As Models.Cell = Nothing
                Dim cellY2 As Models.Cell = Nothing
                Dim cellZ2 As Models.Cell = Nothing

                ' A single-block solid shows its block's corner coordinates. Any other count,
                ' including zero, uses the solid's overall extents.
                If sol.Components.Count = 1 Then

                    For Each blk As GlbBlk.Block In sol.Components.Values

                        Dim xmin2 As Double = blk.X1
                        Dim ymin2 As Double = blk.Y1
                        Dim zmin2 As Double = blk.Z1
                        Dim xmax2 As Double = blk.X2
                        Dim ymax2 As Double = blk.Y2
                        Dim zmax2 As Double = blk.Z2

                        cellX1 = New Models.Cell(xmin2)
                        cellY1 = New Models.Cell(ymin2)
                        cellZ1 = New Models.Cell(zmin2)
                        cellX2 = New Models.Cell(xmax2)
                        cellY2 = New Models.Cell(ymax2)
                        cellZ2 = New Models.Cell(zmax2)

                    Next
                Else
                    cellX1 = New Models.Cell(sol.Xmin)
                    cellY1 = New Models.Cell(sol.Ymin)
                    cellZ1 = New Models.Cell(sol.Zmin)
                    cellX2 = New Models.Cell(sol.Xmax)
                    cellY2 = New Models.Cell(sol.Ymax)
                    cellZ2 = New Models.Cell(sol.Zmax)
                End If

                Dim cellIniTemp As Models.Cell
                If t <> "" Then
                    cellIniTemp = New Models.Cell(t)
                Else
                    cellIniTemp = New Models.Cell()
                End If

                Dim cellTemp As Models.Cell
                Dim cellTempAvg As Models.Cell
                ' Both temperature cells stay blank only while the marker survives. This happens
                ' when results are missing, when the solid is excluded, or when the block loop
                ' failed before tempMax was set.
                If tempMax = Single.MinValue Then
                    cellTemp = New Models.Cell()
                    cellTempAvg = New Models.Cell()
                Else
                    cellTemp = New Models.Cell(tempMax)
                    cellTempAvg = New Models.Cell(tempAvg)
                End If


                Dim volCell As New Models.Cell(CSng(dblVol))

                ' The argument order decides which column each value lands in, so inserting a
                ' value shifts every later one. The text-less cells carry check states: visible
                ' (not Hidden), Include and Overwrite.
                cells = listview_cell(New Models.Cell("", Not sol.Hidden), New Models.Cell(sName), New Models.Cell(sol.PartPtr.AssemblyPtr.Name), New Models.Cell(sol.PartPtr.Name), New Models.Cell(iName), New Models.Cell("", sol.Include), New Models.Cell(sol.mat.Name), New Models.Cell(GlbModelE.EMod.Solid_IndexOf(sol)), New Models.Cell(sol.Coord), New Models.Cell(sol.Color), New Models.Cell("SI"), cellIniTemp, New Models.Cell(pwr_tab_funs), New Models.Cell("", sol.Overwrite), volCell, cellTemp, cellTempAvg, New Models.Cell(pwr), cellX1, cellY1, cellZ1, cellX2, cellY2, cellZ2)

                Dim r As New Row(cells)

                ' If Color_Type matches none of the four modes, col stays the default Color, whose
                ' R, G and B are all 0. The rule below then gives it white text.
                Dim col As Drawing.Color

                If GlbDrawE.Color_Type = formColor.ColorByEnum.Assembly Then
                    col = sol.PartPtr.AssemblyPtr.Color
                ElseIf GlbDrawE.Color_Type = formColor.ColorByEnum.Part Then
                    col = sol.PartPtr.Color
                ElseIf GlbDrawE.Color_Type = formColor.ColorByEnum.Material Then
                    col = sol.mat.Color
                ElseIf GlbDrawE.Color_Type = formColor.ColorByEnum.Solid Then
                    col = sol.Color
                End If

                If GlbPreferences.prefs.ColorListviewItems Then

                    r.BackColor = col

                    ' Picks the text colour from the background brightness. For example,
                    ' (200,100,40) sums to 340 and gets white text, while (200,100,60) sums to 360
                    ' and gets black text.
                    If CInt(col.R.ToString) + CInt(col.G.ToString) + CInt(col.B.ToString) < 350 Then
                        r.ForeColor = Drawing.Color.White
                    Else
                        r.ForeColor = Drawing.Color.Black
                    End If

                End If

                ' The ContainsKey check above guarantees this key is new, so Add cannot fail on a
                ' duplicate from this method.
                TableRows.Add(iName & " " & sName, r)

            End If

        Next

    End Sub
#End Region

#Region "Standard Geometry"

    ''' <summary>
    ''' For each part of the assembly, adds rows for its solids, links, vias and nodes, in that
    ''' order.
    ''' </summary>
    Private Sub getAllGeomAsmRows(ByVal assembly As GlbAssembly.Assembly)

        For Each prt As GlbAssembly.PaRtE In assembly.PaRts
            getSolidRows(prt.SOlids)
            getLinkRows(prt.Links)
            getViaRows(prt.Vias)
            getNodeRows(prt.Nodes)
        Next

    End Sub
    ''' <summary>
    ''' Covers the whole model by handing every assembly to getAllGeomAsmRows.
    ''' </summary>
    Private Sub getAllGeomRows()

        For Each ASM As GlbAssembly.Assembly In GlbModelE.EMod.Assemblies
            getAllGeomAsmRows(ASM)
        Next

    End Sub

#End Region

End Class
