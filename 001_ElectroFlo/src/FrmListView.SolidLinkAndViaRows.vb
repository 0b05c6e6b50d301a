' Builds the XPTable rows shown in the form's list view and stores them in TableRows under a key
' made of a type name, a space and the object's name. getSolidRows, getLinkRows and getViaRows
' each skip keys already present, so several walks over the model can overlap and each object
' still gets only one row. getAllGeomRows walks CMod.Assemblies, then their parts, then each
' part's solids, links, vias and nodes. getAllBCTypeGeomRows chooses a BC collection from a type
' string and resolves each BC to its solids. getBCsAssocToThisSolidRows goes the other way, from a
' solid to its BC lists. listview_cell fixes the 24-column layout that solid rows use, and link
' rows copy it by hand.
Imports XPTable.Models


Partial Public Class FrmListView
    Inherits Form


#Region "ListCache"

#End Region
#Region "Load Rows for tables"


    ''' <summary>
    ''' Collects the BC lists at three levels of the solid: the solid itself, each component block,
    ''' and each block's six surfaces. Every list goes to getAllBCListRows. The surface loop runs i
    ''' from 1 to 6, so BSurfaces_array is read one-based and index 0 is never touched.
    ''' </summary>
    Private Sub getBCsAssocToThisSolidRows(ByVal sol As Solid)
        getAllBCListRows(sol.BCList)
        Dim block As Block
        Dim i As Integer
        For Each block In sol.Components.Values
            getAllBCListRows(block.BCList)
            For i = 1 To 6
                getAllBCListRows(block.BSurfaces_array(i).BCList)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Maps one BC to the solids it touches, by its runtime subtype, and adds their rows through
    ''' getSolidRows. The same solid can be added several times, for example once for each of its
    ''' blocks, and the key check in getSolidRows absorbs the duplicates. A BC whose subtype matches
    ''' no branch adds nothing.
    ''' </summary>
    Private Sub getSolidsAssocToThisBCRows(ByVal bc As BC)

        ' The branches are tested in order, so an object that passes more than one TypeOf test
        ' takes the first matching branch.
        If TypeOf bc Is BCwBlocks Then

            Dim solList As New List(Of Solid)
            ' Each block held by the BC contributes its parent solid.
            For Each block As Block In DirectCast(bc, BCwBlocks).Blocks
                solList.Add(block.Solid)
            Next
            getSolidRows(solList)


        ElseIf TypeOf bc Is BCwSurfs Then

            Dim solList As New List(Of Solid)
            ' Surfaces reach their solid through the block that owns them.
            For Each surface In (DirectCast(bc, BCwSurfs).TSurfaces)
                solList.Add(surface.Block.Solid)
            Next
            getSolidRows(solList)


        ElseIf TypeOf bc Is BCwRegion Then

            ' Rows are added only when PlaneSW is 0. Any other value leaves this BC without solid
            ' rows.
            If DirectCast(bc, BCwRegion).PlaneSW = 0 Then ' partial, must be applied to solid 
                Dim solList As New List(Of Solid)
                For Each surface In (DirectCast(bc, BCwRegion).TSurfaces)
                    solList.Add(surface.Block.Solid)
                Next
                For Each block In (DirectCast(bc, BCwRegion).Blocks)
                    solList.Add(block.Solid)
                Next
                getSolidRows(solList)
            End If

        ElseIf TypeOf bc Is BCwPtSurfBlk Then

            If DirectCast(bc, BCwPtSurfBlk).PlaneSW = 0 Then ' partial, must be applied to solid 
                Dim solList As New List(Of Solid)

                ' Three sources are merged here: surfaces and blocks through their parent solid,
                ' and solids attached directly.
                With DirectCast(bc, BCwPtSurfBlk)
                    For Each surface In .Surfaces
                        solList.Add(surface.Block.Solid)
                    Next
                    For Each block In .Blocks
                        solList.Add(block.Solid)
                    Next
                    For Each solid In .solids
                        solList.Add(solid)
                    Next
                End With
                getSolidRows(solList)
            End If
        ElseIf TypeOf bc Is BCwSolsBlks Then
            Dim solList As New List(Of Solid)
            ' blnBlocks picks exactly one source. If it is True, only the blocks are read; if
            ' False, only the solids list is read.
            If DirectCast(bc, BCwSolsBlks).blnBlocks Then

                For Each block In DirectCast(bc, BCwSolsBlks).Blocks
                    solList.Add(block.Solid)
                Next
            Else
                For Each solid In DirectCast(bc, BCwSolsBlks).solids
                    solList.Add(solid)
                Next
            End If
            getSolidRows(solList)
        End If

    End Sub

    ''' <summary>
    ''' Matching is case-insensitive because of ToLower. Most kinds accept both a spaced and an
    ''' unspaced spelling, so "Heat Flux" and "HeatFlux" both reach the heat-flux branch. A string
    ''' that matches no case falls through the Select and adds no rows.
    ''' </summary>
    Private Sub getAllBCTypeGeomRows(ByVal bcType As String)
        Select Case bcType.ToLower
            Case "convection"
                For Each bc As BC In CMod.BCConvections.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "current"
                For Each bc As BC In CMod.BCCurrents.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "external wire", "externalwire"
                For Each bc As BC In CMod.BCExternalWires.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "heated volume", "heatedvolume"
                For Each bc As BC In CMod.BCHeatedVolumes.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "heat flux", "heatflux"
                For Each bc As BC In CMod.BCHeatFluxes.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "point source", "pointsource"
                For Each bc As BC In CMod.BCPointSources.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "porosity"
                For Each bc As BC In CMod.BCPorosities.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "radiation"
                For Each bc As BC In CMod.BCRadiations.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "resistance"
                For Each bc As BC In CMod.BCResistances.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
                ' Resistance also takes in solid resistances from a separate list. solidMain is
                ' wrapped in a one-element array so that it goes through the same IEnumerable path
                ' as the solids collection.
                For Each bc As BCResistSolid.SolidResistance In CMod.BCSolidResistances_List
                    getSolidRows({bc.solidMain})
                    getSolidRows(bc.solids)
                Next
            Case "temperature"
                For Each bc As BC In CMod.BCTemperatures.Values
                    getSolidsAssocToThisBCRows(bc)
                Next

            Case "velocity"
                For Each bc As BC In CMod.BCVelocities.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "voltage"
                For Each bc As BC In CMod.BCVoltages.Values
                    getSolidsAssocToThisBCRows(bc)
                Next
            Case "heat exchanger", "heatexchanger"
                ' Heat exchangers come from a list, not from a dictionary's Values.
                For Each bc As BC In CMod.BCHeatExchangers_List
                    getSolidsAssocToThisBCRows(bc)
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Adds one row for each solid whose key is not yet cached. The key is the runtime class name,
    ''' a space and the solid name, so a solid named "Pin1" of class X gets "X Pin1". The For Each
    ''' casts every element of the untyped list to Solid, so callers must pass only solids.
    ''' </summary>
    Private Sub getSolidRows(ByVal list As IEnumerable)


        For Each sol As Solid In list

            Dim tmpType As String = sol.GetType.Name
            Dim tmpName As String = sol.Name
            If TableRows.ContainsKey(tmpType & " " & tmpName) Then

            Else
                Dim tmpSolVol As Double = sol.getVolume

                ' The initial-condition text is "Fixed" if any BC on the solid is a Temperature.
                ' Otherwise it is the first block's strInitTemp, or "Ambient" when that is empty.
                ' An exception swallowed here leaves whatever value was set last, which may still
                ' be "".
                Dim tmpInit As String = ""
                Try
                    For Each bc As BC In sol.BCList

                        If (TypeOf (bc) Is Temperature) = True Then
                            tmpInit = "Fixed"
                            Exit For
                        End If
                    Next
                    If tmpInit = "" Then
                        Dim blk As Block
                        ' Only the first block in Components is read, because of the Exit For.
                        For Each blk In sol.Components.Values
                            tmpInit = blk.strInitTemp
                            Exit For
                        Next
                        If tmpInit = "" Then tmpInit = "Ambient"
                    End If
                Catch ex As Exception
                End Try

                Dim pwr As String = ""

                Try
                    ' If PowerTabFunsOrTotalValue throws, the power-input column stays empty.
                    pwr = sol.PowerTabFunsOrTotalValue(0)
                Catch
                End Try


                Dim solTMax As Single
                Dim solTAvg As Single = 0
                Try
                    ' Result columns are filled only when result.BlockValuesRead is true.
                    ' Otherwise solTMax and solTAvg keep the Single default of 0, and so does
                    ' solPower below.
                    If result.BlockValuesRead Then
                        ' The maximum starts at Single.MinValue so that the first block always
                        ' replaces it. A solid with no blocks ends with Single.MinValue as its
                        ' Tmax.
                        Dim tmpTmax As Single = Single.MinValue
                        Dim blk As Block

                        For Each blk In sol.Components.Values
                            If blk.bResult.Temp_Max > tmpTmax Then tmpTmax = blk.bResult.Temp_Max
                        Next
                        solTMax = tmpTmax


                        Dim solVol As Single = 0
                        Dim solSumVolTAvg As Single = 0

                        ' This is a volume-weighted average. Blocks with (Tavg 20, volume 1) and
                        ' (Tavg 40, volume 3) give (20 + 120) / 4 = 35.
                        For Each blk In sol.Components.Values
                            solSumVolTAvg = solSumVolTAvg + (blk.bResult.Temp_Avg * blk.bResult.Volume)
                            solVol = solVol + blk.bResult.Volume
                        Next

                        ' When the total volume is zero or below, the unscaled weighted sum is
                        ' shown instead and a warning is printed, so no division by zero occurs.
                        If solVol <= 0 Then
                            solTAvg = solSumVolTAvg
                            PrintWarn(tmpName & " has a volume less than or equal to zero!")
                        Else
                            solTAvg = solSumVolTAvg / solVol
                        End If

                    End If
                Catch ex As Exception
                End Try

                Dim solPower As Single
                Try
                    If result.BlockValuesRead Then
                        Dim blk As Block
                        Dim sumPower As Single = 0
                        ' Solid power is the plain sum of the power results of its blocks.
                        For Each blk In sol.Components.Values
                            sumPower = sumPower + blk.bResult.Power
                        Next
                        solPower = sumPower
                    End If
                Catch ex As Exception

                End Try

                Dim xmin As Cell
                Dim ymin As Cell
                Dim zmin As Cell
                Dim xmax As Cell
                Dim ymax As Cell
                Dim zmax As Cell
                ' A single-block solid takes its bounds from the block's X1..Z2, and the loop runs
                ' exactly once. A solid with zero or several blocks uses the solid's own
                ' Xmin..Zmax.
                If sol.Components.Count = 1 Then
                    Dim blk As Block
                    For Each blk In sol.Components.Values
                        Dim x1 As Double = blk.X1
                        Dim y1 As Double = blk.Y1
                        Dim z1 As Double = blk.Z1
                        Dim x2 As Double = blk.X2
                        Dim y2 As Double = blk.Y2
                        Dim z2 As Double = blk.Z2
                        xmin = New Cell(x1)
                        ymin = New Cell(y1)
                        zmin = New Cell(z1)
                        xmax = New Cell(x2)
                        ymax = New Cell(y2)
                        zmax = New Cell(z2)
                    Next
                Else
                    xmin = New Cell(sol.Xmin)
                    ymin = New Cell(sol.Ymin)
                    zmin = New Cell(sol.Zmin)
                    xmax = New Cell(sol.Xmax)
                    ymax = New Cell(sol.Ymax)
                    zmax = New Cell(sol.Zmax)
                End If

                Dim ic As Cell
                ' An empty init string, which is possible only after an exception above, produces
                ' a blank cell instead of a text cell.
                If tmpInit <> "" Then
                    ic = New Cell(tmpInit)
                Else
                    ic = New Cell()
                End If
                Dim subplotRow() As Cell


                ' The argument order follows listview_cell's columns: visible check (the inverse
                ' of Hidden), name, assembly, part, type, include, material, index in CMod,
                ' coordinate, colour, unit "SI", init temperature, power input, overwrite, volume,
                ' Tmax, Tavg, power, then the min and max bounds.
                subplotRow = listview_cell(New Cell("", Not (sol.Hidden)), New Cell(tmpName), New Cell(sol.PartPtr.AssemblyPtr.Name),
                                                New Cell(sol.PartPtr.Name), New Cell(tmpType), New Cell("", sol.Include),
                                                    New Cell(sol.mat.Name), New Cell(CMod.Solid_IndexOf(sol)),
                                                    New Cell(sol.Coord),
                                                    New Cell(sol.Color), New Cell("SI"), ic, New Cell(pwr),
                                                    New Cell("", sol.Overwrite), New Cell(tmpSolVol), New Cell(solTMax),
                                                    New Cell(solTAvg), New Cell(solPower), xmin, ymin, zmin, xmax, ymax, zmax)

                Dim row As New Row(subplotRow)

                Dim selColor As Color
                ' Color_Type decides whose colour tints the row. If no branch matches, selColor
                ' stays at the default Color with R, G and B all 0, so the row text would be
                ' white.
                If Color_Type() = formColor.ColorByEnum.Assembly Then 'assembly
                    selColor = sol.PartPtr.AssemblyPtr.Color
                ElseIf Color_Type() = formColor.ColorByEnum.Part Then 'part
                    selColor = sol.PartPtr.Color
                ElseIf Color_Type() = formColor.ColorByEnum.Material Then 'material
                    selColor = sol.mat.Color
                ElseIf Color_Type() = formColor.ColorByEnum.Solid Then
                    selColor = sol.Color
                End If
                If prefs.ColorListviewItems Then
                    row.BackColor = selColor
                    ' This is a brightness test on R+G+B. (200,100,40) sums to 340 and gets white
                    ' text, while (200,100,60) sums to 360 and gets black. Converting each byte to
                    ' a string and back with CInt yields the same byte value.
                    Dim tmpRGB As Integer = CInt(selColor.R.ToString) + CInt(selColor.G.ToString) + CInt(selColor.B.ToString)
                    If tmpRGB < 350 Then
                        row.ForeColor = Color.White
                    Else
                        row.ForeColor = Color.Black
                    End If
                End If

                ' Storing the row under this key is what makes later calls for the same solid skip
                ' it.
                TableRows.Add(tmpType & " " & tmpName, row)


            End If


        Next
    End Sub

    ''' <summary>
    ''' For each part, rows are built for solids, links, vias and nodes, in that order.
    ''' </summary>
    Private Sub getAllGeomAsmRows(ByVal assembly As Assembly)
        Dim prt As PaRt
        For Each prt In assembly.PaRts
            getSolidRows(prt.SOlids)
            getLinkRows(prt.Links)
            getViaRows(prt.Vias)
            getNodeRows(prt.Nodes)
        Next
    End Sub
    ''' <summary>
    ''' Walks every assembly in CMod, so the whole model's geometry ends up in TableRows.
    ''' </summary>
    Private Sub getAllGeomRows()
        Dim assem As Assembly
        For Each assem In CMod.Assemblies
            getAllGeomAsmRows(assem)
        Next
    End Sub


#Region "Cells/Rows"

    ''' <summary>
    ''' Packs up to 24 cells (indices 0 to 23) into the shared column order. Any argument left out
    ''' stays Nothing at its index.
    ''' </summary>
    Public Function listview_cell(Optional ByVal showCell As Cell = Nothing,
                                  Optional ByVal nameCell As Cell = Nothing, Optional ByVal asmCell As Cell = Nothing,
                                  Optional ByVal partCell As Cell = Nothing, Optional ByVal typeCell As Cell = Nothing,
                                  Optional ByVal includeCell As Cell = Nothing, Optional ByVal matCell As Cell = Nothing,
                                  Optional ByVal installCell As Cell = Nothing, Optional ByVal axisCell As Cell = Nothing,
                                  Optional ByVal colorCell As Cell = Nothing, Optional ByVal unitCell As Cell = Nothing,
                                  Optional ByVal tempCell As Cell = Nothing, Optional ByVal powerinpCell As Cell = Nothing,
                                  Optional ByVal overwriteCell As Cell = Nothing, Optional volumeCell As Cell = Nothing,
                                  Optional tmaxCell As Cell = Nothing, Optional tavgCell As Cell = Nothing, Optional powerCell As Cell = Nothing,
                                  Optional ByVal x1Cell As Cell = Nothing, Optional ByVal y1Cell As Cell = Nothing,
                                  Optional ByVal z1Cell As Cell = Nothing, Optional ByVal x2Cell As Cell = Nothing,
                                  Optional ByVal y2Cell As Cell = Nothing, Optional ByVal z2Cell As Cell = Nothing) As Cell()

        Dim cells(23) As Cell

        cells(0) = showCell
        cells(1) = nameCell
        cells(2) = asmCell
        cells(3) = partCell
        cells(4) = typeCell
        cells(5) = includeCell
        cells(6) = matCell
        cells(7) = installCell
        cells(8) = axisCell
        cells(9) = colorCell
        cells(10) = unitCell
        cells(11) = tempCell
        cells(12) = powerinpCell
        cells(13) = overwriteCell
        cells(14) = volumeCell
        cells(15) = tmaxCell
        cells(16) = tavgCell
        cells(17) = powerCell
        cells(18) = x1Cell
        cells(19) = y1Cell
        cells(20) = z1Cell
        cells(21) = x2Cell
        cells(22) = y2Cell
        cells(23) = z2Cell
        Return cells

    End Function


    ''' <summary>
    ''' Link rows use the key "Link " plus the name. The thermal and electrical flags pick the
    ''' colour and value: both set gives LinkThermElectricColor with ElecResist, thermal only gives
    ''' LinkThermalColor with ThermCoef, and electrical only gives LinkElectricalColor with
    ''' ElecResist. With neither flag set, the default Color and 0 are used.
    ''' </summary>
    Private Sub getLinkRows(ByVal list As IDictionary)

        Dim msg As Integer = 0
        For Each link As Link In list.Values

            If TableRows.ContainsKey("Link " & link.Name) Then

            Else
                Dim tmpClr As Color
                Dim resvalue As Single = 0
                If link.Thermal = True Then
                    If link.isElectrical = True Then
                        tmpClr = CMod.LinkThermElectricColor
                        resvalue = link.ElecResist
                    Else
                        tmpClr = CMod.LinkThermalColor
                        resvalue = link.ThermCoef
                    End If
                Else
                    If link.isElectrical = True Then
                        tmpClr = CMod.LinkElectricalColor
                        resvalue = link.ElecResist
                    End If
                End If


                ' Fills the same 24 columns as listview_cell, but unused columns get empty Cells
                ' instead of Nothing. Column 7 holds the resistance or coefficient value, and
                ' column 8 holds the coordinate frame name.
                Dim lcells(23) As Cell

                lcells(0) = New Cell("", Not (link.Hidden))
                lcells(1) = New Cell(link.Name)
                lcells(2) = New Cell(link.PartPtr.AssemblyPtr.Name)
                lcells(3) = New Cell(link.PartPtr.Name)
                lcells(4) = New Cell("Link")
                lcells(5) = New Cell("", link.Include)
                lcells(6) = New Cell
                lcells(7) = New Cell(resvalue)
                lcells(8) = New Cell(link.CrdFrm.Name)
                lcells(9) = New Cell(tmpClr)
                lcells(10) = New Cell
                lcells(11) = New Cell
                lcells(12) = New Cell
                lcells(13) = New Cell
                lcells(14) = New Cell
                lcells(15) = New Cell
                lcells(16) = New Cell
                lcells(17) = New Cell
                lcells(18) = New Cell(link.X1)
                lcells(19) = New Cell(link.Y1)
                lcells(20) = New Cell(link.Z1)
                lcells(21) = New Cell(link.X2)
                lcells(22) = New Cell(link.Y2)
                lcells(23) = New Cell(link.Z2)

                Dim subplotRow() As Cell = lcells

                Dim row As New Row(subplotRow)

                If prefs.ColorListviewItems Then
                    row.BackColor = tmpClr
                    Dim tmpRGB As Integer = CInt(tmpClr.R.ToString) + CInt(tmpClr.G.ToString) + CInt(tmpClr.B.ToString)
                    If tmpRGB < 350 Then
                        row.ForeColor = Color.White
                    Else
                        row.ForeColor = Color.Black
                    End If
                End If

                TableRows.Add("Link " & link.Name, row)

                msg = msg + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Via rows use the key "Via " plus the name and always take CMod.LinkThermalColor.
    ''' </summary>
    Private Sub getViaRows(ByVal list As IDictionary)
        Dim msg As Integer = 0
        For Each via As Via In list.Values

            If TableRows.ContainsKey("Via " & via.Name) Then

            Else


                Dim tmpClr As Color
                tmpClr = CMod.LinkThermalColor

                ' Only ten cells are given, through the colour column: value 0 in column 7 and an
                ' empty coordinate in column 8. Later columns are not supplied.
                Dim subplotRow() As Cell = {New Cell("", Not (via.Hidden)), New Cell(via.Name),
                                           New Cell(via.PartPtr.AssemblyPtr.Name), New Cell(via.PartPtr.Name),
                                            New Cell("Via"), New Cell("", via.Include), New Cell, New Cell(0),
                                            New Cell(""), New Cell(tmpClr)}

                Dim row As New Row(subplotRow)

                ' Uses the same R+G+B below 350 rule as solid and link rows to pick white or black
                ' text.
                If prefs.ColorListviewItems Then
                    row.BackColor = tmpClr
                    Dim tmpRGB As Integer = CInt(tmpClr.R.ToString) + CInt(tmpClr.G.ToString) + CInt(tmpClr.B.ToString)
                    If tmpRGB < 350 Then
                        row.ForeColor = Color.White
                    Else
                        row.ForeColor = Color.Black
                    End If
                End If

                TableRows.Add("Via " & via.Name, row)

                msg = msg + 1
            End If
        Next
    End Sub
#End Region

#End Region


End Class
