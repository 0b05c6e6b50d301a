Option Strict Off
Option Explicit On

Partial Module GlbModelE

    Partial Class EModel

#Region " Input "

        ''' <summary>
        ''' Writes the sensor point section to file 2. Spatial points and nodes are always written;
        ''' block and surface centers only when their solid is included, and the count uses the same
        ''' filter.
        ''' </summary>
        Private Sub Input_Sensors()

            Dim iCounter As Integer
            Dim nSensors As Integer
            Dim X_, Y_, Z_ As Double

            ' The function and table sections below open the same way: a separator, a bracketed
            ' title, a blank line and a bracketed count label.
            PrintLine(2, "==========================================================")

            PrintLine(2, "<< Sensor Points   >>")
            PrintLine(2)

            PrintLine(2, "[No of Points]")

            ' Example: 2 spatial points, 1 node, 3 block centers with one solid excluded and no
            ' surfaces give 2 + 1 + 2 = 5.
            nSensors = SensorSpatials.Count + SensorsNodes.Count
            For Each Block As GlbBlk.Block In SensorsBlkCenters
                If Block.Solid.Include Then
                    nSensors = nSensors + 1
                End If
            Next
            For Each Surface As GlbSurface.Surface In SensorsSurfCenters
                If Surface.Block.Solid.Include Then
                    nSensors = nSensors + 1
                End If
            Next
            ' The count line is written even when it is 0; the column header and the rows follow
            ' only for a positive count.
            PrintLine(2, nSensors)

            If nSensors > 0 Then
                ' Rows follow in a fixed order: spatial points, block centers, nodes, then surface
                ' centers, each ending with a name column.
                PrintLine(2,
                          "     XHst     ", SPC(2), "     YHst     ", SPC(2),
                          "     ZHst     ", SPC(2), "     Name     ")

                PrintLine(2,
                          "--------------", SPC(2), "--------------", SPC(2),
                          "--------------", SPC(2), "--------------")

                ' Spatial sensors use their X1, Y1, Z1 corner as the sensor point.
                For iCounter = 0 To SensorSpatials.Count - 1
                    With SensorSpatials(iCounter)
                        X_ = .X1
                        Y_ = .Y1
                        Z_ = .Z1

                        ' Rounded in model units, then scaled by UnitChange.
                        RoundToTolerance(X_)
                        RoundToTolerance(Y_)
                        RoundToTolerance(Z_)

                        ' Each coordinate is scaled after rounding; for example 1.5 with
                        ' UnitChange 1 prints as "1.50000000e+00".
                        PrintLine(2,
                                  Utility.CSciStrInvariant(X_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Utility.CSciStrInvariant(Y_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Utility.CSciStrInvariant(Z_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  .Name)
                    End With
                Next iCounter

                ' Block sensors sit at the midpoint of the block.
                For Each Blocks As GlbBlk.Block In SensorsBlkCenters
                    If Blocks.Solid.Include Then

                        ' Example: X1 = 2 and X2 = 6 give X_ = 4; Y and Z are halved the same way.
                        X_ = (Blocks.X1 + Blocks.X2) / 2
                        Y_ = (Blocks.Y1 + Blocks.Y2) / 2
                        Z_ = (Blocks.Z1 + Blocks.Z2) / 2

                        RoundToTolerance(X_)
                        RoundToTolerance(Y_)
                        RoundToTolerance(Z_)

                        PrintLine(2,
                                  Utility.CSciStrInvariant(X_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Utility.CSciStrInvariant(Y_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Utility.CSciStrInvariant(Z_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Blocks.ToString)
                    End If
                Next

                ' Nodes use their own X, Y, Z as the point and have no include check, matching the
                ' count taken above.
                For Each Node As GlbLink.Node In SensorsNodes
                    X_ = Node.X
                    Y_ = Node.Y
                    Z_ = Node.Z

                    RoundToTolerance(X_)
                    RoundToTolerance(Y_)
                    RoundToTolerance(Z_)

                    PrintLine(2,
                              Utility.CSciStrInvariant(X_ * UnitChange, "#.00000000e+00"), SPC(2),
                              Utility.CSciStrInvariant(Y_ * UnitChange, "#.00000000e+00"), SPC(2),
                              Utility.CSciStrInvariant(Z_ * UnitChange, "#.00000000e+00"), SPC(2),
                              Node.Name)
                Next Node

                ' Along the surface's normal axis the point is moved to the middle of the mesh cell
                ' next to the face, inside the block. The other two axes use the surface midpoints.
                For Each Surface As GlbSurface.Surface In SensorsSurfCenters
                    If Surface.Block.Solid.Include Then
                        ' The face direction picks which axis is moved off the face; the two
                        ' midpoint axes are set inside each case.
                        Dim sDir As GlbGeom.SurfDirEnum = Surface.GetGlobalDirection()
                        Select Case sDir
                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                Y_ = (Surface.Y1 + Surface.Y2) / 2
                                Z_ = (Surface.Z1 + Surface.Z2) / 2
                                Dim IdxLow As Integer
                                Dim idxLow2 As Integer
                                If sDir = GlbGeom.SurfDirEnum.X1 Then
                                    ' The X1 face takes the block's X1 key index and the X2 face
                                    ' its X2 key index.
                                    IdxLow = Surface.Block.getX1KeyIndex
                                Else
                                    IdxLow = Surface.Block.getX2KeyIndex
                                End If
                                ' The key point's XK location is matched to the nearest index in
                                ' the X mesh array x1fm, searched up to imax; idxLow2 is that mesh
                                ' index.
                                idxLow2 = User.getClosestMeshPtOfLocation(EMod.MeshProperties.KeyPntsX(IdxLow).XK, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax)
                                If sDir = GlbGeom.SurfDirEnum.X2 Then
                                    ' An X2 face averages with the mesh point below and an X1 face
                                    ' with the one above. Example: x1fm(idxLow2) = 10 and
                                    ' x1fm(idxLow2 - 1) = 9 give X_ = 9.5 for an X2 face.
                                    X_ = (EMod.MeshProperties.x1fm(idxLow2) + EMod.MeshProperties.x1fm(idxLow2 - 1)) / 2.0#
                                Else
                                    X_ = (EMod.MeshProperties.x1fm(idxLow2) + EMod.MeshProperties.x1fm(idxLow2 + 1)) / 2.0#
                                End If

                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                X_ = (Surface.X1 + Surface.X2) / 2
                                Z_ = (Surface.Z1 + Surface.Z2) / 2
                                Dim IdxLow As Integer
                                Dim idxLow2 As Integer
                                If sDir = GlbGeom.SurfDirEnum.Y2 Then
                                    ' Same scheme on Y with KeyPntsY, x2fm and jmax; the Y2 test
                                    ' comes first here, but each face gets the same key index and
                                    ' neighbour as in the X case.
                                    IdxLow = Surface.Block.getY2KeyIndex
                                Else
                                    IdxLow = Surface.Block.getY1KeyIndex
                                End If
                                idxLow2 = User.getClosestMeshPtOfLocation(EMod.MeshProperties.KeyPntsY(IdxLow).XK, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax)
                                If sDir = GlbGeom.SurfDirEnum.Y2 Then
                                    Y_ = (EMod.MeshProperties.x2fm(idxLow2) + EMod.MeshProperties.x2fm(idxLow2 - 1)) / 2.0#
                                Else
                                    Y_ = (EMod.MeshProperties.x2fm(idxLow2) + EMod.MeshProperties.x2fm(idxLow2 + 1)) / 2.0#
                                End If

                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                X_ = (Surface.X1 + Surface.X2) / 2
                                Y_ = (Surface.Y1 + Surface.Y2) / 2
                                Dim IdxLow As Integer
                                Dim idxLow2 As Integer
                                If sDir = GlbGeom.SurfDirEnum.Z1 Then
                                    ' Same scheme on Z with KeyPntsZ, x3fm and kmax: the Z1 face
                                    ' averages with the next mesh point up, the Z2 face with the
                                    ' one below.
                                    IdxLow = Surface.Block.getZ1KeyIndex
                                Else
                                    IdxLow = Surface.Block.getZ2KeyIndex
                                End If
                                idxLow2 = User.getClosestMeshPtOfLocation(EMod.MeshProperties.KeyPntsZ(IdxLow).XK, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax)
                                If sDir = GlbGeom.SurfDirEnum.Z2 Then
                                    Z_ = (EMod.MeshProperties.x3fm(idxLow2) + EMod.MeshProperties.x3fm(idxLow2 - 1)) / 2.0#
                                Else
                                    Z_ = (EMod.MeshProperties.x3fm(idxLow2) + EMod.MeshProperties.x3fm(idxLow2 + 1)) / 2.0#
                                End If
                        End Select

                        ' Rounding comes after the cell-midpoint step, so the moved coordinate is
                        ' rounded as well as the two midpoint ones.
                        RoundToTolerance(X_)
                        RoundToTolerance(Y_)
                        RoundToTolerance(Z_)

                        ' The surface's ToString text fills the Name column.
                        PrintLine(2,
                                  Utility.CSciStrInvariant(X_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Utility.CSciStrInvariant(Y_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Utility.CSciStrInvariant(Z_ * UnitChange, "#.00000000e+00"), SPC(2),
                                  Surface.ToString)
                    End If
                Next Surface

            End If
        End Sub

        ''' <summary>
        ''' Maps the GUI independent-variable pair to the solver's dimension code: iv2 = 0 gives
        ''' iv1 + 1; (0, 1) gives 12, (0, 2) gives 13, (1, nonzero) gives 23.
        ''' </summary>
        Private Function getSolverTabFunDimFromGUIivs(ByVal iv1 As Byte, ByVal iv2 As Byte) As Byte
            ' Worked cases: (2, 0) gives 3; (0, 1) gives 12; (1, 2) gives 23; (2, 1) reaches the
            ' inner Case Else and gives 3, the same as (2, 0).
            Select Case iv2
                Case 0
                    Return CByte(iv1 + 1)
                Case Else
                    Select Case iv1
                        Case 0
                            ' With iv1 = 0 and iv2 above 2 no inner case matches, so the function
                            ' ends without a Return and yields the Byte default 0.
                            Select Case iv2
                                Case 1
                                    Return 12
                                Case 2
                                    Return 13
                            End Select
                        Case 1
                            Return 23
                        Case Else
                            Return CByte(iv1 + 1)
                    End Select
            End Select
        End Function

        ''' <summary>
        ''' Writes the function section to file 2: the count, then per function a parameter row
        ''' (with the unit conversion of its independent variable) and one coefficient row per
        ''' FunctProp.
        ''' </summary>
        Private Sub Input_Functions()
            Dim iCounter As Integer

            PrintLine(2, "==========================================================")

            PrintLine(2, "<< Functions   >>")
            PrintLine(2)

            PrintLine(2, "[No of Functions]")

            ' The count is written even when it is zero; each function then writes a parameter
            ' block, a coefficient header and its coefficient rows.
            PrintLine(2, Functions.Count)

            If Functions.Count > 0 Then
                For iCounter = 0 To Functions.Count - 1
                    With Functions(iCounter)
                        ' Local copies are converted, so the function keeps its user units.
                        Dim tLow As Double = .TLow
                        Dim tHigh As Double = .THigh

                        ' The temperature limits go through the temperature unit's SI conversion,
                        ' while X, Y and Z below use UnitChange instead.
                        User.Convert_Value_To_SI(tLow, GlbUnitE.EnumUnitE.Temperature)
                        User.Convert_Value_To_SI(tHigh, GlbUnitE.EnumUnitE.Temperature)

                        ' The position values are scaled by UnitChange only, with no
                        ' RoundToTolerance step, unlike the sensor coordinates.
                        Dim varValX As Double = .X * UnitChange
                        Dim varValY As Double = .Y * UnitChange
                        Dim varValZ As Double = .Z * UnitChange

                        ' Variables other than X, Y, Z or temperature keep the identity factors.
                        Dim xModifierMult As Double = 1.0
                        Dim xModifierAdd As Double = 0.0
                        ' Example: IndVar = Temp passes the temperature unit's ConversionMult and
                        ' ConversionConst; IndVar = X, Y or Z passes the length unit's pair.
                        If .IndVar = GlbBC.VarFunct.FuncEnum.X OrElse
                           .IndVar = GlbBC.VarFunct.FuncEnum.Y OrElse
                           .IndVar = GlbBC.VarFunct.FuncEnum.Z Then
                            xModifierMult = EMod.LengthUnit.ConversionMult
                            xModifierAdd = EMod.LengthUnit.ConversionConst
                        ElseIf .IndVar = GlbBC.VarFunct.FuncEnum.Temp Then
                            xModifierMult = EMod.TemperatureUnit.ConversionMult
                            xModifierAdd = EMod.TemperatureUnit.ConversionConst
                        End If

                        ' ID is the function's 1-based position found by IndexOf. Dim comes from
                        ' IndVar with iv2 = 0, so IndVar 2 gives 3. Type is shifted up by one, and
                        ' Row is the number of coefficient rows written next.
                        Input_Function_Parameters(Functions.IndexOf(Functions(iCounter)) + 1,
                                                  getSolverTabFunDimFromGUIivs(CByte(.IndVar), 0),
                                                  .FunctProps.Count,
                                                  .Periodic,
                                                  .Inverse,
                                                  CByte(.Type + 1),
                                                  .ThermOn,
                                                  tLow,
                                                  tHigh,
                                                  varValX,
                                                  varValY,
                                                  varValZ,
                                                  xModifierMult,
                                                  xModifierAdd)

                        ' The coefficient header is repeated for every function, right after its
                        ' parameter block.
                        PrintLine(2,
                                  "     Val1     ", SPC(2), "     Val2     ", SPC(2),
                                  "       C0     ", SPC(2), "      C1      ", SPC(2),
                                  "     C2       ", SPC(2), "     C3       ", SPC(2),
                                  "     C4       ", SPC(2), "     IV0      ")

                        PrintLine(2,
                                  "--------------", SPC(2), "--------------", SPC(2),
                                  "--------------", SPC(2), "--------------", SPC(2),
                                  "--------------", SPC(2), "--------------", SPC(2),
                                  "--------------", SPC(2), "--------------")

                        Dim iv1 As Double, iv2 As Double
                        ' The five coefficients are held as Single and the three independent
                        ' values as Double before formatting.
                        Dim c0 As Single, c1 As Single, c2 As Single, c3 As Single, c4 As Single
                        Dim iv0 As Double
                        ' One row per FunctProp in list order; IV1, IV2 and IV0 are written as
                        ' stored, with no UnitChange scaling or rounding.
                        For Each Function_ As GlbBC.FunctProp In .FunctProps
                            With Function_
                                iv1 = .IV1
                                iv2 = .IV2

                                iv0 = .IV0

                                c0 = .C0
                                c1 = .C1
                                c2 = .C2
                                c3 = .C3
                                c4 = .C4

                                PrintLine(2,
                                          Utility.CSciStrInvariant(iv1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(iv2, "#.00000000e+00"), SPC(2),
                                          Utility.CSciStrInvariant(c0, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(c1, "#.00000000e+00"), SPC(2),
                                          Utility.CSciStrInvariant(c2, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(c3, "#.00000000e+00"), SPC(2),
                                          Utility.CSciStrInvariant(c4, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(iv0, "#.00000000e+00"))
                            End With
                        Next Function_
                    End With
                Next iCounter
            End If
        End Sub

        ''' <summary>
        ''' Writes three lines: a column header, a dash rule and one value row. The integer fields
        ''' print as plain numbers and the real fields in scientific format.
        ''' </summary>
        Private Sub Input_Function_Parameters(ByVal ID_ As Integer, ByVal Dim_ As Byte, ByVal Row_ As Integer, ByVal Peri_ As Byte,
                                              ByVal Inv_ As Byte, ByVal Type_ As Byte, ByVal SThr_ As Byte,
                                              ByVal TLow_ As Double, ByVal THigh_ As Double, ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double,
                                              ByVal cnvMult_ As Double, ByVal cnvCnst_ As Double)

            ' The real-valued labels are padded to 14 characters, the width of a value such as
            ' "1.50000000e+00".
            PrintLine(2,
                      "ID ", SPC(2), "Dim", SPC(2), "Row", SPC(2),
                      "Peri", SPC(2), "Inv ", SPC(2), "Type", SPC(2),
                      "SThr", SPC(2), "      TLow    ", SPC(2), "      THi     ", SPC(2),
                      "      X       ", SPC(2), "      Y       ", SPC(2), "      Z       ", SPC(2),
                      "    CnvMult   ", SPC(2), "    CnvCnst   ")

            PrintLine(2,
                      "---", SPC(2), "---", SPC(2), "---", SPC(2), "----", SPC(2), "----", SPC(2),
                      "----", SPC(2), "----", SPC(2), "--------------", SPC(2), "--------------", SPC(2),
                      "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2),
                      "--------------", SPC(2), "--------------")

            ' SPC(3) after some fields keeps the values under their wider header labels.
            PrintLine(2,
                      ID_, SPC(2), Dim_, SPC(2), Row_, SPC(3), Peri_, SPC(2), Inv_, SPC(3),
                      Type_, SPC(3), SThr_, SPC(3), Utility.CSciStrInvariant(TLow_, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(THigh_, "#.00000000e+00"), SPC(2),
                      Utility.CSciStrInvariant(X_, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(Y_, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(Z_, "#.00000000e+00"), SPC(2),
                      Utility.CSciStrInvariant(cnvMult_, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(cnvCnst_, "#.00000000e+00"))

        End Sub

        ''' <summary>
        ''' Writes the table section to file 2: the count, one shared row size, then per table a
        ''' header row (with the unit conversion of its independent variable) and its data rows.
        ''' </summary>
        Private Sub Input_Tables()
            ' nTabP becomes the largest row count over all tables and is written once for the
            ' whole section.
            Dim nTabP As Integer = 0
            Dim CnvM, CnvC, val1, val2, val3 As Double

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Tables   >>")
            PrintLine(2)
            PrintLine(2, "[No of Tables]")
            PrintLine(2, Tables.Count)
            For Each t As GlbBC.VarTable In EMod.Tables
                ' Example: tables with 5 and 12 rows give nTabP = 12.
                If t.TableProps.Count > nTabP Then nTabP = t.TableProps.Count
            Next
            ' In transient runs a time table needs one row per time step, so the row size is at
            ' least the total steps of all transient intervals.
            If EMod.ModelVars.swTransient AndAlso EMod.lstTransPrmIvls IsNot Nothing Then
                ' Only the first Time table matters, because Exit For stops after it. Example:
                ' intervals of 100 and 50 steps give 150, which raises nTabP from 12 to 150.
                For Each t As GlbBC.VarTable In EMod.Tables
                    If t.IV1 = GlbBC.VarTable.TableEnum.Time Then
                        Dim nTabPTransient As Integer = 0
                        For Each TPi As TransPrmIvl In EMod.lstTransPrmIvls
                            nTabPTransient += TPi.Steps
                        Next
                        If nTabPTransient > nTabP Then nTabP = nTabPTransient
                        Exit For
                    End If
                Next
            End If
            ' With no tables only the count 0 is written; nTabP and the headers are skipped.
            If Tables.Count > 0 Then
                PrintLine(2, nTabP)
                PrintLine(2, "ID ", SPC(2), "Dim", SPC(2), "Row", SPC(2), "Peri", SPC(2), "     CnvM     ", SPC(2), "     CnvC     ")
                PrintLine(2, "---", SPC(2), "---", SPC(2), "---", SPC(2), "----", SPC(2), "--------------", SPC(2), "--------------")
                For Each t As GlbBC.VarTable In Tables
                    ' Only position and temperature tables carry their unit's multiplier and offset.
                    CnvM = 1.0
                    CnvC = 0.0
                    If t.IV1 = GlbBC.VarTable.TableEnum.X OrElse t.IV1 = GlbBC.VarTable.TableEnum.Y OrElse t.IV1 = GlbBC.VarTable.TableEnum.Z Then
                        CnvM = EMod.LengthUnit.ConversionMult
                        CnvC = EMod.LengthUnit.ConversionConst
                    ElseIf t.IV1 = GlbBC.VarTable.TableEnum.Temp Then
                        CnvM = EMod.TemperatureUnit.ConversionMult
                        CnvC = EMod.TemperatureUnit.ConversionConst
                    End If
                    ' One row per table: its 1-based position, the dimension code from IV1 and
                    ' IV2, its row count, Periodic, then CnvM and CnvC. Example: IV1 = 0 and IV2 =
                    ' 0 give dimension 1.
                    PrintLine(2, Tables.IndexOf(t) + 1, SPC(2), getSolverTabFunDimFromGUIivs(CType(t.IV1, Byte), t.IV2), SPC(2), t.TableProps.Count, SPC(2), t.Periodic, SPC(2), Utility.CSciStrInvariant(CnvM, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(CnvC, "#.00000000e+00"))
                    ' IV2 = 0: one independent variable, two columns. Otherwise three columns.
                    If t.IV2 = 0 Then
                        'Val 1 Independent data
                        PrintLine(2, "     Val1     ", SPC(2), "   Tab_val    ")
                        PrintLine(2, "--------------", SPC(2), "--------------")
                        ' Position tables round both columns and scale only the independent value
                        ' by UnitChange; the tabulated value is rounded but not scaled.
                        If t.IV1 = GlbBC.VarTable.TableEnum.X OrElse t.IV1 = GlbBC.VarTable.TableEnum.Y OrElse t.IV1 = GlbBC.VarTable.TableEnum.Z Then
                            For Each tp As GlbBC.TableEProp In t.TableProps
                                val1 = tp.IV1
                                val3 = tp.Value
                                RoundToTolerance(val1)
                                RoundToTolerance(val3)
                                PrintLine(2, Utility.CSciStrInvariant(val1 * UnitChange, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(val3, "#.00000000e+00"))
                            Next
                        Else
                            ' Temperatures stay in the model's unit; CnvM/CnvC carry the conversion.
                            For Each tp As GlbBC.TableEProp In t.TableProps
                                ' Any IV1 other than X, Y or Z takes this branch, including Time,
                                ' and both columns are written without rounding or scaling.
                                val1 = tp.IV1
                                val3 = tp.Value
                                PrintLine(2, Utility.CSciStrInvariant(val1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(val3, "#.00000000e+00"))
                            Next
                        End If
                    Else
                        'Val 1 and Val 2 Independent data
                        PrintLine(2, "     Val1     ", SPC(2), "     Val2     ", SPC(2), "   Tab_val    ")
                        PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
                        ' Two-variable tables round all three columns and scale both independent
                        ' values by UnitChange, whatever IV1 is; the tabulated value is not
                        ' scaled.
                        For Each tp As GlbBC.TableEProp In t.TableProps
                            val1 = tp.IV1
                            val2 = tp.IV2
                            val3 = tp.Value
                            RoundToTolerance(val1)
                            RoundToTolerance(val2)
                            RoundToTolerance(val3)
                            PrintLine(2, Utility.CSciStrInvariant(val1 * UnitChange, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(val2 * UnitChange, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(val3, "#.00000000e+00"))
                        Next
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes one link row to file 2. ThermElecSW_ is 0 for thermal and 1 for electrical; the
        ''' resistance is floored at 0.01 (thermal) or 0.00001 (electrical). Variable data follows
        ''' the row directly.
        ''' </summary>
        Private Sub Input_Link_Elec_or_Therm(ByVal FixedValue_ As Single, ByVal Resist_ As Single,
                                             ByVal x1_ As Double, ByVal y1_ As Double, ByVal z1_ As Double,
                                             ByVal x2_ As Double, ByVal y2_ As Double, ByVal z2_ As Double,
                                             ByVal ThermElecSW_ As Byte, ByVal lnk As GlbLink.Link)

            ' Written as the last column of the link row.
            Dim intElectroBndryFlag As Integer = 0

            ' The method column is always written as "1".
            Dim strLinkMethod As String = "1"
            Dim strFixedVal As String = Utility.CSciStrInvariant(FixedValue_, "#.00000000e+00")
            Dim strResistVal As String
            Dim bytVarProp As Byte

            ' Example: a thermal resistance of 0.001 is written as 0.01, while an electrical one
            ' of 0.001 stays 0.001 because it is above 0.00001. ThermElecSW_ values other than 0
            ' or 1 leave the resistance unchanged.
            If ThermElecSW_ = 0 Then
                Resist_ = CSng(Math.Max(Resist_, 0.01))
                bytVarProp = User.bool01(lnk.VariableTherm)
            ElseIf ThermElecSW_ = 1 Then
                Resist_ = CSng(Math.Max(Resist_, 0.00001))
                bytVarProp = User.bool01(lnk.VariableElec)
            End If
            ' Formatting comes after the floor, so the written value is the floored one.
            strResistVal = Utility.CSciStrInvariant(Resist_, "#.00000000e+00")

            If EMod.ModelVars.swElect Then intElectroBndryFlag = 0

            ' The coordinates arrive ByVal, so rounding and scaling never reach the caller.
            RoundAndChangeUnit(x1_, y1_, z1_, x2_, y2_, z2_, Me.UnitChange)

            ' All six coordinates are formatted after RoundAndChangeUnit, in the same scientific
            ' format as the other sections.
            Dim strX1 As String = Utility.CSciStrInvariant(x1_, "#.00000000e+00")
            Dim strY1 As String = Utility.CSciStrInvariant(y1_, "#.00000000e+00")
            Dim strZ1 As String = Utility.CSciStrInvariant(z1_, "#.00000000e+00")
            Dim strX2 As String = Utility.CSciStrInvariant(x2_, "#.00000000e+00")
            Dim strY2 As String = Utility.CSciStrInvariant(y2_, "#.00000000e+00")
            Dim strZ2 As String = Utility.CSciStrInvariant(z2_, "#.00000000e+00")

            ' The Type column is 1 for thermal and 2 for electrical.
            Dim strThermElecSW As String = CStr(ThermElecSW_ + 1)

            ' Column order: method, fixed value, resistance, X1, Y1, Z1, X2, Y2, Z2, type and
            ' boundary flag, separated by fixed gaps of 1, 2 or 4 spaces.
            PrintLine(2,
                      SPC(2), strLinkMethod,
                      SPC(4), strFixedVal,
                      SPC(1), strResistVal,
                      SPC(1), strX1,
                      SPC(1), strY1,
                      SPC(1), strZ1,
                      SPC(1), strX2,
                      SPC(1), strY2,
                      SPC(1), strZ2,
                      SPC(2), strThermElecSW,
                      SPC(2), intElectroBndryFlag)

            ' Functions and tables are written only when the matching variable flag is set. They
            ' are passed a multiplier of 1 and an offset of 0, so no unit factors are applied
            ' here, unlike heated volumes.
            If ThermElecSW_ = 0 Then
                If lnk.VariableTherm Then Input_BC_FunsTabs(lnk.ThermFuncts, lnk.ThermTables, 1.0#, 0.0#)
            ElseIf ThermElecSW_ = 1 Then
                If lnk.VariableElec Then Input_BC_FunsTabs(lnk.ElecFuncts, lnk.ElecTables, 1.0#, 0.0#)
            End If

        End Sub 'Input_Link_Elec_or_Therm

#End Region

    End Class

End Module
