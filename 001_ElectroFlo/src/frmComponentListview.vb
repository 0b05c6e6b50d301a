' Shows every part of the model in an XPTable grid, one row per part, with fixed columns for name,
' assembly, color, volume, temperature, power and position, followed by a name/value column pair
' for each numbered variable found in the model. On load, GetMaxNumPartVars scans functions named
' VAR<n>… and links, boundary conditions and solids named INC<n>… to fill VarIDs, and that count
' fixes how many column pairs are created. LoadParts then builds rows whose pair cells line up
' with VarIDs by position. Editing a value cell passes through two handlers: Table1_EditingStopped
' stores the editor text in newValue, and Table1_CellPropertyChanged maps the column back to a
' variable number and writes newValue into the matching function constant or include flag.
' GetVarNumFromFunction is the shared parser that reads the digits after the prefix.
Imports XPTable.Models
Imports XPTable.Editors
Imports XPTable.Events
Imports XPTable.Renderers

Imports System.Windows.Forms
Imports System.ComponentModel


Public Class frmComponentListview

    '********** SHARED VARIABLES **********
    Private TableRows As New List(Of Row)
    ''' <summary>
    ''' Indexed by variable number, True where some object name carries that number. It grows by
    ''' ReDim Preserve up to the highest number seen and is not reset here, so numbers marked by an
    ''' earlier call stay marked.
    ''' </summary>
    Private VarsUsed(0) As Boolean
    ''' <summary>
    ''' Used variable numbers in ascending order; position i in this list is the i-th name/value
    ''' pair in both the column model and each row's cells.
    ''' </summary>
    Private VarIDs As New List(Of Integer)
    ''' <summary>
    ''' Text of the last finished cell edit, read later by Table1_CellPropertyChanged instead of the
    ''' cell's own data.
    ''' </summary>
    Private newValue As String = ""

    '********** MENUS AND PROPERTIES **********
    Public Enum LVCol
        ''' <summary>
        ''' Indexes of the fixed columns in the order Load builds them; FirstVar is 10, the index of
        ''' the first variable name column.
        ''' </summary>
        Part
        Assembly
        Color
        Volume
        TempMax
        TempAvg
        Power
        X
        Y
        Z

        FirstVar
    End Enum

    Private Sub Table1_EditingStopped(ByVal sender As Object, ByVal e As CellEditEventArgs) Handles Table1.EditingStopped
        Try
            ' Only number and text editors are read; any other editor leaves newValue holding the
            ' previous edit, and errors are ignored.
            If TypeOf e.Editor Is NumberCellEditor Then
                newValue = CType(e.Editor, NumberCellEditor).TextBox.Text
            ElseIf TypeOf e.Editor Is TextCellEditor Then
                newValue = CType(e.Editor, TextCellEditor).TextBox.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmComponentListview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Table1.BeginUpdate()
            ' Create the Column Model
            Dim col_Part As New TextColumn("Part", 100) : col_Part.Editable = False
            Dim col_Asm As New TextColumn("Assembly", 100) : col_Asm.Editable = False
            Dim col_Color As New ColorColumn("Part Color", 110) : col_Color.Editable = False
            Dim col_Vol As New NumberColumn("Volume", 80) : col_Vol.Editable = False
            Dim col_TempMax As New NumberColumn("Temp Max", 80) : col_TempMax.Editable = False
            Dim col_TempAvg As New NumberColumn("Temp Avg", 80) : col_TempAvg.Editable = False
            Dim col_Power As New NumberColumn("Power", 80) : col_Power.Editable = False
            Dim col_X As New NumberColumn("X", 80) : col_X.Editable = False
            Dim col_Y As New NumberColumn("Y", 80) : col_Y.Editable = False
            Dim col_Z As New NumberColumn("Z", 80) : col_Z.Editable = False


            ' Look up to get all vars
            Dim cols() As Column = {col_Part, col_Asm, col_Color, col_Vol, col_TempMax, col_TempAvg, col_Power, _
                                    col_X, col_Y, col_Z}
            ' Upper bound of the ten fixed columns, 9, so the first variable pair lands at indexes
            ' 10 and 11.
            Dim cnt As Integer = cols.GetUpperBound(0)


            Dim maxVar As Integer = GetMaxNumPartVars()

            ' Adds two slots per variable. With VarIDs = {1, 3}: upper bound 13, giving "Var Name
            ' 1" at 10, "Var Val 1" at 11, "Var Name 3" at 12, "Var Val 3" at 13.
            ReDim Preserve cols(cnt + maxVar * 2)

            For i As Integer = 0 To maxVar - 1
                Dim j As Integer = VarIDs(i)
                Dim varName As New TextColumn("Var Name " & j)
                varName.Editable = False
                ' The value column is the only one not set to Editable = False, so it is the only
                ' column whose edits reach Table1_CellPropertyChanged with a variable number.
                Dim varValue As New TextColumn("Var Val " & j)

                cols(cnt + i * 2 + 1) = varName
                cols(cnt + i * 2 + 2) = varValue
            Next

            Table1.ColumnModel = New ColumnModel(cols)

            Table1.EndUpdate()

            ' Rows are built after the column model, since their pair cells follow the same VarIDs
            ' positions set by GetMaxNumPartVars above.
            LoadParts()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ' Loads the parts into the table
    Public Sub LoadParts()
        TableRows.Clear()
        Dim cells() As Cell

        ' Flattens parts from every assembly so row order follows assembly order, then part order
        ' within it.
        Dim allParts As New List(Of PaRtE)
        For Each assem As Assembly In EMod.Assemblies
            For Each part As PaRtE In assem.PaRts
                allParts.Add(part)
            Next
        Next

        For Each part As PaRtE In allParts
            Dim cellName As New Cell(part.Name)
            Dim cellAssem As New Cell(part.AssemblyPtr.Name)
            Dim cellColor As New Cell(part.Color)

            Dim cellVol As Cell = Nothing
            Dim cellTempMax As Cell = Nothing
            Dim cellTempAvg As Cell = Nothing
            Dim cellPower As Cell = Nothing

            Dim totalVolume As Double = 0
            Dim tempMax As Single = 0, tempAvg As Single = 0, totalPower As Single = 0

            Dim actSpaceX As Double = 0, actSpaceY As Double = 0, actSpaceZ As Double = 0

            ' A part without solids keeps zero for volume, temperatures, power and position.
            If part.SOlids.Count > 0 Then
                ' Any exception in this block is swallowed, leaving whatever totals were reached
                ' before it.
                Try
                    If eresult.BlockValuesRead Then
                        tempMax = Single.MaxValue
                        ' Starts from Single.MinValue, so a part whose solids have no blocks shows
                        ' that value as its maximum.
                        Dim tMax As Single = Single.MinValue
                        For Each sol As Solid In part.SOlids
                            For Each blk As Block In sol.Components.Values
                                If blk.bResult.Temp_Max > tMax Then tMax = blk.bResult.Temp_Max
                            Next
                        Next
                        tempMax = tMax

                        ' Volume-weighted average: blocks (Temp_Avg 50, Volume 2) and (80, 1) give
                        ' (100 + 80) / 3 = 60.
                        Dim volTotal As Single = 0
                        Dim tempTotal As Single = 0
                        For Each sol As Solid In part.SOlids
                            For Each blk As Block In sol.Components.Values
                                tempTotal += blk.bResult.Temp_Avg * blk.bResult.Volume
                                volTotal += blk.bResult.Volume
                            Next
                        Next

                        totalVolume = volTotal

                        ' With zero total volume the unweighted product sum is shown as the
                        ' average and a warning is printed.
                        If volTotal <= 0 Then
                            ' Old flo2d files didn't assign volume
                            tempAvg = tempTotal
                            User.PrintWarn(part.Name & " has a volume less than or equal to zero!")
                        Else
                            tempAvg = tempTotal / volTotal
                        End If
                    Else
                        ' Get volume only
                        For Each sol As Solid In part.SOlids
                            ' Without block results only the solid volumes are summed;
                            ' temperatures and power stay zero.
                            totalVolume += sol.getVolume
                        Next
                    End If
                Catch ex As Exception

                End Try

                Try
                    If eresult.BlockValuesRead Then
                        For Each sol As Solid In part.SOlids
                            For Each blk As Block In sol.Components.Values
                                totalPower += blk.bResult.Power
                            Next
                        Next
                    End If
                Catch ex As Exception

                End Try

                ' Position comes from the first solid only: a named coordinate frame supplies its
                ' origin X, Y, Z.
                Dim c As CoordFrame = Nothing
                If part.SOlids.Count > 0 Then
                    Dim firstSolid = part.SOlids(0)
                    If firstSolid.Coord <> "Global" Then
                        c = User.getObjectFromList(firstSolid.Coord, EMod.CoordFrames)
                        actSpaceX = c.X
                        actSpaceY = c.Y
                        actSpaceZ = c.Z
                    End If
                End If

                ' Global frame: the center of the bounding box over all blocks, e.g. X1 from 0 and
                ' X2 up to 4 gives X = 2.
                If c Is Nothing Then
                    'global or default coord Frame
                    Dim minX As Double = Double.MaxValue
                    Dim minY As Double = Double.MaxValue
                    Dim minZ As Double = Double.MaxValue
                    Dim maxX As Double = Double.MinValue
                    Dim maxY As Double = Double.MinValue
                    Dim maxZ As Double = Double.MinValue
                    For Each sol As Solid In part.SOlids
                        For Each blk As Block In sol.Components.Values
                            If blk.X1 < minX Then minX = blk.X1
                            If blk.Y1 < minY Then minY = blk.Y1
                            If blk.Z1 < minZ Then minZ = blk.Z1
                            If blk.X2 > maxX Then maxX = blk.X2
                            If blk.Y2 > maxY Then maxY = blk.Y2
                            If blk.Z2 > maxZ Then maxZ = blk.Z2
                        Next
                    Next

                    actSpaceX = (minX + maxX) * 0.5
                    actSpaceY = (minY + maxY) * 0.5
                    actSpaceZ = (minZ + maxZ) * 0.5
                End If

            End If

            Dim cellActSpaceX As New Cell(actSpaceX)
            Dim cellActSpaceY As New Cell(actSpaceY)
            Dim cellActSpaceZ As New Cell(actSpaceZ)


            cellVol = New Cell(totalVolume)
            cellTempMax = New Cell(tempMax)
            cellTempAvg = New Cell(tempAvg)
            cellPower = New Cell(totalPower)

            cells = {cellName, cellAssem, cellColor, cellVol, cellTempMax, cellTempAvg, cellPower, _
                        cellActSpaceX, cellActSpaceY, cellActSpaceZ}
            ' Same upper bound 9 as the column model, so cells and columns share the pair indexes.
            Dim cnt As Integer = cells.GetUpperBound(0)


            Dim maxVarCnt As Integer = VarIDs.Count
            ' Sized VarIDs.Count + 1 and indexed by position in VarIDs, not by variable number.
            Dim hasVar(maxVarCnt) As Boolean
            Dim varName(maxVarCnt) As String, varVal(maxVarCnt) As String
            For Each f As VarFunct In EMod.Functions
                Dim Suffix As String = PaRtE.GetPartSuffix(part)
                Dim objName As String = f.Name
                ' Only functions whose name both starts with "VAR" and ends with this part's
                ' suffix belong to the row; this test is case-sensitive, while GetMaxNumPartVars
                ' upper-cases the name first.
                If f.Name.EndsWith(Suffix) AndAlso f.Name.StartsWith("VAR") Then
                    Dim startPos As Integer = "VAR".Length
                    ' startPos is passed ByRef and moved past the digits, so the substring below
                    ' is the text between the number and the suffix. For "VAR12Height" plus
                    ' suffix, startPos goes from 3 to 5 and the name becomes "Height".
                    Dim varNumStr As String = GetVarNumFromFunction(f.Name, startPos)
                    If IsNumeric(varNumStr) Then
                        Dim varNum As Integer = varNumStr
                        Dim ind As Integer = VarIDs.IndexOf(varNum)

                        hasVar(ind) = True
                        varName(ind) = f.Name.Substring(startPos, f.Name.Length - Suffix.Length - startPos)
                        ' The value shown is C0 of the function's first property entry.
                        varVal(ind) = f.FunctProps(0).C0
                    End If
                End If
            Next

            For Each lnk As Link In part.Links.Values
                Dim Suffix As String = PaRtE.GetPartSuffix(part)
                Dim objName As String = lnk.Name
                ' INC-prefixed links are matched the same way; several matching objects for one
                ' number have their names joined with ", ".
                If lnk.Name.EndsWith(Suffix) AndAlso lnk.Name.StartsWith("INC") Then
                    Dim startPos As Integer = "INC".Length
                    Dim varNumStr As String = GetVarNumFromFunction(lnk.Name, startPos)
                    If IsNumeric(varNumStr) Then
                        Dim varNum As Integer = varNumStr
                        Dim ind As Integer = VarIDs.IndexOf(varNum)

                        hasVar(ind) = True

                        If varName(ind) IsNot Nothing AndAlso varName(ind).Length > 0 Then
                            varName(ind) += ", " & lnk.Name.Substring(startPos, lnk.Name.Length - Suffix.Length - startPos)
                        Else
                            varName(ind) = lnk.Name.Substring(startPos, lnk.Name.Length - Suffix.Length - startPos)
                        End If

                        ' Value is overwritten by each match, so the include flag of the last
                        ' matching object is shown.
                        varVal(ind) = lnk.Include
                    End If
                End If
            Next

            ' Boundary conditions come from the model-wide list and are tied to this part only by
            ' the name suffix.
            For Each bCond As BC In EMod.BCs_List
                Dim Suffix As String = PaRtE.GetPartSuffix(part)
                Dim objName As String = bCond.Name
                If bCond.Name.EndsWith(Suffix) AndAlso bCond.Name.StartsWith("INC") Then
                    Dim startPos As Integer = "INC".Length
                    Dim varNumStr As String = GetVarNumFromFunction(bCond.Name, startPos)
                    If IsNumeric(varNumStr) Then
                        Dim varNum As Integer = varNumStr
                        Dim ind As Integer = VarIDs.IndexOf(varNum)

                        hasVar(ind) = True

                        If varName(ind) IsNot Nothing AndAlso varName(ind).Length > 0 Then
                            varName(ind) += ", " & bCond.Name.Substring(startPos, bCond.Name.Length - Suffix.Length - startPos)
                        Else
                            varName(ind) = bCond.Name.Substring(startPos, bCond.Name.Length - Suffix.Length - startPos)
                        End If

                        varVal(ind) = bCond.Include
                    End If
                End If
            Next

            For Each sol As Solid In part.SOlids
                Dim Suffix As String = PaRtE.GetPartSuffix(part)
                Dim objName As String = sol.Name
                If sol.Name.EndsWith(Suffix) AndAlso sol.Name.StartsWith("INC") Then
                    Dim startPos As Integer = "INC".Length
                    Dim varNumStr As String = GetVarNumFromFunction(sol.Name, startPos)
                    If IsNumeric(varNumStr) Then
                        Dim varNum As Integer = varNumStr
                        Dim ind As Integer = VarIDs.IndexOf(varNum)

                        hasVar(ind) = True
                        If varName(ind) IsNot Nothing AndAlso varName(ind).Length > 0 Then
                            varName(ind) += ", " & sol.Name.Substring(startPos, sol.Name.Length - Suffix.Length - startPos)
                        Else
                            varName(ind) = sol.Name.Substring(startPos, sol.Name.Length - Suffix.Length - startPos)
                        End If

                        ' Solids are checked last, so a matching solid's include flag replaces any
                        ' link or condition value for the same number.
                        varVal(ind) = sol.Include()
                    End If
                End If
            Next

            ' Variables with no matching object for this part get empty name and value cells,
            ' keeping later pairs aligned.
            ReDim Preserve cells(cnt + maxVarCnt * 2)

            For i As Integer = 0 To maxVarCnt - 1
                Dim n As String = ""
                Dim v As String = ""
                If hasVar(i) Then
                    n = varName(i)
                    v = varVal(i)
                End If

                cells(cnt + i * 2 + 1) = New Cell(n)
                cells(cnt + i * 2 + 2) = New Cell(v)
            Next

            Dim Row As New Row(cells)

            ' Set the row background color
            Dim rowColor As Color = part.Color()
            If prefs.ColorListviewItems Then
                Row.BackColor = rowColor

                ' Set the forecolor to white if sum of values < 350
                If (CInt(rowColor.R.ToString) + CInt(rowColor.G.ToString) + CInt(rowColor.B.ToString)) < 350 Then
                    Row.ForeColor = Color.White
                Else
                    Row.ForeColor = Color.Black
                End If
            End If

            TableRows.Add(Row)
        Next

        ' With no parts the upper bound is -1, giving an empty array and an empty table.
        Dim tblRows(TableRows.Count - 1) As Row
        Dim rowInd As Integer = 0
        For Each r As Row In TableRows
            tblRows(rowInd) = r
            rowInd += 1
        Next

        Table1.TableModel = New TableModel(tblRows)
    End Sub

    ''' <summary>
    ''' Collects every variable number used anywhere in the model, not just per part, fills VarIDs
    ''' in ascending order and returns how many there are; Load sizes the column model from this
    ''' count.
    ''' </summary>
    Public Function GetMaxNumPartVars() As Integer
        For Each f As VarFunct In EMod.Functions
            Dim objName As String = f.Name
            ' Prefix test is case-insensitive, but the digits are still read from the original
            ' name.
            If objName.ToUpper.StartsWith("VAR") Then
                Dim startPos As Integer = "VAR".Length
                Dim varNumStr As String = GetVarNumFromFunction(objName, startPos)

                If IsNumeric(varNumStr) Then
                    Dim varNum As Integer = CInt(varNumStr)

                    If VarsUsed.GetUpperBound(0) < varNum Then
                        ReDim Preserve VarsUsed(varNum)
                    End If

                    VarsUsed(varNum) = True
                End If
            End If
        Next

        ' Links, boundary conditions and solids are gathered so one loop applies the INC prefix
        ' rule to all three.
        Dim EFlo_Objs As New List(Of EFlo_Object)
        For Each lnk As Link In EMod.Links.Values
            EFlo_Objs.Add(lnk)
        Next

        For Each bCond As BC In EMod.BCs_List
            EFlo_Objs.Add(bCond)
        Next

        For Each sol As Solid In EMod.Solids
            EFlo_Objs.Add(sol)
        Next

        For Each obj In EFlo_Objs
            Dim objName As String = obj.Name
            If objName.ToUpper.StartsWith("INC") Then
                Dim startPos As Integer = "INC".Length
                Dim varNumStr As String = GetVarNumFromFunction(objName, startPos)

                If IsNumeric(varNumStr) Then
                    Dim varNum As Integer = CInt(varNumStr)

                    If VarsUsed.GetUpperBound(0) < varNum Then
                        ReDim Preserve VarsUsed(varNum)
                    End If

                    VarsUsed(varNum) = True
                End If
            End If
        Next

        VarIDs.Clear()
        ' Starts at 0, so a variable numbered 0 also gets a column, and VarIDs ends up in
        ' ascending order.
        For i As Integer = 0 To VarsUsed.GetUpperBound(0)
            If VarsUsed(i) Then VarIDs.Add(i)
        Next

        Return VarIDs.Count
    End Function

    Private Sub Table1_CellPropertyChanged(ByVal sender As Object, ByVal e As XPTable.Events.CellEventArgs) Handles Table1.CellPropertyChanged
        Try
            ' Only a real change is written back to the model.
            If e.OldValue <> e.Cell.Data Then
                'changed
                Dim partName As String = Table1.TableModel(e.Cell.Row.Index, 0).Text
                Dim assemName As String = Table1.TableModel(e.Cell.Row.Index, 1).Text
                Dim c As Cell = Table1.TableModel(e.Cell.Row.Index, e.Column)

                Dim _FirstColumnID As Integer = LVCol.FirstVar
                ' Maps the edited value column back to a pair index: column 13 gives (13 - 10 - 1)
                ' * 0.5 = 1, so VarIDs(1).
                Dim varID As Integer = VarIDs(CInt((e.Column - _FirstColumnID - 1) * 0.5))
                ' Part and assembly names are read from the row's first two cells to rebuild the
                ' suffix the objects carry.
                Dim Suffix As String = PaRtE.GetPartSuffix(partName, assemName)


                ' If function with name VAR and unique to this part
                Dim wasModified As Boolean = False
                ' Every matching VAR function gets newValue as its constant; if any matched,
                ' include flags are not touched.
                For Each f As VarFunct In EMod.Functions
                    Dim objName As String = f.Name
                    If objName.StartsWith("VAR") AndAlso objName.EndsWith(Suffix) Then
                        Dim startPos As Integer = "VAR".Length
                        Dim varNumString As String = GetVarNumFromFunction(objName, startPos)

                        If IsNumeric(varNumString) AndAlso CInt(varNumString) = varID Then
                            f.modify_function_c0(objName, newValue)
                            wasModified = True
                        End If
                    End If
                Next

                ' Otherwise look for include flags
                If Not wasModified Then
                    Dim part As PaRtE = User.getPartFromName(partName, assemName)

                    For Each lnk As Link In part.Links.Values
                        Dim objName As String = lnk.Name
                        If objName.StartsWith("INC") AndAlso objName.EndsWith(Suffix) Then
                            Dim startPos As Integer = "INC".Length
                            Dim varNumString As String = GetVarNumFromFunction(objName, startPos)

                            If IsNumeric(varNumString) AndAlso CInt(varNumString) = varID Then
                                Dim newIncl As Boolean = False
                                Try
                                    ' newValue is converted from text to Boolean; text that cannot
                                    ' convert lands in the Catch below.
                                    newIncl = newValue
                                Catch errEx As Exception
                                    ' The rethrown message is caught by the outer handler and
                                    ' reported through User.PrintErr.
                                    Throw New Exception("Invalid Boolean value for Include Flag. Must be True or False")
                                End Try
                                lnk.modify_links_include(lnk.Name, newIncl)
                            End If
                        End If
                    Next

                    ' Unlike links and solids, boundary conditions are searched in the model-wide
                    ' list, filtered by suffix.
                    For Each bCond As BC In EMod.BCs_List
                        Dim objName As String = bCond.Name
                        If objName.StartsWith("INC") AndAlso objName.EndsWith(Suffix) Then
                            Dim startPos As Integer = "INC".Length
                            Dim varNumString As String = GetVarNumFromFunction(objName, startPos)

                            If IsNumeric(varNumString) AndAlso CInt(varNumString) = varID Then
                                Dim newIncl As Boolean = False
                                Try
                                    newIncl = newValue
                                Catch errEx As Exception
                                    Throw New Exception("Invalid Boolean value for Include Flag. Must be True or False")
                                End Try
                                bCond.modify_BC_include(bCond.Name, newIncl, bCond.GetType.Name)
                            End If
                        End If
                    Next

                    For Each sol As Solid In part.SOlids
                        Dim objName As String = sol.Name
                        If objName.StartsWith("INC") AndAlso objName.EndsWith(Suffix) Then
                            Dim startPos As Integer = "INC".Length
                            Dim varNumStr As String = GetVarNumFromFunction(objName, startPos)

                            If IsNumeric(varNumStr) AndAlso CInt(varNumStr) = varID Then
                                Dim newIncl As Boolean = False
                                Try
                                    newIncl = newValue
                                Catch errEx As Exception
                                    Throw New Exception("Invalid Boolean value for Include Flag. Must be True or False")
                                End Try
                                sol.modify_solid_include(sol.Name, newIncl)
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the run of digits starting at chrInd and returns it as text, advancing chrInd past
    ''' them. For "INC7Pump" with chrInd 3 it returns "7" and leaves chrInd at 4; with no digit
    ''' there it returns an empty string, which callers reject through IsNumeric.
    ''' </summary>
    Public Function GetVarNumFromFunction(ByVal name As String, ByRef chrInd As Integer) As String
        Dim varNum As String = ""

        ' Add numbers after the prefix until not a number
        Do Until chrInd >= name.Length OrElse Not IsNumeric(name.Chars(chrInd))
            varNum &= name.Chars(chrInd)
            chrInd += 1
        Loop

        Return varNum
    End Function


End Class
