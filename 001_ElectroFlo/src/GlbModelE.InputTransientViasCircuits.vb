' Writes the transient, via/lead and mesh-size parts of the solver input for the EModel, and
' creates the companion .msh circuit file and .elm two-dimensional element file beside the input
' file. Input_Transient_Params, Input_Vias and Input_Via print fixed-column text to file number 2
' with PrintLine, Print and TAB, so that file must already be open when they run. Input_Vias turns
' each via's position into mesh indices and passes them to Input_Via, which writes the section
' rows. The .msh and .elm writers read conduction-region data from frmCndPost and inpInfo.
' Input_Evaluation_Check stops the run by throwing when the license permission is not 1 and the
' mesh is too large.
Imports System.IO

Partial Module GlbModelE
    Partial Public Class EModel

        ''' <summary>
        ''' Lists each time-dependent table's value at the end of every transient step, one row per
        ''' step across all intervals, and collects step-function tables that leave gaps; nothing is
        ''' written when swTransient is off.
        ''' </summary>
        Private Sub Input_Transient_Params()
            'Goal is to fill out the table definitions with all necessary information
            'Also there will be no negative Dt's
            'To do this we must
            '   Find minimum Dt
            '   Set values in each table that are correct for each time t

            If Me.ModelVars.swTransient = True Then

                'Find dt minimum
                '==========================================================
                Dim IntCnt As Integer = 0
                ' StepCnt totals the steps of all intervals, which is the number of value rows
                ' printed further down.
                Dim StepCnt As Integer = 0

                PrintLine(2, "==========================================================")
                PrintLine(2, "Transient Parameters")
                PrintLine(2, "   time_str   ", SPC(2), "   time_end   ", SPC(2), "Ints")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "----")
                ' A Nothing interval list leaves IntCnt at 0, so the step loop below does no work
                ' and only the headers are printed.
                If EMod.lstTransPrmIvls Is Nothing = True Then
                    IntCnt = 0
                Else
                    IntCnt = EMod.lstTransPrmIvls.Count
                    For Each TPI As TransPrmIvl In EMod.lstTransPrmIvls
                        StepCnt += TPI.Steps
                    Next
                End If
                PrintLine(2, Utility.CSciStrInvariant(time_start, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(time_end, "#.00000000e+00"), SPC(2), IntCnt)
                PrintLine(2, " ")

                'Getting List of table replicated
                '==========================================================
                Dim i As Integer = 0
                ' Only tables whose independent variable is Time are tabulated; i counts them for
                ' the header line printed with StepCnt.
                Dim tmptbls As New List(Of GlbBC.VarTable)
                For Each tbl As GlbBC.VarTable In EMod.Tables
                    If tbl.IV1 = GlbBC.VarTable.TableEnum.Time Then
                        i += 1
                        tmptbls.Add(tbl)
                    End If
                Next

                ' Holds one value list per table, appended in step order, so index Counter - 1 is
                ' the value for the current output row.
                Dim TabValues As New Dictionary(Of GlbBC.VarTable, List(Of Double))
                PrintLine(2, i, SPC(2), StepCnt)

                Print(2, "Iter", TAB(8), "Dt", TAB(22))
                Dim curPos As Integer = 22
                For Each Tbl As GlbBC.VarTable In tmptbls
                    Print(2, TAB(curPos), Tbl.Name)
                    ' Names longer than 12 characters widen their column by the name length plus
                    ' 2; otherwise columns are 14 wide, e.g. a 20-character name moves the next
                    ' column from 22 to 44.
                    If Tbl.Name.Length > 12 Then
                        curPos = curPos + Tbl.Name.Length + 2
                    Else
                        curPos = curPos + 14
                    End If
                Next
                PrintLine(2, "")
                curPos = 22
                ' The second header row gives each table's 1-based position in EMod.Tables at a
                ' fixed 14-character spacing.
                For Each tbl As GlbBC.VarTable In tmptbls
                    Print(2, TAB(curPos), EMod.Tables.IndexOf(tbl) + 1)
                    curPos = curPos + 14
                Next
                PrintLine(2, "")

                Dim unDefinedTables As New List(Of GlbBC.VarTable)
                ' Counter numbers rows continuously over all intervals, so the first step of the
                ' second interval follows the last step of the first.
                Dim Counter As Integer = 1
                For TPI As Integer = 0 To IntCnt - 1

                    For a As Integer = 1 To EMod.lstTransPrmIvls(TPI).Steps

                        ' Values are taken at the end of step a; with t1 = 0 and Dt = 0.5 this
                        ' gives 0.5, 1.0, and so on for a = 1, 2.
                        Dim TimeNow As Double = EMod.lstTransPrmIvls(TPI).t1 + EMod.lstTransPrmIvls(TPI).Dt * a
                        Dim TimeNext As Double = a + 1

                        For Each tbl As GlbBC.VarTable In tmptbls

                            Dim lstVals As List(Of Double)
                            If TabValues.ContainsKey(tbl) = True Then
                                lstVals = TabValues(tbl)
                            Else
                                lstVals = New List(Of Double)
                                TabValues.Add(tbl, lstVals)
                            End If

                            ' Step-function tables choose the property in effect over the step
                            ' from DDTime (its start) to DTime (its end), with these bounds held
                            ' as Decimal.
                            If tbl.StepFunction = True Then
                                Dim DDTime As Decimal = EMod.lstTransPrmIvls(TPI).t1 + EMod.lstTransPrmIvls(TPI).Dt * (a - 1)
                                Dim DTime As Decimal = EMod.lstTransPrmIvls(TPI).t1 + EMod.lstTransPrmIvls(TPI).Dt * a
                                Dim CustProps As New List(Of GlbBC.TableEProp)
                                Dim BestProp As GlbBC.TableEProp = Nothing
                                'First Look for Defined table properties
                                For x As Integer = 0 To tbl.TableProps.Count - 1
                                    Dim CurProp As GlbBC.TableEProp = tbl.TableProps(x)
                                    ' A property overlaps the step when it starts before the step
                                    ' ends and ends after it starts; it is clipped to the step,
                                    ' and the one whose clipped end is latest wins. Example: step
                                    ' 0.1 to 0.2 with properties 0 to 0.15 (value 5) and 0.15 to 1
                                    ' (value 7) clips to 0.1–0.15 and 0.15–0.2, so 7 is chosen. On
                                    ' equal ends the earlier property stays because the test is
                                    ' strictly less.
                                    If CurProp.IV1 < DTime And CurProp.IV2 > DDTime Then
                                        Dim tmpProp As New GlbBC.TableEProp
                                        tmpProp.Value = CurProp.Value
                                        Dim tIV1 As Double = CurProp.IV1
                                        Dim tIV2 As Double = CurProp.IV2
                                        If CurProp.IV1 < DDTime Then tIV1 = DDTime
                                        If CurProp.IV2 > DTime Then tIV2 = DTime
                                        tmpProp.IV1 = tIV1
                                        tmpProp.IV2 = tIV2
                                        If BestProp Is Nothing OrElse BestProp.IV2 < tmpProp.IV2 Then
                                            BestProp = tmpProp
                                        End If
                                        CustProps.Add(tmpProp)
                                    ElseIf tbl.Periodic = 1 Then
                                        ''Look for periodic
                                        Dim FIV1 As Double = tbl.TableProps(0).IV1
                                        ' For periodic tables the period runs from the first
                                        ' property's start to the last property's end, and only
                                        ' properties that do not overlap the step directly are
                                        ' tried shifted by whole periods.
                                        Dim FPeriod As Double = tbl.TableProps(tbl.TableProps.Count - 1).IV2 - FIV1
                                        Dim fCount As Integer = 1
                                        ' fCount starts at 1, so a property is shifted by at least
                                        ' one period, and the smallest shift whose end reaches the
                                        ' step start is used.
                                        Do Until CurProp.IV2 + fCount * FPeriod >= DDTime
                                            fCount += 1
                                        Loop
                                        Dim tmpIV1 As Double = CurProp.IV1 + fCount * FPeriod
                                        Dim tmpIv2 As Double = CurProp.IV2 + fCount * FPeriod
                                        ' The shifted copy counts only if it starts before the
                                        ' step ends; it is then clipped to the step like a direct
                                        ' overlap.
                                        If tmpIV1 < DTime Then
                                            If tmpIV1 < DDTime Then tmpIV1 = DDTime
                                            If tmpIv2 > DTime Then tmpIv2 = DTime
                                            Dim tmpProp As New GlbBC.TableEProp
                                            tmpProp.Value = CurProp.Value
                                            tmpProp.IV1 = tmpIV1
                                            tmpProp.IV2 = tmpIv2
                                            ' When User.isAtLeastAsBigAsTolerance accepts the
                                            ' clipped bounds with tolerance 1e-11 the copy
                                            ' competes on latest end; otherwise it is used only
                                            ' when nothing has been chosen yet.
                                            If User.isAtLeastAsBigAsTolerance(tmpProp.IV1, tmpProp.IV2, 0.00000000001) = True Then
                                                If BestProp Is Nothing OrElse BestProp.IV2 < tmpProp.IV2 Then
                                                    BestProp = tmpProp
                                                End If
                                            Else
                                                If BestProp Is Nothing Then
                                                    BestProp = tmpProp
                                                End If
                                            End If
                                            CustProps.Add(tmpProp)
                                        End If
                                    End If
                                Next

                                Dim val As Double = 0.0
                                Try
                                    ' When no property matched, BestProp is Nothing and reading
                                    ' its Value raises; the catch turns that into 0 and records
                                    ' the table once for the warning after the loop.
                                    val = BestProp.Value
                                Catch ex As Exception
                                    val = 0.0
                                    If unDefinedTables.Contains(tbl) = False Then
                                        unDefinedTables.Add(tbl)
                                    End If
                                End Try

                                lstVals.Add(val)
                            Else
                                ' Piecewise-linear tables walk TableProps in list order, treating
                                ' it as sorted by IV1, and stop at the first property that settles
                                ' the value; with no properties the value stays 0.
                                Dim val As Double = 0.0
                                For x As Integer = 0 To tbl.TableProps.Count - 1
                                    Dim CurProp As GlbBC.TableEProp = tbl.TableProps(x)
                                    If CurProp.IV1 = TimeNow Then
                                        val = CurProp.Value
                                        Exit For
                                    ElseIf CurProp.IV1 > TimeNow Then
                                        ' Before the first point the first value is held;
                                        ' otherwise the value is interpolated between the previous
                                        ' and current points. Example: points (0, 10) and (1, 20)
                                        ' at TimeNow 0.25 give 10 + 10 × 0.25 = 12.5.
                                        If x < 1 Then
                                            val = CurProp.Value
                                            Exit For
                                        Else
                                            Dim LastProp As GlbBC.TableEProp = tbl.TableProps(x - 1)
                                            val = LastProp.Value + (CurProp.Value - LastProp.Value) * ((TimeNow - LastProp.IV1) / (CurProp.IV1 - LastProp.IV1))
                                            Exit For
                                        End If
                                    ElseIf tbl.Periodic = 1 Then
                                        Dim FIV1 As Double = tbl.TableProps(0).IV1
                                        ' Here the period is measured from the first to the last
                                        ' IV1, not to the last IV2 as in the step branch; a zero
                                        ' or negative period returns the current point's value.
                                        Dim FPeriod As Double = tbl.TableProps(tbl.TableProps.Count - 1).IV1 - FIV1
                                        If FPeriod <= 0 Then
                                            val = CurProp.Value
                                            Exit For
                                        End If
                                        ' While TimeNow lies within one period the unshifted
                                        ' points apply, so this point is skipped and the search
                                        ' moves to later points.
                                        If TimeNow <= FPeriod Then
                                            Continue For
                                        End If
                                        Dim FCount As Integer = 1
                                        ' The current point is moved forward by the smallest whole
                                        ' number of periods, at least one, that reaches TimeNow;
                                        ' it is then matched exactly or interpolated against the
                                        ' previous point shifted by the same count.
                                        Do Until CurProp.IV1 + FCount * FPeriod >= TimeNow
                                            FCount += 1
                                        Loop
                                        If CurProp.IV1 + FCount * FPeriod = TimeNow Then
                                            val = CurProp.Value
                                            Exit For
                                        ElseIf CurProp.IV1 + FCount * FPeriod > TimeNow Then
                                            If x < 1 Then Continue For
                                            Dim LastProp As GlbBC.TableEProp = tbl.TableProps(x - 1)
                                            ' If the shifted previous point is not before TimeNow,
                                            ' the pair does not bracket TimeNow and the next point
                                            ' is tried. Example: points (0, 0), (1, 10), (2, 0)
                                            ' give period 2; at TimeNow 2.5 point 1 shifts to 3
                                            ' and point 0 to 2, so the value is 0 + 10 × (0.5 / 1)
                                            ' = 5.
                                            If LastProp.IV1 + FCount * FPeriod >= TimeNow Then Continue For
                                            val = LastProp.Value + (CurProp.Value - LastProp.Value) * ((TimeNow - (LastProp.IV1 + FCount * FPeriod)) / ((CurProp.IV1 + FCount * FPeriod) - (LastProp.IV1 + FCount * FPeriod)))
                                            Exit For
                                        End If
                                    Else
                                        ' Past the last point of a non-periodic table the last
                                        ' value is held.
                                        If x = tbl.TableProps.Count - 1 Then
                                            val = CurProp.Value
                                            Exit For
                                        End If
                                    End If
                                Next

                                lstVals.Add(val)
                            End If


                        Next
                        ' Each row prints the counter, the interval's Dt and the value just
                        ' appended for each table, placed at 14-character spacing from column 22.
                        Print(2, Counter, SPC(2), Utility.CSciStrInvariant(EMod.lstTransPrmIvls(TPI).Dt, "#.00000000"))
                        curPos = 22
                        For Each Tbl As GlbBC.VarTable In tmptbls
                            Print(2, TAB(curPos), GlbUtilityE.Utility.CSciStrInvariant(TabValues(Tbl)(Counter - 1), "#.000e+00"))
                            curPos = curPos + 14
                        Next
                        PrintLine(2, "")

                        Counter += 1
                    Next
                Next

                ' All undefined tables are named in one warning; answering No aborts by throwing,
                ' while Yes keeps the zeros already written.
                If unDefinedTables.Count > 0 Then
                    Dim warnString As String = ""
                    For Each tbl As GlbBC.VarTable In unDefinedTables
                        warnString = warnString & tbl.Name & ", "
                    Next
                    If User.PrintWarn("The following tables are not fully defined for all time values. 0 will be used for any time periods not defined: < " & warnString & " > Would you like to continue running?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated by user to correct time dependent tables that are not defined for all time intervals.")

                    End If
                End If

            End If
        End Sub

#Region "Lead/Via Input Info"

        ''' <summary>
        ''' Writes one via's record: the direction flag, the two in-plane mesh indices supplied by
        ''' Input_Vias, the section count and one row per section with its span along the via axis,
        ''' SI resistances, area and material ID.
        ''' </summary>
        Public Sub Input_Via(vi As GlbVia.Via, AmeshInd As Integer, BmeshInd As Integer)

            ' A single section is built from the via's own resistances and the Cmin/Cmax filled in
            ' by getCminMax, so No. Sect is 1 and matches the [Max Sections] value printed by
            ' Input_Vias.
            Dim lstseg As New List(Of GlbVia.Via.ViaExc)
            Dim excNow As New GlbVia.Via.ViaExc
            excNow.ThermRes = vi.ThermRes
            excNow.ElecRes = vi.ElecRes

            vi.getCminMax(excNow.Cmin, excNow.Cmax)
            lstseg.Add(excNow)

            PrintLine(2, "Dir_Flg", TAB(10), "Pos_x1", TAB(20), "Pos_x2", TAB(30), "No. Sect")
            ' The direction enum is written 1-based.
            PrintLine(2, CInt(vi.dir) + 1, TAB(10), AmeshInd, TAB(20), BmeshInd, TAB(30), lstseg.Count)
            PrintLine(2, "x3Min", TAB(10), "x3Max", TAB(20), "ThermRes", TAB(40), "ElecRes", TAB(60), "Area", TAB(80), "MID")

            For Each exc As GlbVia.Via.ViaExc In lstseg
                Dim CMIn As Integer = 0, CMax As Integer = 0
                'Get and put into the appropriate section
                With EMod.MeshProperties
                    ' The section's ends become mesh indices along the via's own axis, using that
                    ' axis's face locations and maximum index.
                    Select Case vi.dir
                        Case GlbVia.XYZDirEnum.X
                            CMIn = User.getMeshIJKOfLocation(exc.Cmin, .x1fm, .imax, True)
                            CMax = User.getMeshIJKOfLocation(exc.Cmax, .x1fm, .imax, True)
                        Case GlbVia.XYZDirEnum.Y
                            CMIn = User.getMeshIJKOfLocation(exc.Cmin, .x2fm, .jmax, True)
                            CMax = User.getMeshIJKOfLocation(exc.Cmax, .x2fm, .jmax, True)
                        Case GlbVia.XYZDirEnum.Z
                            CMIn = User.getMeshIJKOfLocation(exc.Cmin, .x3fm, .kmax, True)
                            CMax = User.getMeshIJKOfLocation(exc.Cmax, .x3fm, .kmax, True)
                    End Select
                End With

                ' The last section's upper index is lowered by one; with a single section this
                ' applies to every via written here.
                If lstseg.IndexOf(exc) = lstseg.Count - 1 Then CMax = CMax - 1

                'Output Portion
                Dim RThermal As Double = exc.ThermRes
                Dim RElectrical As Double = exc.ElecRes
                Dim aVia As Double = vi.Acs
                ' The resistances are converted to SI in place on local Double copies, so the
                ' via's stored values are unchanged.
                User.Convert_Value_To_SI(RThermal, GlbUnitE.EnumUnitE.Resistance)
                User.Convert_Value_To_SI(RElectrical, GlbUnitE.EnumUnitE.Electrical_Resistance)
                ' Area is a length squared, so it is scaled by UnitChange twice.
                aVia = vi.Acs * UnitChange * UnitChange
                PrintLine(2, CMIn, TAB(10), CMax, TAB(20), Utility.CSciStrInvariant(RThermal, "#.00000000e+00"), TAB(40), Utility.CSciStrInvariant(RElectrical, "#.00000000e+00"), TAB(60), Utility.CSciStrInvariant(aVia, "#.00000000e+00"), TAB(80), vi.mat.getInputFileMatID)

            Next
        End Sub

        ''' <summary>
        ''' Counts the included vias for the header, then writes a record for each included via that
        ''' sits at a single point.
        ''' </summary>
        Public Sub Input_Vias()
            'Added "Vias" To take Care of Surface Vias
            Dim IViaMX As Integer = 0
            For Each vi As GlbVia.Via In EMod.Vias.Values
                If vi.InputInclude = True Then
                    If vi.AppReg1 = GlbVia.ViaAREnum.Surface Then
                        ' A surface via counts once per point; any other included via counts once.
                        IViaMX += vi.Points.Count
                    Else
                        IViaMX += 1
                    End If
                End If
            Next

            PrintLine(2, "=================================================================")
            PrintLine(2, "<< Via/Lead Tool >>")
            PrintLine(2, "[IViaMx]", TAB(12), "[Max Sections]")
            ' Max Sections is written as the constant 1, matching the one section Input_Via emits
            ' per via.
            PrintLine(2, IViaMX, TAB(17), 1)

            If IViaMX > 0 Then
                For Each vi As GlbVia.Via In EMod.Vias.Values
                    If vi.InputInclude = True Then
                        ' Comparing AppReg1 to Nothing tests for the enum's zero value; such vias,
                        ' and any via with at most one point, are written from their single XYZ
                        ' location.
                        If vi.AppReg1 = Nothing OrElse vi.Points.Count <= 1 Then
                            Dim viaX As Double = 0.0, viaY As Double = 0.0, viaZ As Double = 0.0
                            vi.getXYZ(viaX, viaY, viaZ)

                            Dim AMeshIndex As Integer
                            Dim BMeshIndex As Integer
                            ' The via's position is projected onto the plane normal to its
                            ' direction, and the two remaining coordinates become the A and B mesh
                            ' indices.
                            Select Case vi.dir
                                Case GlbVia.XYZDirEnum.X '(YZ Plane)
                                    AMeshIndex = User.getMeshIJKOfLocation(viaY, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                    BMeshIndex = User.getMeshIJKOfLocation(viaZ, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                                Case GlbVia.XYZDirEnum.Y '(XZ Plane)
                                    AMeshIndex = User.getMeshIJKOfLocation(viaX, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                    BMeshIndex = User.getMeshIJKOfLocation(viaZ, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                                Case GlbVia.XYZDirEnum.Z '(XY Plane)
                                    AMeshIndex = User.getMeshIJKOfLocation(viaX, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                    BMeshIndex = User.getMeshIJKOfLocation(viaY, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                            End Select

                            Input_Via(vi, AMeshIndex, BMeshIndex)
                        ElseIf vi.AppReg1 = GlbVia.ViaAREnum.Surface Then
                            ' An included surface via with several points stops input generation
                            ' with an exception.
                            Throw New Exception("Vias for the Surfaces with multiple points are not implemented for Input File creation")
                        End If
                    End If
                Next
            End If

        End Sub
#End Region

        ''' <summary>
        ''' Builds the .msh name by replacing the last three characters of inpName, so inpName must
        ''' end in a three-letter extension; e.g. model.inp becomes model.msh.
        ''' </summary>
        Public Sub Input_Circuits(ByVal inpName As String)
            Dim mshname As String = inpName.Substring(0, inpName.Length - 3)
            mshname = mshname & "msh"

            ' FileMode.Create truncates an existing file; when swElect is off the file is still
            ' created but left empty.
            Dim InpFS As New FileStream(mshname, FileMode.Create)
            Dim MshSW As New StreamWriter(InpFS, System.Text.Encoding.ASCII)
            Try

            If EMod.ModelVars.swElect = True Then
                MshSW.WriteLine("<< Voltage Circuit Definition >>")

                MshSW.WriteLine("No of Circuits")
                MshSW.WriteLine("--------------")
                ' The circuit count written equals the number of average voltages that follow, one
                ' per line in invariant format.
                MshSW.WriteLine(frmCndPost.CndRegAvgVolt.Count)
                MshSW.WriteLine("Average Voltages")

                For Each volt As Single In frmCndPost.CndRegAvgVolt
                    MshSW.WriteLine(Utility.CStrInvariant(volt))
                Next

                MshSW.WriteLine("<< Mesh Element Cond. Regions >>")
                ' Each integer from getCondGrpMeshMatLines is written on its own line after the
                ' region header.
                Dim mshLines As List(Of Integer) = frmCndPost.getCondGrpMeshMatLines()
                For Each Lin As Integer In mshLines
                    MshSW.WriteLine(Lin)
                Next
            End If

            MshSW.Flush()
            Finally
            ' The Finally block closes the writer and the stream even when writing throws.
            MshSW.Close()
            InpFS.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Writes the .elm file with an element list, neighbour connections and element groups,
        ''' only when at least one 2D solid exists; otherwise no file is created or truncated.
        ''' </summary>
        Public Sub Input_Solid2DElementFile(ByVal inpName As String)
            If inpInfo.solid2Dinfo.lst2DSolids.Count > 0 Then

                Dim solName As String = inpName.Substring(0, inpName.Length - 3)
                solName = solName & "elm"

                Dim solFS As New FileStream(solName, FileMode.Create)
                Dim solSW As New StreamWriter(solFS, System.Text.Encoding.ASCII)
                Try

                solSW.WriteLine("<2DElement Definition File>")

                solSW.WriteLine("<< ELM Parameters >>")
                solSW.WriteLine("2DElmMax")
                ' Each section opens with a total equal to the number of lines that follow, here
                ' one line per element.
                solSW.WriteLine(inpInfo.solid2Dinfo.Sol2dsElts.Count)
                solSW.WriteLine("EID" & vbTab & "SID" & vbTab & "I" & vbTab & "J" & vbTab & "K" & "    " & "CndGrp")
                For i As Integer = 0 To inpInfo.solid2Dinfo.Sol2dsElts.Count - 1
                    Dim solelt As GlbSolid2D.Solid2dElt = inpInfo.solid2Dinfo.Sol2dsElts(i)

                    ' The conduction group is written as a circuit code: it is mapped through
                    ' GrpAssocs, and if the mapped group has boundary conditions and no recorded
                    ' error the code is its 1-based position in RegsWithBCs, negative when the
                    ' element has voltage, else 0. Example: group 4 mapped to 7 with RegsWithBCs
                    ' {3, 7} gives 2, or -2 with voltage. Group 0, or no frmCndPost, writes cndGrp
                    ' unchanged.
                    Dim tcGrp As Integer = solelt.cndGrp
                    If tcGrp <> 0 AndAlso Not frmCndPost Is Nothing Then
                        tcGrp = frmCndPost.GrpAssocs(tcGrp)
                        If frmCndPost.RegsWithBCs.Contains(tcGrp) = True AndAlso frmCndPost.RegErrs.Contains(tcGrp) = False Then
                            Dim tvar As Integer = frmCndPost.RegsWithBCs.IndexOf(tcGrp) + 1
                            If solelt.hasVoltage = True Then
                                tcGrp = 0 - tvar
                            Else
                                tcGrp = tvar
                            End If
                        Else
                            tcGrp = 0
                        End If
                    End If

                    solSW.WriteLine(solelt.eltID & vbTab & solelt.sol2dID & vbTab & solelt.i & vbTab & solelt.j & vbTab & solelt.k & vbTab & tcGrp)
                Next

                ' The total is the sum of all neighbour list lengths, which equals the number of
                ' neighbour lines written below.
                Dim totalConns As Integer = 0
                For Each solElement As GlbSolid2D.Solid2dElt In inpInfo.solid2Dinfo.Sol2dsElts
                    totalConns += solElement.lstConnections.Count
                Next

                solSW.WriteLine("<< ELM Connection >>")
                solSW.WriteLine("Total Connections")
                solSW.WriteLine(totalConns)

                solSW.WriteLine("ElmID" & vbTab & "#Connections (next lines - ElmID   Electrically Connected = 1, else 0")
                For i As Integer = 0 To inpInfo.solid2Dinfo.Sol2dsElts.Count - 1
                    Dim solelt As GlbSolid2D.Solid2dElt = inpInfo.solid2Dinfo.Sol2dsElts(i)
                    solSW.WriteLine(solelt.eltID & vbTab & vbTab & solelt.lstConnections.Count)
                    For n As Integer = 0 To solelt.lstConnections.Count - 1
                        Dim nelt As GlbSolid2D.Solid2dElt = solelt.lstConnections(n)

                        Dim val As Byte = 0
                        ' Each neighbour line carries 1 when that neighbour is also in the
                        ' element's electrical connections, else 0.
                        If solelt.lstElecConnections.Contains(nelt) = True Then val = 1
                        solSW.WriteLine(nelt.eltID & vbTab & val)
                    Next
                Next

                solSW.WriteLine("<< ELM Groups >>")
                solSW.WriteLine("Total Groups    Total Elements")
                ' The group header gives the number of groups and the total number of element IDs
                ' listed under all groups.
                Dim eltCnt As Integer = 0
                For Each elGroup As clsInputE.EltGroup In inpInfo.eltGroups
                    eltCnt += elGroup.elts.Count
                Next
                solSW.WriteLine(inpInfo.eltGroups.Count & vbTab & eltCnt)
                solSW.WriteLine("GroupID   #Elements   ObjType(1=TLink, 2=ELink, 3=TELink)  ElementIDs(next lines)")
                For j As Integer = 0 To inpInfo.eltGroups.Count - 1
                    Dim elGroup As clsInputE.EltGroup = inpInfo.eltGroups(j)
                    ' Group IDs are 1-based positions in inpInfo.eltGroups, each followed by its
                    ' element count, type and one element ID per line.
                    Dim eltGrp As Integer = j + 1
                    solSW.WriteLine(eltGrp & vbTab & elGroup.elts.Count & vbTab & elGroup.type)
                    For m As Integer = 0 To elGroup.elts.Count - 1
                        solSW.WriteLine(elGroup.elts(m).eltID)
                    Next
                Next

                solSW.Flush()
                Finally
                solSW.Close()
                solFS.Close()
                End Try

            End If
        End Sub

        ''' <summary>
        ''' Runs only when licenseE_Permission is not 1: makes sure a mesh exists, then rejects
        ''' meshes above the limit for permission 2 or 3; other permission values pass without a
        ''' size check.
        ''' </summary>
        Public Sub Input_Evaluation_Check()
            'Throws an error if the Mesh exceeds the evaluation element limit
            'Make sure a mesh is defined if the user is not licensed
            If GlbLicenseE.licenseE_Permission <> 1 Then

                'Having none causes an error later. Just make one cell, One node
                If EMod.MeshProperties.imax = 0 Then EMod.MeshProperties.Create_Mesh(0, 0, 0, 0, 0)

                Dim mshCellCount As Long

                'Large cell counts went negative as Integer, so the count is a Long
                Dim stotal_x As Integer = 0
                Dim stotal_y As Integer = 0
                Dim stotal_z As Integer = 0

                ' Axis counts are summed over all models before multiplying, so the limit applies
                ' to the product of the sums; two 10×10×10 models count as 20 × 20 × 20 = 8000,
                ' not 2000.
                For c As Integer = 0 To GlbModels.Count - 1
                    stotal_x = stotal_x + GlbModels(c).MeshProperties.imax
                    stotal_y = stotal_y + GlbModels(c).MeshProperties.jmax
                    stotal_z = stotal_z + GlbModels(c).MeshProperties.kmax
                Next

                'Mesh element size check.
                mshCellCount = stotal_x * stotal_z
                mshCellCount *= stotal_y

                ' Permission 2 allows up to 100,000 cells and permission 3 up to 250,000; a count
                ' equal to the limit passes.
                If GlbLicenseE.licenseE_Permission = 2 Then
                    If mshCellCount > 100000 Then
                        Throw New Exception("Your mesh has exceeded the 100,000 element evaluation limit. Please contact support.")
                    End If
                ElseIf GlbLicenseE.licenseE_Permission = 3 Then
                    If mshCellCount > 250000 Then
                        Throw New Exception("Your mesh has exceeded the 250,000 element evaluation limit. Please contact support.")
                    End If
                End If
            End If

        End Sub
    End Class

End Module
