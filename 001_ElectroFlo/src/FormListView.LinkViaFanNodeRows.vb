' Builds the rows of the form's list table for links, vias, fans and nodes. Each row is stored in
' TableRows under a key made of the item's kind and name, so an item already present is skipped.
' Each row builder passes its cells by position to listview_cell, which puts them into the table's
' column order and fills every slot left out with an empty cell. When the coloring preference is
' on, a row takes its kind's color as background and gets white or black text depending on how
' bright that color is.
Imports XPTable.Models

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

#Region "Add Table Rows"

    ''' <summary>
    ''' Parameters arrive in one order, but the returned 24-cell array places the three result cells
    ''' (tmax, tavg, power) right after the name. So the 16th to 18th positional arguments end up at
    ''' indexes 2 to 4. Every caller passes arguments by position, so adding or moving a parameter
    ''' shifts data into different columns for all of them.
    ''' </summary>
    Public Function listview_cell(Optional ByVal showCell As Cell = Nothing,
                                  Optional ByVal nameCell As Cell = Nothing,
                                  Optional ByVal asmCell As Cell = Nothing,
                                  Optional ByVal partCell As Cell = Nothing,
                                  Optional ByVal typeCell As Cell = Nothing,
                                  Optional ByVal includeCell As Cell = Nothing,
                                  Optional ByVal matCell As Cell = Nothing,
                                  Optional ByVal installCell As Cell = Nothing,
                                  Optional ByVal axisCell As Cell = Nothing,
                                  Optional ByVal colorCell As Cell = Nothing,
                                  Optional ByVal unitCell As Cell = Nothing,
                                  Optional ByVal tempCell As Cell = Nothing,
                                  Optional ByVal powerinpCell As Cell = Nothing,
                                  Optional ByVal overwriteCell As Cell = Nothing,
                                  Optional ByVal volumeCell As Cell = Nothing,
                                  Optional ByVal tmaxCell As Cell = Nothing,
                                  Optional ByVal tavgCell As Cell = Nothing,
                                  Optional ByVal powerCell As Cell = Nothing,
                                  Optional ByVal x1Cell As Cell = Nothing,
                                  Optional ByVal y1Cell As Cell = Nothing,
                                  Optional ByVal z1Cell As Cell = Nothing,
                                  Optional ByVal x2Cell As Cell = Nothing,
                                  Optional ByVal y2Cell As Cell = Nothing,
                                  Optional ByVal z2Cell As Cell = Nothing) As XPTable.Models.Cell()
        Dim cells() As XPTable.Models.Cell = {showCell, nameCell, tmaxCell, tavgCell, powerCell, asmCell, partCell, typeCell,
                                              includeCell, matCell, installCell, axisCell, colorCell, unitCell, tempCell,
                                              powerinpCell, overwriteCell, volumeCell, x1Cell, y1Cell, z1Cell, x2Cell, y2Cell, z2Cell}
        ' Any omitted or Nothing argument becomes a blank cell, so the array never holds Nothing
        ' and every row gets all 24 columns.
        For i As Integer = 0 To cells.Length - 1
            If cells(i) Is Nothing Then
                cells(i) = New Cell()
            End If
        Next
        Return cells
    End Function

    Private Sub getLinkRows(ByVal list As IDictionary)
        Dim i As Integer
        i = 0
        ' Each dictionary value is cast to GlbLink.Link, so the dictionary must hold only links.
        For Each ilnk As GlbLink.Link In list.Values
            ' The key "Link " plus the name keeps link rows apart from via, fan and node rows with
            ' the same name. Only the first link seen with a given name gets a row.
            If TableRows.ContainsKey("Link " & ilnk.Name) = False Then ' Check for repeates
                Dim cells() As XPTable.Models.Cell
                Dim linkColor As Color
                Dim var As Single = 0
                ' Thermal links that are also electrical show their electrical resistance, and
                ' purely thermal links show their thermal coefficient. Purely electrical links
                ' show resistance. A link that is neither keeps var at 0 and linkColor at its
                ' default value, whose R, G and B are all zero.
                If ilnk.Thermal = True Then
                    If ilnk.isElectrical Then
                        linkColor = GlbModelE.EMod.LinkThermElectricColor
                        var = ilnk.ElecResist
                    Else
                        linkColor = GlbModelE.EMod.LinkThermalColor
                        var = ilnk.ThermCoef
                    End If
                ElseIf ilnk.isElectrical Then
                    linkColor = GlbModelE.EMod.LinkElectricalColor
                    var = ilnk.ElecResist
                End If

                ' By position, var fills the install slot and the coordinate frame name fills the
                ' axis slot. Eight empty cells cover unit through power, leaving the last six
                ' slots for the two global end points. The link's PartPtr and its AssemblyPtr must
                ' both be set, since their names are read here.
                cells = listview_cell(New Cell("", ilnk.Hidden = False),
                                       New Cell(ilnk.Name),
                                       New Cell(ilnk.PartPtr.AssemblyPtr.Name),
                                       New Cell(ilnk.PartPtr.Name),
                                       New Cell("Link"),
                                       New Cell("", ilnk.Include),
                                       New Cell(),
                                       New Cell(var),
                                       New Cell(ilnk.CrdFrm.Name),
                                       New Cell(linkColor),
                                       New Cell(), New Cell(), New Cell(), New Cell(), New Cell(), New Cell(),
                                       New Cell(), New Cell(), New Cell(ilnk.GetGlbX1), New Cell(ilnk.GetGlbY1),
                                       New Cell(ilnk.GetGlbZ1), New Cell(ilnk.GetGlbX2),
                                       New Cell(ilnk.GetGlbY2), New Cell(ilnk.GetGlbZ2))

                Dim row As New XPTable.Models.Row(cells)
                If GlbPreferences.prefs.ColorListviewItems Then
                    row.BackColor = linkColor

                    ' The components are summed as Integer, because the total can reach 765, which
                    ' does not fit in a Byte. For example, (100, 100, 100) sums to 300 and gets
                    ' white text, while (200, 200, 200) sums to 600 and gets black text.
                    If CType(linkColor.R.ToString, Integer) + CType(linkColor.G.ToString, Integer) + CType(linkColor.B.ToString, Integer) < 350 Then
                        row.ForeColor = Color.White
                    Else
                        row.ForeColor = Color.Black
                    End If

                End If

                ' The ContainsKey check above keeps this Add from ever meeting a key that is
                ' already present.
                TableRows.Add("Link " & ilnk.Name, row)
                i += 1
            End If
        Next
    End Sub


    Private Sub getViaRows(ByVal list As IDictionary)

        Dim i As Integer
        i = 0
        ' Values are cast to GlbVia.Via, and keys use the "Via " prefix so they cannot clash with
        ' links of the same name.
        For Each ivia As GlbVia.Via In list.Values
            If TableRows.ContainsKey("Via " & ivia.Name) = False Then
                Dim cells() As XPTable.Models.Cell

                Dim linkColor As Color
                linkColor = GlbModelE.EMod.LinkThermalColor
                ' Only ten arguments are passed, so the remaining fourteen slots, including all
                ' coordinates and results, become blank cells. Vias always use the thermal link
                ' color and show 0 in the install slot.
                cells = listview_cell(New Cell("", ivia.Hidden = False),
                                       New Cell(ivia.Name),
                                       New Cell(ivia.PartPtr.AssemblyPtr.Name),
                                       New Cell(ivia.PartPtr.Name),
                                       New Cell("Via"),
                                       New Cell("", ivia.Include),
                                       New Cell(),
                                       New Cell(0),
                                       New Cell(""),
                                       New Cell(linkColor))

                Dim row As New XPTable.Models.Row(cells)
                If GlbPreferences.prefs.ColorListviewItems Then
                    row.BackColor = linkColor

                    ' Same brightness rule as for links: a component sum below 350 gives white
                    ' text.
                    If CType(linkColor.R.ToString, Integer) + CType(linkColor.G.ToString, Integer) + CType(linkColor.B.ToString, Integer) < 350 Then
                        row.ForeColor = Color.White
                    Else
                        row.ForeColor = Color.Black
                    End If

                End If
                TableRows.Add("Via " & ivia.Name, row)
                i += 1
            End If
        Next

    End Sub


    Private Sub getFanRows(ByVal list As IDictionary)
        Dim i As Integer
        i = 0
        ' Values are cast to BCFan.Fan. Keys use the "Fan " prefix, and only the first fan with a
        ' given name is added.
        For Each ifan As BCFan.Fan In list.Values
            If TableRows.ContainsKey("Fan " & ifan.Name) = False Then


                Dim cells() As XPTable.Models.Cell

                Dim fancolor As Color


                fancolor = GlbModelE.EMod.FanColor

                ' Fans have no part pointer read here, so the assembly and part columns are empty
                ' strings. Like vias, only ten slots are filled and the rest are blank.
                cells = listview_cell(New Cell("", ifan.Hidden = False),
                                       New Cell(ifan.Name),
                                       New Cell(""),
                                       New Cell(""),
                                       New Cell("Fan"),
                                       New Cell("", ifan.Include),
                                       New Cell(),
                                       New Cell(0),
                                       New Cell(""),
                                       New Cell(fancolor))


                Dim row As New XPTable.Models.Row(cells)
                If GlbPreferences.prefs.ColorListviewItems Then
                    row.BackColor = fancolor

                    ' White text is used when the fan color's component sum is under 350,
                    ' otherwise black.
                    If CType(fancolor.R.ToString, Integer) + CType(fancolor.G.ToString, Integer) + CType(fancolor.B.ToString, Integer) < 350 Then
                        row.ForeColor = Color.White
                    Else
                        row.ForeColor = Color.Black
                    End If

                End If
                TableRows.Add("Fan " & ifan.Name, row)
                i += 1
            End If

        Next



    End Sub


    ''' <summary>
    ''' Unlike the other builders, this takes any enumerable of nodes rather than a dictionary's
    ''' values. Each item is cast to GlbLink.Node.
    ''' </summary>
    Private Sub getNodeRows(ByVal list As IEnumerable)
        ' this procesdure will add the rows to the listview
        Dim i As Integer
        i = 0
        For Each inode As GlbLink.Node In list
            If TableRows.ContainsKey("Node " & inode.Name) = False Then
                Dim cells() As XPTable.Models.Cell


                Dim fixedTemperatureCell As Cell = Nothing
                ' A value appears only when the node is flagged as fixed temperature and its
                ' Temperature.DataSW is 0. In every other case the cell is blank.
                If inode.Fixed_Temperature Then
                    If inode.Temperature.DataSW = 0 Then
                        fixedTemperatureCell = New Cell(inode.Temperature.Value)
                    End If
                End If
                If fixedTemperatureCell Is Nothing Then
                    fixedTemperatureCell = New Cell("")
                End If

                Dim tempSegCell As Cell = Nothing
                Dim tempAvgSegCell As Cell = Nothing
                Dim heatSegCell As Cell = Nothing
                ' Without a result object all three result cells stay blank. With one, the max and
                ' average columns both show the same ndResult.Temperature.
                If Not inode.ndResult Is Nothing Then
                    tempSegCell = New Cell(inode.ndResult.Temperature)
                    tempAvgSegCell = New Cell(inode.ndResult.Temperature)
                    heatSegCell = New Cell(inode.ndResult.Heat)
                End If

                If tempSegCell Is Nothing Then
                    tempSegCell = New Cell("")
                End If
                If tempAvgSegCell Is Nothing Then
                    tempAvgSegCell = New Cell("")
                End If
                If heatSegCell Is Nothing Then
                    heatSegCell = New Cell("")
                End If
                ' Include is always checked for nodes. The install slot holds 0, and axis shows
                ' the coordinate frame name. Positional arguments 12 and 16 to 18 fill the temp,
                ' tmax, tavg and power slots.
                cells = listview_cell(New Cell("", inode.Hidden = False),
                                      New Cell(inode.Name),
                                      New Cell(inode.PartPtr.AssemblyPtr.Name),
                                      New Cell(inode.PartPtr.Name),
                                      New Cell("Node"),
                                      New Cell("", True),
                                      New Cell(),
                                      New Cell(0),
                                      New Cell(inode.CrdFrm.Name),
                                      New Cell(GlbModelE.EMod.NodeColor),
                                      New Cell(""),
                                      fixedTemperatureCell,
                                      New Cell(""),
                                      New Cell(""),
                                      New Cell(""),
                                      tempSegCell,
                                      tempAvgSegCell,
                                      heatSegCell)

                Dim row As New XPTable.Models.Row(cells)
                If GlbPreferences.prefs.ColorListviewItems Then
                    row.BackColor = GlbModelE.EMod.NodeColor

                    ' The shared node color decides the text color: a component sum below 350
                    ' gives white, otherwise black.
                    If CType(GlbModelE.EMod.NodeColor.R.ToString, Integer) + CType(GlbModelE.EMod.NodeColor.G.ToString, Integer) + CType(GlbModelE.EMod.NodeColor.B.ToString, Integer) < 350 Then
                        row.ForeColor = Color.White
                    Else
                        row.ForeColor = Color.Black
                    End If

                End If
                ' Rows are keyed "Node " plus the name, so a second node with the same name is
                ' silently skipped.
                TableRows.Add("Node " & inode.Name, row)
                i += 1
            End If

        Next


    End Sub

#End Region

End Class
