' Belongs to EModel and covers several steps of preparing a run. It warns when an included solid
' with components no longer owns any cell of the 3D block grid or of the 2D element meshes, and
' lets the user abort. It rebuilds board layer materials on request and maps geometry direction
' enums to signed axis codes. It snaps coordinates to the model tolerance before scaling them,
' opens the output file on channel 2, and packs two flags into a byte.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbDefinition

Partial Module GlbModelE

    Partial Class EModel


        ''' <summary>
        ''' Candidates are keyed by name and removed as soon as any grid or mesh cell points at
        ''' them, so what is left has been fully overwritten; two included solids sharing a name
        ''' would make Add throw.
        ''' </summary>
        Private Sub CheckSolidsOverwrittenCompletely()
            Dim dict As New Generic.Dictionary(Of String, GlbGeom.Solid)
            For Each sol As GlbGeom.Solid In EMod.Solids
                If sol.Include AndAlso sol.Components.Count > 0 Then
                    dict.Add(sol.Name, sol)
                End If
            Next

            ' The grid is recalculated first so the scan reflects the current solids and their
            ' priorities.
            GlbGeom.CalcBlkGrid()
            For i As Integer = 0 To GlbGeom.BlockGrid.GetUpperBound(0)
                For j As Integer = 0 To GlbGeom.BlockGrid.GetUpperBound(1)
                    For k As Integer = 0 To GlbGeom.BlockGrid.GetUpperBound(2)
                        Dim blk As GlbBlk.Block = GlbGeom.BlockGrid(i, j, k)
                        If blk IsNot Nothing Then
                            Dim sol As GlbGeom.Solid = blk.Solid
                            If dict.ContainsKey(sol.Name) Then
                                dict.Remove(sol.Name)
                            End If
                        End If
                    Next k
                Next j
            Next i

            ' The 2D meshes are scanned only when the X mesh exists; the Y and Z meshes are then
            ' walked the same way.
            If inpInfo.solid2Dinfo IsNot Nothing AndAlso inpInfo.solid2Dinfo.Elm2DMshX IsNot Nothing Then
                For i As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshX.GetUpperBound(0)
                    For j As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshX.GetUpperBound(1)
                        For k As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshX.GetUpperBound(2)
                            Dim ElX As GlbSolid2D.Solid2dElt = inpInfo.solid2Dinfo.Elm2DMshX(i, j, k)
                            If ElX IsNot Nothing Then
                                Dim blk As GlbBlk.Block = ElX.inpBlk.blk
                                If blk IsNot Nothing Then
                                    Dim sol As GlbGeom.Solid = blk.Solid
                                    If dict.ContainsKey(sol.Name) Then
                                        dict.Remove(sol.Name)
                                    End If
                                End If
                            End If
                        Next k
                    Next j
                Next i
                For i As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshY.GetUpperBound(0)
                    For j As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshY.GetUpperBound(1)
                        For k As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshY.GetUpperBound(2)
                            Dim ElY As GlbSolid2D.Solid2dElt = inpInfo.solid2Dinfo.Elm2DMshY(i, j, k)
                            If ElY IsNot Nothing Then
                                Dim blk As GlbBlk.Block = ElY.inpBlk.blk
                                If blk IsNot Nothing Then
                                    Dim sol As GlbGeom.Solid = blk.Solid
                                    If dict.ContainsKey(sol.Name) Then
                                        dict.Remove(sol.Name)
                                    End If
                                End If
                            End If
                        Next k
                    Next j
                Next i
                For i As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshZ.GetUpperBound(0)
                    For j As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshZ.GetUpperBound(1)
                        For k As Integer = 0 To inpInfo.solid2Dinfo.Elm2DMshZ.GetUpperBound(2)
                            Dim ElZ As GlbSolid2D.Solid2dElt = inpInfo.solid2Dinfo.Elm2DMshZ(i, j, k)
                            If ElZ IsNot Nothing Then
                                Dim blk As GlbBlk.Block = ElZ.inpBlk.blk
                                If blk IsNot Nothing Then
                                    Dim sol As GlbGeom.Solid = blk.Solid
                                    If dict.ContainsKey(sol.Name) Then
                                        dict.Remove(sol.Name)
                                    End If
                                End If
                            End If
                        Next k
                    Next j
                Next i
                ' 2D fluid solids are exempt from the warning; their keys are collected first
                ' because removing from a dictionary while enumerating its Values throws.
                Dim lstKeys As New List(Of String)
                For Each sol As GlbGeom.Solid In dict.Values
                    If sol.is2D AndAlso GlbMat.MaterialE.isMaterialFluid(sol.mat) Then
                        lstKeys.Add(sol.Name)
                    End If
                Next
                For Each key As String In lstKeys
                    dict.Remove(key)
                Next
            End If


            If dict.Count > 0 Then
                Dim str As String = ""
                For Each solName As String In dict.Keys
                    str &= solName & ", "
                Next
                ' Drops the trailing separator, e.g. "A, B, " becomes "A, B".
                str = str.Remove(str.Length - 2)
                ' Answering No throws, which ends the run; Yes returns normally and the run
                ' continues.
                If GlbDefinition.User.PrintWarn("Some solid(s) are completely overwritten. Would you like to continue? < " & str & " >. Please make sure the priority and overwrite flags are correct for the respective solids.", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Throw New Exception("Run Terminated by user to check the solids that are overwritten")
                End If
            End If
        End Sub

        ''' <summary>
        ''' Only layers flagged RecreateMatAtRun are rebuilt, each from its own stored settings.
        ''' </summary>
        Public Sub UpdateBoardMatProperties()
            For Each BLay As GlbLayer.BoardLayers In Me.lstBoardsLayers.Values
                If BLay.RecreateMatAtRun Then
                    BLay.modify_board_layers(BLay.Board.Name, BLay.SpecifyDimension, BLay.IncludeAllLayers, BLay.TopOfBoardIsLayer, BLay.getLayerStr(), BLay.RecreateMatAtRun)
                End If
            Next
        End Sub

        ''' <summary>
        ''' TwoDX maps to 1, TwoDY to 2, and any other value to 3.
        ''' </summary>
        Public Function getInp2DDir(ByVal dir As GlbGeom.Direction2DEnum) As Short
            Select Case dir
                Case GlbGeom.Direction2DEnum.TwoDX
                    Return 1
                Case GlbGeom.Direction2DEnum.TwoDY
                    Return 2
                Case Else
                    Return 3
            End Select
        End Function

        ''' <summary>
        ''' The magnitude gives the axis (X=1, Y=2, Z=3) and the sign gives the side: X1 gives -1,
        ''' X2 gives 1, and any unmatched value falls to 3.
        ''' </summary>
        Public Function getInpSurfDir(ByVal dir As GlbGeom.SurfDirEnum) As Short
            Select Case dir
                Case GlbGeom.SurfDirEnum.X1
                    Return -1
                Case GlbGeom.SurfDirEnum.X2
                    Return 1
                Case GlbGeom.SurfDirEnum.Y1
                    Return -2
                Case GlbGeom.SurfDirEnum.Y2
                    Return 2
                Case GlbGeom.SurfDirEnum.Z1
                    Return -3
                Case Else
                    Return 3
            End Select
        End Function

        ''' <summary>
        ''' Negative planes get negative codes on their axis, e.g. Yneg gives -2; an unmatched value
        ''' reaches End Function and returns the Short default, 0.
        ''' </summary>
        Public Function getInpPlnDir_Not_Curr_HFlux(ByVal dir As GlbGeom.PlnDirEnum) As Short
            Select Case dir
                Case GlbGeom.PlnDirEnum.Xneg
                    Return -1
                Case GlbGeom.PlnDirEnum.Xpos
                    Return 1
                Case GlbGeom.PlnDirEnum.Yneg
                    Return -2
                Case GlbGeom.PlnDirEnum.Ypos
                    Return 2
                Case GlbGeom.PlnDirEnum.Zneg
                    Return -3
                Case GlbGeom.PlnDirEnum.Zpos
                    Return 3
            End Select
        End Function

        ''' <summary>
        ''' The signs are the reverse of getInpPlnDir_Not_Curr_HFlux, e.g. Xneg gives 1 and Zpos
        ''' gives -3; an unmatched value returns 0.
        ''' </summary>
        Public Function getInpPlnDir_Curr_HFlux(ByVal dir As GlbGeom.PlnDirEnum) As Short
            Select Case dir
                Case GlbGeom.PlnDirEnum.Xneg
                    Return 1
                Case GlbGeom.PlnDirEnum.Xpos
                    Return -1
                Case GlbGeom.PlnDirEnum.Yneg
                    Return 2
                Case GlbGeom.PlnDirEnum.Ypos
                    Return -2
                Case GlbGeom.PlnDirEnum.Zneg
                    Return 3
                Case GlbGeom.PlnDirEnum.Zpos
                    Return -3
            End Select
        End Function

        ''' <summary>
        ''' Snaps num to the nearest multiple of the model tolerance, updating it in place and
        ''' returning it. With tol 0.01: 1.234 has remainder 0.004, which is below 0.005, so it
        ''' becomes 1.23; 1.237 has remainder 0.007, so 0.003 is added and it becomes 1.24; -1.237
        ''' gives remainder -0.007, so it becomes -1.24.
        ''' </summary>
        Private Function RoundToTolerance(ByRef num As Double) As Double
            ' Math.Round accepts at most 15 fractional digits, hence the cap; the string length
            ' only bounds the precision kept.
            Dim roundNum As Integer = Math.Min(num.ToString().Length, 15)
            Dim tol As Double = GlbUtilityE.Utility.ConvertStringToDouble(EMod.Tolerance)
            ' Mod on Doubles keeps the sign of num, which the later branch uses to decide which
            ' way to move.
            Dim remainder As Double = Math.Round(num Mod tol, roundNum)
            If Math.Abs(remainder) < tol / 2 Then
                'Hence number is less than nearest tolerance get it to nearest tolerance
                num -= remainder
            Else
                'Hence the number is greater than nearest tolertance so get it to nearest tolerance
                Dim add As Double
                ' Distance from num to the next multiple away from zero.
                add = tol - Math.Abs(remainder)
                If remainder > 0 Then
                    num += add                'Add to the nearest tolerance number
                Else
                    num -= add
                End If
            End If
            ' Clears floating-point residue left by the add or subtract, e.g. 1.2399999999 back to
            ' 1.24.
            num = Math.Round(num, roundNum)
            Return num
        End Function

        ''' <summary>
        ''' Snapping happens before the unit factor is applied, so the tolerance is in the input
        ''' unit and the scaled values are not snapped again. The return values are ignored because
        ''' ByRef already updates the arguments.
        ''' </summary>
        Public Sub RoundAndChangeUnit(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef z2 As Double, ByVal UnitChange As Double)
            RoundToTolerance(x1)
            RoundToTolerance(y1)
            RoundToTolerance(z1)
            RoundToTolerance(x2)
            RoundToTolerance(y2)
            RoundToTolerance(z2)
            x1 = x1 * UnitChange
            y1 = y1 * UnitChange
            z1 = z1 * UnitChange
            x2 = x2 * UnitChange
            y2 = y2 * UnitChange
            z2 = z2 * UnitChange
        End Sub

        ''' <summary>
        ''' Three-coordinate form with the same order: snap each value, then scale.
        ''' </summary>
        Public Sub RoundAndChangeUnit(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, ByVal UnitChange As Double)
            RoundToTolerance(x1)
            RoundToTolerance(y1)
            RoundToTolerance(z1)
            x1 = x1 * UnitChange
            y1 = y1 * UnitChange
            z1 = z1 * UnitChange
        End Sub

        ''' <summary>
        ''' Records the output path globally and makes sure its directory exists. Errors while
        ''' creating the directory are swallowed, so any problem surfaces when FileOpen fails.
        ''' </summary>
        Private Sub Input_OpenFiles(ByVal Inp_FileName As String)

            GlbFile.Output_File = Inp_FileName
            Try
                Dim strDir As String = User.getFilePathFromFileName(Inp_FileName)
                If System.IO.Directory.Exists(strDir) = False Then
                    System.IO.Directory.CreateDirectory(strDir)
                End If
            Catch
            End Try

            'Sets diRectory database is in
            Try
                ' File number 2 is opened in Output mode, which truncates an existing file; other
                ' writers rely on this channel number.
                FileOpen(2, GlbFile.Output_File, OpenMode.Output)

            Catch
                ' The user is told which directory failed, channel 2 is closed, and the original
                ' exception is rethrown so the caller stops.
                MsgBox("Directory: " & User.getFilePathFromFileName(Inp_FileName) & ". Check Dir Name and Permissions.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Directory Specification Error")
                FileClose(2)
                Throw
            End Try

        End Sub

        Private Function GetOutVarByte(ByVal blnVar As Boolean, ByVal blnTrVar As Boolean) As Byte
            ' With Option Strict Off, True converts to -1, so the sum is 0, -1, -2 or -3 and its
            ' negation is 0 to 3. Bit 0 holds blnVar and bit 1 holds blnTrVar; e.g. both True
            ' gives -(-1 + -2) = 3.
            Return -(blnVar + blnTrVar * 2)
        End Function

    End Class
End Module
