' Writes several sections of a fixed-column text input file on file number 2: electrical links, a
' multi-system directory, transient time parameters and via data. Resistances are converted to SI
' before they are written. Input_Links_Electrical first counts the rows it will write and prints
' that count, then resolves both end points of each included electrical link into coordinates and
' passes every row to Input_Link_Elec_or_Therm. Input_Transient_Params samples every
' time-dependent table at each step of each parameter interval, writes one row per step, and lets
' the user abort if some tables could not be filled. Every routine writes with PrintLine or Print
' on file 2, so that file must already be open.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Partial Module GlbModel
    Partial Public Class Model

        '------ Time Dependent Values

#Region " Input Electric Conduction "
        ''' <summary>
        ''' Finds the second end point of a link whose first end is one surface of a Surfaces1 set.
        ''' It then passes both ends to Input_Link_Elec_or_Therm. For an XYZ second end the stored
        ''' coordinates are used, and for a Node the node's coordinates. For a Surface the point of
        ''' the first entry in Surfaces2 is used, and for a Block the centre of its box. If the
        ''' second-end solid is excluded, no row is written for this first-end surface.
        ''' </summary>
        Private Sub Input_Links_Electrical_43_helper(ByVal FixedValue_ As Single, ByVal Resist_ As Single, ByVal x1_ As Double, ByVal y1_ As Double, ByVal z1_ As Double, ByVal ThermElecSW_ As Byte, ByVal lnk As GlbLink.Link)

            ' These have no initializer, so they stay 0 if AppReg2 matches none of the cases
            ' below.
            Dim x2_ As Double, y2_ As Double, z2_ As Double

            Select Case lnk.AppReg2
                Case GlbLink.LnkAR2Enum.XYZ
                    x2_ = lnk.X2
                    y2_ = lnk.Y2
                    z2_ = lnk.Z2
                Case GlbLink.LnkAR2Enum.Node
                    With lnk.Node2
                        x2_ = .X
                        y2_ = .Y
                        z2_ = .Z
                    End With
                Case GlbLink.LnkAR2Enum.Surface
                    ' Only the first surface of Surfaces2 is used, however many the set holds.
                    Dim srf2 As GlbSurface.Surface = lnk.Surfaces2(0)
                    With srf2
                        If Not .Block.Solid.Include Then Exit Sub
                        .getSurfacePointLocation(srf2, x2_, y2_, z2_)
                    End With
                Case GlbLink.LnkAR2Enum.Block
                    With lnk.Block2
                        If Not .Solid.Include Then Exit Sub
                        ' The box centre is the midpoint of each pair of opposite faces, for
                        ' example X1=1 and X2=3 give x2_=2.
                        x2_ = (.X1 + .X2) / 2
                        y2_ = (.Y1 + .Y2) / 2
                        z2_ = (.Z1 + .Z2) / 2
                    End With
            End Select
            ' The fixed value, resistance and switch are passed on exactly as the caller gave
            ' them.
            Input_Link_Elec_or_Therm(FixedValue_, Resist_, x1_, y1_, z1_, x2_, y2_, z2_, ThermElecSW_, lnk)
        End Sub
        ''' <summary>
        ''' Makes two passes over Links.Values: the first counts the rows, the second writes them,
        ''' so the count line comes before the table. Only links that are both included and
        ''' electrical are used. A first end that is a Surface or SurfaceCenters set gives one row
        ''' per surface on an included solid, through the helper. Any other first end gives one row.
        ''' </summary>
        Private Sub Input_Links_Electrical()
            Dim i As Integer
            Dim LinkInds As Integer
            Dim j2fact As Integer
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Element Links >>")
            PrintLine(2)
            Dim ThermElecSW As Byte
            Dim FixedValue_ As Single
            Dim Resist_ As Single

            PrintLine(2, "No of Links")
            PrintLine(2, "-------------")
            'Find the total number of thermal grey links to output
            LinkInds = 0
            ' The header count is 1 per included electrical link, or 1 per included solid among
            ' Surfaces1 when AppReg1 is Surface or SurfaceCenters, as the rows below are written.
            For Each lnk As GlbLink.Link In Links.Values

                If lnk.Include AndAlso lnk.isElectrical Then
                    ' Example: a link whose Surfaces1 holds three surfaces, two of them on
                    ' included solids, adds 2 to LinkInds, while an XYZ-to-XYZ link adds 1.
                    j2fact = 1
                    If lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface OrElse lnk.AppReg1 = GlbLink.LnkAR1Enum.SurfaceCenters Then
                        j2fact = 0
                        With lnk
                            For Each srf As GlbSurface.Surface In .Surfaces1
                                If srf.Block.Solid.Include Then j2fact += 1
                            Next
                        End With
                    End If
                    LinkInds += 1 * j2fact

                End If
            Next
            ' The count is written on its own line under the heading, before the column headings.
            PrintLine(2, LinkInds)

            ' When no link qualifies, only the count 0 is written and the column headings are left
            ' out.
            If (LinkInds > 0) Then
                Dim ThisLink As GlbLink.Link
                Dim x1, y1, z1, x2, y2, z2 As Double
                Dim lnk_Res_Val As Single

                ' Every row in this section is written with a fixed value of 0 and a switch of 1.
                ' Only the resistance and the coordinates change from row to row.
                FixedValue_ = 0
                Resist_ = 0
                ThermElecSW = 1

                ' The column headings are padded to line up with the value columns that
                ' Input_Link_Elec_or_Therm writes under them.
                PrintLine(2, "Method", SPC(1), "  Fixed Value  ", SPC(1), "  Resistance  ", SPC(1), "      X1       ", SPC(1), "      Y1       ", SPC(1), "      Z1       ", SPC(1), "      X2       ", SPC(1), "      Y2       ", SPC(1), "      Z2       ", SPC(1), "Type")
                PrintLine(2, "------", SPC(1), "---------------", SPC(1), "--------------", SPC(1), "---------------", SPC(1), "---------------", SPC(1), "---------------", SPC(1), "---------------", SPC(1), "---------------", SPC(1), "---------------", SPC(1), "----")
                For Each ThisLink In Links.Values
                    If ThisLink.Include AndAlso ThisLink.isElectrical Then
                        ' Surface and SurfaceCenters first ends are handled entirely here. The
                        ' helper finds the second end for each included surface.
                        Select Case ThisLink.AppReg1
                            Case GlbLink.LnkAR1Enum.Surface, GlbLink.LnkAR1Enum.SurfaceCenters
                                For Each SrfAR1 As GlbSurface.Surface In ThisLink.Surfaces1
                                    With SrfAR1
                                        If .Block.Solid.Include Then
                                            .getSurfacePointLocation(SrfAR1, x1, y1, z1)
                                            ' The stored resistance is copied from ElecResist for
                                            ' each surface and then converted to SI, so every row
                                            ' starts from the link's own value.
                                            lnk_Res_Val = ThisLink.ElecResist
                                            GlbDefinition.User.Convert_Value_To_SI(lnk_Res_Val, GlbUnit.EnumUnit.Electrical_Resistance)
                                            Input_Links_Electrical_43_helper(FixedValue_, lnk_Res_Val, x1, y1, z1, ThermElecSW, ThisLink)
                                        End If
                                    End With
                                Next
                                ' Moves on to the next link so that the general path below does
                                ' not write more rows for this link.
                                Continue For
                        End Select

                        ' The second end is resolved here. The coordinates are only set when
                        ' AppReg2 matches one of the four cases.
                        If ThisLink.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then ' X2Y2Z2 Coordinates
                            x2 = ThisLink.X2
                            y2 = ThisLink.Y2
                            z2 = ThisLink.Z2

                        ElseIf ThisLink.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' As in the helper, only the first surface of Surfaces2 gives the
                            ' second-end point.
                            Dim srfAr2 As GlbSurface.Surface = ThisLink.Surfaces2(0)
                            With srfAr2
                                If Not .Block.Solid.Include() Then
                                    ' Skips the rest of this link when the AR2 solid is excluded.
                                    ' No row has been written for this link at this point.
                                    Continue For
                                End If
                                .getSurfacePointLocation(srfAr2, x2, y2, z2)
                            End With
                        ElseIf ThisLink.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            Dim tNode2 As GlbLink.Node = ThisLink.Node2
                            With tNode2
                                x2 = .X
                                y2 = .Y
                                z2 = .Z
                            End With
                        ElseIf ThisLink.AppReg2 = GlbLink.LnkAR2Enum.Block Then
                            With ThisLink.Block2
                                ' The Block second end uses the box centre, for example Z1=0.5 and
                                ' Z2=1.5 give z2=1.0.
                                x2 = (.X1 + .X2) / 2
                                y2 = (.Y1 + .Y2) / 2
                                z2 = (.Z1 + .Z2) / 2
                            End With
                        End If

                        ' Each surface of Surfaces1 that lies on an included solid gets its own
                        ' row, using the second-end point found above.
                        If ThisLink.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                            For Each SrfAR1 As GlbSurface.Surface In ThisLink.Surfaces1
                                With SrfAR1
                                    If .Block.Solid.Include Then
                                        .getSurfacePointLocation(SrfAR1, x1, y1, z1)
                                        lnk_Res_Val = ThisLink.ElecResist
                                        GlbDefinition.User.Convert_Value_To_SI(lnk_Res_Val, GlbUnit.EnumUnit.Electrical_Resistance)
                                        Input_Link_Elec_or_Therm(FixedValue_, lnk_Res_Val, x1, y1, z1, x2, y2, z2, ThermElecSW, ThisLink)
                                    End If
                                End With
                            Next

                        Else ' Normal AR1 Coordinates
                            ' Any first end that is not a surface set gives exactly one row,
                            ' matching the count of 1 made in the first pass.
                            If ThisLink.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then ' X1Y1Z1 Coordinates
                                x1 = ThisLink.X1
                                y1 = ThisLink.Y1
                                z1 = ThisLink.Z1
                            ElseIf ThisLink.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                                With ThisLink.Node1
                                    x1 = .X
                                    y1 = .Y
                                    z1 = .Z
                                End With
                            ElseIf ThisLink.AppReg1 = GlbLink.LnkAR1Enum.Block OrElse ThisLink.AppReg1 = GlbLink.LnkAR1Enum.BlockSurfaces OrElse ThisLink.AppReg1 = GlbLink.LnkAR1Enum.BlockCenters Then
                                ' A block first end, counted as one row, uses the box centre of
                                ' its first block, as a block second end does.
                                With ThisLink.Blocks1(0)
                                    x1 = (.X1 + .X2) / 2
                                    y1 = (.Y1 + .Y2) / 2
                                    z1 = (.Z1 + .Z2) / 2
                                End With
                            End If
                            ' The resistance is converted after both ends are known, and the
                            ' single row is then written.
                            lnk_Res_Val = ThisLink.ElecResist
                            GlbDefinition.User.Convert_Value_To_SI(lnk_Res_Val, GlbUnit.EnumUnit.Electrical_Resistance)
                            Input_Link_Elec_or_Therm(FixedValue_, lnk_Res_Val, x1, y1, z1, x2, y2, z2, ThermElecSW, ThisLink)
                        End If
                    End If
                Next
            End If

        End Sub
#End Region

#Region "Multi System File"
        ''' <summary>
        ''' Writes the directory as one line wrapped in double quotes (Chr(34)). For example, runs
        ''' is written as "runs".
        ''' </summary>
        Private Sub Input_MultiSys(ByVal MS_Dir As String)
            Dim Out_Str As String = Chr(34) & MS_Dir & Chr(34)

            PrintLine(2, Out_Str)
        End Sub
#End Region

#Region " Input Time Dependent Parameters "
        'Align output to File labels
        '-------------------------------

        'ITER   Dt                  xxxx            yyyy             zzzz             
        '                                                      
        '1      0.2000000000e001    1.0000000000    0.1000000000e001 8.2000000000e-1

        '2      1.0000000000e+001   3.0000000000    0.0000000000     5.000000000

        '-------------------------------
        Private Sub Input_Transient_Params()
            ' A non-transient model writes nothing at all for this section.
            If Not ModelVars.swTransient Then Return
            Dim numTimeSteps As Integer = 0
            Dim numAllSteps As Integer = 0
            PrintLine(2, "==========================================================")
            PrintLine(2, "Transient Parameters")
            PrintLine(2, "   time_str   ", SPC(2), "   time_end   ", SPC(2), "Ints")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "----")
            ' With no interval list, both the interval count and the total step count stay 0.
            If CMod.lstTransPrmIvls Is Nothing Then
                numTimeSteps = 0
            Else
                numTimeSteps = CMod.lstTransPrmIvls.Count
                For Each Prmi As TransPrmIvl In CMod.lstTransPrmIvls
                    numAllSteps += Prmi.Steps
                Next
            End If
            ' The third column is the number of parameter intervals, not the number of steps. The
            ' total step count is written on the next data line.
            PrintLine(2, Format(time_start, "#.00000000e+00"), SPC(2), Format(time_end, "#.00000000e+00"), SPC(2), numTimeSteps)
            PrintLine(2, " ")


            ' Only tables whose first independent variable is Time are sampled. Their order in
            ' CMod.Tables sets the order of the columns.
            Dim numTimeTables As Integer = 0
            Dim listTimeTables As New List(Of GlbBC.VarTable)
            For Each tbl As GlbBC.VarTable In CMod.Tables
                If tbl.IV1 = GlbBC.VarTable.TableEnum.Time Then
                    numTimeTables += 1
                    listTimeTables.Add(tbl)
                End If
            Next
            ' Maps each time table to the values it was sampled at, one per step in the order of
            ' the steps. A row with counter cnt reads entry cnt-1.
            Dim tableValues As New Dictionary(Of GlbBC.VarTable, List(Of Double))

            ' Writes the number of time tables and the number of steps summed over all intervals.
            PrintLine(2, numTimeTables, SPC(2), numAllSteps)

            Dim TabInd As Integer

            ' The Iter and Dt headings sit at tab stops 1 and 8, and the table columns start at
            ' 22.
            Print(2, "Iter", TAB(8), "Dt", TAB(22))
            TabInd = 22
            For Each tmTbl As GlbBC.VarTable In listTimeTables
                Print(2, TAB(TabInd), tmTbl.Name)
                ' A name longer than 12 characters moves the next heading on by its length plus 2,
                ' otherwise by 14. Example: a 15-character name at 22 puts the next name at 39.
                If tmTbl.Name.Length > 12 Then
                    TabInd += tmTbl.Name.Length + 2
                Else
                    TabInd += 14
                End If
            Next
            PrintLine(2, "")

            TabInd = 22
            For Each tmTbl As GlbBC.VarTable In listTimeTables
                ' Under each name goes the table's 1-based position in CMod.Tables.
                Print(2, TAB(TabInd), CMod.Tables.IndexOf(tmTbl) + 1)
                TabInd += 14
            Next
            PrintLine(2, "")

            Dim badTableNames As New List(Of GlbBC.VarTable)

            ' A step counter that runs across all intervals. It labels each row and indexes the
            ' sampled values.
            Dim cnt As Integer = 1
            ' Like the count above, this loop allows lstTransPrmIvls to be
            ' Nothing.
            For x As Integer = 0 To If(CMod.lstTransPrmIvls Is Nothing, 0, CMod.lstTransPrmIvls.Count) - 1
                Dim prmInt As TransPrmIvl = CMod.lstTransPrmIvls(x)
                For tStep As Integer = 1 To prmInt.Steps
                    ' t_1 is the end time of step tStep. Example: t1=0, Dt=0.5 and tStep=1 give
                    ' t_1=0.5.
                    Dim t_1 As Double = prmInt.t1 + prmInt.Dt * tStep
                    Dim t_2 As Double = prmInt.t1 + prmInt.Dt * (tStep + 1)
                    For Each tmTbl As GlbBC.VarTable In listTimeTables
                        Dim lstTblVals As List(Of Double)
                        ' Each table's value list is created the first time the table is sampled
                        ' and then reused for every later step.
                        If tableValues.ContainsKey(tmTbl) Then
                            lstTblVals = tableValues(tmTbl)
                        Else
                            lstTblVals = New List(Of Double)
                            tableValues.Add(tmTbl, lstTblVals)
                        End If

                        If tmTbl.StepFunction Then
                            'Should find the largest interval in tables entirely contained (overlapping) the timestep t_2-t_1
                            Dim t_Beg As Double = prmInt.t1 + prmInt.Dt * (tStep - 1)
                            Dim t_End As Double = prmInt.t1 + prmInt.Dt * (tStep)

                            Dim lstTabProps As New List(Of GlbBC.TableProp)
                            Dim mxProp As GlbBC.TableProp = Nothing

                            For tIvl As Integer = 0 To tmTbl.TableProps.Count - 1
                                Dim tProp As GlbBC.TableProp = tmTbl.TableProps(tIvl)

                                ' Only entries that strictly overlap the window are used. An entry
                                ' that only touches a window edge is skipped. The overlap is
                                ' clipped to the window, and mxProp keeps the clipped piece with
                                ' the latest end, with the first such piece winning a tie.
                                If tProp.IV1 < t_End And tProp.IV2 > t_Beg Then
                                    Dim tmpTblProp As New GlbBC.TableProp
                                    tmpTblProp.Value = tProp.Value
                                    Dim newBeg As Double = tProp.IV1
                                    Dim newEnd As Double = tProp.IV2
                                    If tProp.IV1 < t_Beg Then newBeg = t_Beg
                                    If tProp.IV2 > t_End Then newEnd = t_End
                                    tmpTblProp.IV1 = newBeg
                                    tmpTblProp.IV2 = newEnd
                                    ' Example: entries 0–0.7 with value 3 and 0.7–2 with value 5,
                                    ' in the window 0.5–1.0, clip to 0.5–0.7 and 0.7–1.0. The
                                    ' later end wins, so the value used is 5.
                                    If mxProp Is Nothing OrElse mxProp.IV2 < tmpTblProp.IV2 Then mxProp = tmpTblProp
                                    lstTabProps.Add(tmpTblProp)
                                Else
                                    'this thingy does not overlap and is not anything we want to use
                                    If tmTbl.Periodic = 1 Then
                                        'if it has periodicity, then maybe it does overlap with it.
                                        'temp = (Last IV2 - First IV1) * int(TCurve % t(i)) / (Last IV2 - First IV1)
                                        'x_loc = x_loc + Table % iv2(N_point) * int(TCurve % t(i) / ((Last IV2 - First IV1))

                                        Dim firstIV1 As Double = tmTbl.TableProps(0).IV1
                                        ' For a periodic table the period is the span from the
                                        ' first entry's IV1 to the last entry's IV2.
                                        Dim lastIV2 As Double = tmTbl.TableProps(tmTbl.TableProps.Count - 1).IV2
                                        Dim deltaIV As Double = lastIV2 - firstIV1

                                        Dim period As Integer = 1
                                        ' Finds the smallest whole number of periods, from 1
                                        ' upward, that shifts this entry's end to t_Beg or beyond.
                                        ' Example: a span of 0–2, entry 0–1 and window 4.5–5 give
                                        ' period 2, which shifts the entry to 4–5 and clips it to
                                        ' 4.5–5.
                                        Do While tProp.IV2 + period * deltaIV < t_Beg
                                            period += 1
                                        Loop
                                        If (tProp.IV1 + period * deltaIV < t_End) Then
                                            'hurrah. this is a case where an interval falls into the repeated starting with
                                            Dim newBeg As Double = tProp.IV1 + period * deltaIV
                                            Dim newEnd As Double = tProp.IV2 + period * deltaIV
                                            If newBeg < t_Beg Then newBeg = t_Beg
                                            If newEnd > t_End Then newEnd = t_End

                                            Dim newProp As New GlbBC.TableProp
                                            newProp.Value = tProp.Value
                                            newProp.IV1 = newBeg
                                            newProp.IV2 = newEnd
                                            ' A shifted piece becomes the chosen entry only when
                                            ' this tolerance check on its start and end passes.
                                            If GlbDefinition.User.isAtLeastAsBigAsTolerance(newProp.IV1, newProp.IV2, 1.0E-11) Then
                                                If mxProp Is Nothing OrElse mxProp.IV2 < newProp.IV2 Then mxProp = newProp
                                            End If

                                            lstTabProps.Add(newProp)
                                        End If
                                    End If
                                End If
                            Next
                            Dim tblVal As Double = 0.0
                            ' If no entry overlapped, mxProp is still Nothing and reading Value
                            ' throws. The step then gets 0, and the table is listed once among the
                            ' bad tables.
                            Try
                                tblVal = mxProp.Value
                            Catch ex As Exception
                                tblVal = 0.0
                                If Not badTableNames.Contains(tmTbl) Then badTableNames.Add(tmTbl)
                            End Try

                            lstTblVals.Add(tblVal)
                        Else
                            ' Other tables are sampled at t_1 by linear interpolation. An entry
                            ' with IV1 exactly equal to t_1 gives its own value. The first entry
                            ' past t_1 is blended with the entry before it, or its own value is
                            ' used when it is the first entry. Example: entries (0,10) and (2,20)
                            ' at t_1=0.5 give 12.5.
                            Dim tblVal As Double = 0.0

                            For tIvl As Integer = 0 To tmTbl.TableProps.Count - 1
                                Dim tProp As GlbBC.TableProp = tmTbl.TableProps(tIvl)
                                If tProp.IV1 = t_1 Then
                                    tblVal = tProp.Value
                                    Exit For
                                ElseIf tProp.IV1 > t_1 Then
                                    'periodicity test
                                    If tIvl >= 1 Then
                                        Dim tProp2 As GlbBC.TableProp = tmTbl.TableProps(tIvl - 1)
                                        tblVal = tProp2.Value + (tProp.Value - tProp2.Value) * ((t_1 - tProp2.IV1) / (tProp.IV1 - tProp2.IV1))
                                    Else
                                        tblVal = tProp.Value
                                    End If
                                    Exit For
                                Else
                                    ' This entry starts before t_1. For periodic tables, the
                                    ' period here is the span between the first and last IV1, not
                                    ' IV2. The check is only made once t_1 is past that span.
                                    If tmTbl.Periodic = 1 Then
                                        'if t_1 happens after the end of the midprops, then we must check for periodicity
                                        'x_loc = x_loc + Table % iv1(1)
                                        'temp = (Table % iv2(ivl) - Table % iv1(ivl)) 
                                        '&* int((TCurv % t(i) - x_loc)/(Table % iv2(N_point) - Table % iv1(1)))
                                        Dim firstIV1 As Double = tmTbl.TableProps(0).IV1
                                        Dim lastIV1 As Double = tmTbl.TableProps(tmTbl.TableProps.Count - 1).IV1
                                        Dim deltaIV As Double = lastIV1 - firstIV1
                                        If t_1 > deltaIV Then
                                            Dim period As Integer = 1
                                            ' Shifts the entry by the smallest whole number of
                                            ' periods that reaches t_1. An exact hit gives its
                                            ' value, and otherwise the result is interpolated
                                            ' against the shifted previous entry. Example: entries
                                            ' (0,10), (2,20) and (4,30), period 4, t_1=5: the
                                            ' second entry shifts to 6 and the first to 4, giving
                                            ' 15.
                                            Do While tProp.IV1 + period * deltaIV < t_1
                                                period += 1
                                            Loop
                                            If tProp.IV1 + period * deltaIV = t_1 Then
                                                tblVal = tProp.Value
                                                Exit For
                                            ElseIf (tProp.IV1 + period * deltaIV > t_1 AndAlso tIvl >= 1) Then
                                                Dim tProp2 As GlbBC.TableProp = tmTbl.TableProps(tIvl - 1)
                                                If tProp2.IV1 + period * deltaIV < t_1 Then
                                                    tblVal = tProp2.Value + (tProp.Value - tProp2.Value) * ((t_1 - (tProp2.IV1 + period * deltaIV)) / (tProp.IV1 + period * deltaIV - (tProp2.IV1 + period * deltaIV)))
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' A non-periodic table holds its last value for any t_1
                                        ' past its final entry.
                                        If tIvl = tmTbl.TableProps.Count - 1 Then
                                            tblVal = tProp.Value
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next

                            ' A table that no branch above assigned gives 0 here, and this path
                            ' does not add it to badTableNames.
                            lstTblVals.Add(tblVal)
                        End If

                    Next

                    ' Each row starts with the step counter and Dt written to 8 decimals.
                    Print(2, cnt, SPC(2), Format(prmInt.Dt, "#.00000000"))


                    TabInd = 22
                    For Each tmTbl As GlbBC.VarTable In listTimeTables
                        ' Index cnt-1 holds this step's value, because each time table gained
                        ' exactly one value in the loop above.
                        Print(2, TAB(TabInd), Format(tableValues(tmTbl)(cnt - 1), "#.000e+00"))
                        TabInd += 14
                    Next
                    PrintLine(2, "")
                    cnt += 1

                Next
            Next

            If badTableNames.Count > 0 Then
                Dim tmp As String = ""
                For Each tbl As GlbBC.VarTable In badTableNames
                    ' The names are joined with ", ", and a separator also follows the last name.
                    tmp &= tbl.Name & ", "
                Next
                ' Answering No stops the run with an exception. Answering Yes goes on with 0 for
                ' the missing periods.
                If GlbDefinition.User.PrintWarn("The following tables are not fully defined for all time values. 0 will be used for any time periods not defined: < " & tmp & " > Would you like to continue running?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Throw New Exception("Run terminated by user to correct time dependent tables that are not defined for all time intervals.")
                End If
            End If

        End Sub
#End Region

#Region " Input Electric or Thermal Link "
        ''' <summary>
        ''' Writes one via block: a direction and position line, a section count, and then one line
        ''' per section with its mesh index range, SI resistances, scaled area and material ID. The
        ''' list is filled with exactly one section taken from the via itself, so the section count
        ''' written is 1.
        ''' </summary>
        Public Sub Input_Via(ByVal vi As GlbVia.Via, ByVal AmeshInd As Integer, ByVal BmeshInd As Integer)
            Dim lstExc As New List(Of GlbVia.Via.ViaExc)
            Dim tvExc As New GlbVia.Via.ViaExc
            tvExc.ThermRes = vi.ThermRes
            tvExc.ElecRes = vi.ElecRes
            ' Cmin and Cmax are the via's lower and upper extent along its direction, and they are
            ' stored on the section.
            vi.getCminMax(tvExc.Cmin, tvExc.Cmax)
            'Cmin is the bottom most layer of the via on the Stack
            lstExc.Add(tvExc)
            'Figure out where the via intersects the model
            PrintLine(2, "Dir_Flg", TAB(10), "Pos_x1", TAB(20), "Pos_x2", TAB(30), "No. Sect")
            ' The direction flag is written 1-based. AmeshInd and BmeshInd are written as the
            ' caller supplied them.
            PrintLine(2, vi.dir + 1, TAB(10), AmeshInd, TAB(20), BmeshInd, TAB(30), lstExc.Count)
            PrintLine(2, "x3Min", TAB(10), "x3Max", TAB(20), "ThermRes", TAB(40), "ElecRes", TAB(60), "Area", TAB(80), "MID")
            Dim Acs As Double

            For Each e As GlbVia.Via.ViaExc In lstExc
                Dim imin As Integer = 0
                Dim imax As Integer = 0
                With CMod.MeshProperties
                    ' The face-coordinate array and the upper index of the via's axis turn the
                    ' section's two ends into mesh indices.
                    Select Case vi.dir
                        Case GlbVia.XYZDirEnum.X
                            imin = GlbDefinition.User.getMeshIJKOfLocation(e.Cmin, .x1fm, .imax, True)
                            imax = GlbDefinition.User.getMeshIJKOfLocation(e.Cmax, .x1fm, .imax, True)
                        Case GlbVia.XYZDirEnum.Y
                            imin = GlbDefinition.User.getMeshIJKOfLocation(e.Cmin, .x2fm, .jmax, True)
                            imax = GlbDefinition.User.getMeshIJKOfLocation(e.Cmax, .x2fm, .jmax, True)
                        Case GlbVia.XYZDirEnum.Z
                            imin = GlbDefinition.User.getMeshIJKOfLocation(e.Cmin, .x3fm, .kmax, True)
                            imax = GlbDefinition.User.getMeshIJKOfLocation(e.Cmax, .x3fm, .kmax, True)
                    End Select
                End With

                ' The upper index of the last section is lowered by one. With a single section
                ' this always happens, so a Cmax at index 7 is written as 6.
                If lstExc.IndexOf(e) = lstExc.Count - 1 Then imax -= 1

                Dim tRes As Double = e.ThermRes
                Dim eRes As Double = e.ElecRes

                Acs = vi.Acs
                ' Both resistances are converted to SI separately, each with its own unit kind.
                GlbDefinition.User.Convert_Value_To_SI(tRes, GlbUnit.EnumUnit.Resistance)
                GlbDefinition.User.Convert_Value_To_SI(eRes, GlbUnit.EnumUnit.Electrical_Resistance)
                ' The area is scaled by UnitChange squared, for example an area of 4 with
                ' UnitChange 0.01 gives 4.0e-4. The value set just before this is overwritten.
                Acs = vi.Acs * UnitChange * UnitChange
                ' Writes the section line under the x3Min/x3Max heading, with tab stops matching
                ' that heading, and ends it with the material's input-file ID.
                PrintLine(2, imin, TAB(10), imax, TAB(20), Format(tRes, "#.00000000e+00"), TAB(40), Format(eRes, "#.00000000e+00"), TAB(60), Format(Acs, "#.00000000e+00"), TAB(80), vi.mat.getInputFileMatID)
            Next

        End Sub
#End Region
    End Class
End Module
