' Provides script commands on the shared Utility class for cleaning up the model, loading and
' showing results, reading a material library and importing models. Several commands echo
' themselves through User.PrintCmd and add a comment, so the session log records what ran.
' importmatlib and getlibmats read the same fixed-layout text file by moving a running line index
' through each record and building a MaterialE from it. importmatlib adds each new material to the
' global list. getlibmats creates or reuses each material in the model and moves it onto matching
' solids. drawcritical colours blocks by comparing their maximum temperature with their solid's
' limits, then repaints the 3D view.
Option Strict On
Imports System.IO
Imports System.Math
Imports XPTable.Models
Partial Module GlbUtilityE

    Partial Public Class Utility

        ''' <summary>
        ''' Returns silently, without logging, when no model is loaded; otherwise it delegates to
        ''' the model and logs the command.
        ''' </summary>
        Public Sub deleteunusedbcs()
            If GlbModelE.EMod Is Nothing Then Exit Sub
            GlbModelE.EMod.DeleteUnusedBCs()
            User.PrintCmd("deleteunusedbcs()", True)
        End Sub

        ''' <summary>
        ''' Deletes every block with exactly zero volume inside complex or imported solids, logs the
        ''' names, and returns how many were deleted (0 when no model is loaded).
        ''' </summary>
        Public Function delete0thickblks() As Integer
            Dim blks As List(Of GlbBlk.Block)
            Dim blksNames As String = ""
            Dim numDeleted As Integer = 0

            If GlbModelE.EMod IsNot Nothing Then

                blks = New List(Of GlbBlk.Block)

                For Each sld As GlbGeom.Solid In GlbModelE.EMod.Solids
                    ' Only complex and imported solids are scanned; blocks of any other solid type
                    ' are never checked.
                    If (TypeOf sld Is GlbGeom.Solid_Complex) OrElse (TypeOf sld Is GlbGeom.Solid_Imported) Then
                        For Each blk As GlbBlk.Block In sld.Components.Values
                            ' The test is exact equality, so a block whose volume is merely tiny
                            ' is kept.
                            If blk.getVolume = 0 Then
                                blks.Add(blk)
                            End If
                        Next
                    End If
                Next

                numDeleted = blks.Count


                ' Deletion runs only after the scan has finished, so no Components collection
                ' changes while it is being enumerated. The list is walked from the end.
                For ind As Integer = blks.Count - 1 To 0 Step -1
                    Dim blk As GlbBlk.Block = blks.Item(ind)
                    blksNames = blksNames & blk.ToString & " "
                    blk.Delete()
                Next

            End If

            ' The command is logged even when no model is loaded; in that case blksNames stays
            ' empty and the "none found" comment is printed.
            GlbDefinition.User.PrintCmd("delete0thickblks()", True)
            If blksNames <> "" Then
                GlbDefinition.User.PrintComment("The following blocks were deleted: " & blksNames, False)
            Else
                GlbDefinition.User.PrintComment("No 0 thickness blocks were found.", False)
            End If

            Return numDeleted

        End Function

        Public Sub readresults(ByVal filename As String)

            GlbResultsE.eresult.ReadResults(filename)

        End Sub

        Public Sub readVTKresults(ByVal filename As String)

            GlbResultsE.eresult.ReadVTKResults(filename, False, True)

        End Sub

        ''' <summary>
        ''' With no arguments, this draws the maximum-temperature result per block in the 3D form.
        ''' </summary>
        Public Sub results3d(Optional ByVal objType As formResults3D.ObjTypeEnum = formResults3D.ObjTypeEnum.Block, _
                             Optional ByVal resType As formResults3D.ResTypeEnum = formResults3D.ResTypeEnum.TempMax)

            GlbFormDeclaration.frmDraw3D.DrawResults(objType, resType)

        End Sub

        Public Enum CritDrawType
            Block
            Solid
            Part
            Assembly
        End Enum

        ''' <summary>
        ''' Colours blocks red, yellow or green (or the named or ARGB colours given) by comparing
        ''' each block's Temp_Max with its solid's critical and warning temperatures. drawType sets
        ''' the group that shares one verdict: a single block, a solid, a part or a whole assembly.
        ''' Excluded solids are neither checked nor coloured.
        ''' </summary>
        Public Sub drawcritical(Optional ByVal drawType As Utility.CritDrawType = Utility.CritDrawType.Block, _
                                Optional ByVal critColorName As String = "Red", _
                                Optional ByVal warnColorName As String = "Yellow", _
                                Optional ByVal normalColorName As String = "Green")

            If GlbModelE.EMod Is Nothing Then Exit Sub

            Dim normalColor As Color = GlbDefinition.User.getColorFromNameOrARGB(normalColorName)
            Dim warnColor As Color = GlbDefinition.User.getColorFromNameOrARGB(warnColorName)
            Dim critColor As Color = GlbDefinition.User.getColorFromNameOrARGB(critColorName)

            ' The model is redrawn and the 3D window refreshed before any block colour changes;
            ' RefreshOGL at the end shows the new colours.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Refresh, True, GlbDrawE.Draw2DWindow.All, False)
            GlbFormDeclaration.frmDraw3D.Draw()
            GlbFormDeclaration.frmDraw3D.Refresh()

            ' These flags collect the verdict for the current group. They are cleared only where
            ' that group's colouring finishes, so in Solid, Part and Assembly modes one hot block
            ' marks every block of its group.
            Dim critTemp As Boolean = False
            Dim warnTemp As Boolean = False

            For Each asmbly As GlbAssembly.Assembly In GlbModelE.EMod.Assemblies
                For Each prt As GlbAssembly.PaRtE In asmbly.PaRts
                    For Each sld As GlbGeom.Solid In prt.SOlids
                        If sld.Include Then
                            For Each blk As GlbBlk.Block In sld.Components.Values
                                ' Critical takes precedence. A block over the critical limit never
                                ' sets the warning flag for itself, and a limit that is not set is
                                ' never compared. Example: CritTemp 100 and WarnTemp 80 with
                                ' blocks at 90 and 70 give yellow and green in Block mode, but
                                ' yellow for both in Solid mode.
                                If sld.isCritTempSet AndAlso blk.bResult.Temp_Max > sld.CritTemp Then
                                    critTemp = True
                                ElseIf sld.isWarnTempSet AndAlso blk.bResult.Temp_Max > sld.WarnTemp Then
                                    warnTemp = True
                                End If

                                ' In Block mode each block is coloured from its own test, and the
                                ' flags are cleared at once for the next block.
                                If drawType = Utility.CritDrawType.Block Then
                                    If critTemp Then
                                        blk.Color = critColor
                                    ElseIf warnTemp Then
                                        blk.Color = warnColor
                                    Else
                                        blk.Color = normalColor
                                    End If

                                    blk.ColorIn3DWin()

                                    critTemp = False
                                    warnTemp = False
                                End If
                            Next

                            ' In Solid mode the flags now hold the result for all blocks of this
                            ' solid, and every block is painted with that one colour.
                            If drawType = Utility.CritDrawType.Solid Then
                                For Each blk As GlbBlk.Block In sld.Components.Values
                                    If critTemp Then
                                        blk.Color = critColor
                                    ElseIf warnTemp Then
                                        blk.Color = warnColor
                                    Else
                                        blk.Color = normalColor
                                    End If

                                    blk.ColorIn3DWin()
                                Next

                                critTemp = False
                                warnTemp = False
                            End If
                        End If
                    Next

                    ' In Part mode the flags have built up over all included solids of the part,
                    ' because no inner branch cleared them. A second pass then paints the whole
                    ' part.
                    If drawType = Utility.CritDrawType.Part Then
                        For Each sld As GlbGeom.Solid In prt.SOlids
                            If sld.Include Then
                                For Each blk As GlbBlk.Block In sld.Components.Values
                                    If critTemp Then
                                        blk.Color = critColor
                                    ElseIf warnTemp Then
                                        blk.Color = warnColor
                                    Else
                                        blk.Color = normalColor
                                    End If

                                    blk.ColorIn3DWin()
                                Next
                            End If
                        Next

                        critTemp = False
                        warnTemp = False
                    End If
                Next

                ' In Assembly mode the flags have built up across every part of the assembly
                ' before its blocks are painted.
                If drawType = Utility.CritDrawType.Assembly Then
                    For Each prt As GlbAssembly.PaRtE In asmbly.PaRts
                        For Each sld As GlbGeom.Solid In prt.SOlids
                            If sld.Include Then
                                For Each blk As GlbBlk.Block In sld.Components.Values
                                    If critTemp Then
                                        blk.Color = critColor
                                    ElseIf warnTemp Then
                                        blk.Color = warnColor
                                    Else
                                        blk.Color = normalColor
                                    End If

                                    blk.ColorIn3DWin()
                                Next
                            End If
                        Next
                    Next

                    critTemp = False
                    warnTemp = False
                End If
            Next

            GlbFormDeclaration.frmDraw3D.OGLControl.RefreshOGL()
        End Sub

        Public Sub transparency()

            GlbFormDeclaration.frmDraw3D.Transparency()

        End Sub

        ''' <summary>
        ''' Times 10,000,001 Math.Abs calls on the array (the For bound is inclusive) against the
        ''' same number of plain reads, using Now. It prints the first two intervals.
        ''' </summary>
        Public Sub testabs()
            Dim iters As Integer = 10000000
            Dim I As Integer
            Dim rr(4) As Integer
            rr(0) = 2
            rr(1) = 3
            rr(2) = 4
            rr(3) = 5
            rr(4) = 7

            Dim ttb As DateTime = Now
            For I = 0 To iters
                Math.Abs(rr(I Mod 5))
            Next
            Dim tta As DateTime = Now
            For I = 0 To iters
                Dim temp As Integer = rr(I Mod 5)
            Next
            Dim ttc As DateTime = Now

            For I = 0 To iters
                Math.Abs(rr(I Mod 5))
            Next
            Dim ttd As DateTime = Now
            For I = 0 To iters
                Dim temp As Integer = rr(I Mod 5)
            Next
            Dim tte As DateTime = Now

            User.printTimeEllapsed("Abs = ", tta, ttb)
            User.printTimeEllapsed("Not Abs = ", ttc, tta)

        End Sub

        ''' <summary>
        ''' Reads a material library text file and adds each material whose name is not yet in
        ''' GlbMat.Materials. A missing file throws before anything is read, and a blank name line
        ''' ends the import early.
        ''' </summary>
        Public Sub importmatlib(ByVal fileName As String)
            Dim inputText As String()
            Dim parseChars() As String
            Dim fI As Integer
            Dim mI As Integer
            Dim eleName As String
            Dim pS As Byte ' state or phase Solid or Liquid
            Dim Dpm As Byte ' diff mic or macro
            Dim rho As Single
            Dim nT As Integer
            Dim tA As Single
            Dim kA As Single
            Dim kB As Single
            Dim kC As Single
            Dim kD As Single
            Dim dkdt As String
            Dim en As Single
            Dim kE As Single
            Dim tE As Single
            Dim temp As GlbMat.MaterialE


            If Not IO.File.Exists(fileName) Then
                Throw New Exception("File < " & fileName & " > does not exist")
            End If

            ' The whole file is read at once. Every field is then found by its line offset from
            ' the name line, so the layout must match exactly or the indexing or conversions fail.
            inputText = System.IO.File.ReadAllLines(fileName)

            ' RemoveEmptyEntries lets runs of spaces, commas or tabs act as one separator.
            parseChars = {" ", ",", vbTab}

            fI = 0
            eleName = CStr(0)
            pS = 0
            Dpm = 0
            rho = 0
            nT = 0
            tA = 0
            kA = 0
            kB = 0
            kC = 0
            kD = 0
            dkdt = ""
            en = 0
            kE = 0
            tE = 0

            Do While fI + 1 < inputText.Length
                fI += 1
                Dim matName As String = inputText(fI) 'Name
                If matName.Trim() = "" Then Exit Do
                ' The name is made valid before it is compared with existing materials, so the
                ' check below uses the adjusted name.
                matName = User.forceValidName(matName)

                fI += 4
                Dim temp2 As String() = inputText(fI).Split(parseChars, StringSplitOptions.RemoveEmptyEntries)
                eleName = temp2(0) 'elecName
                pS = CByte(temp2(1)) 'state/phase
                Dpm = CByte(temp2(2)) 'macro/micro
                nT = CInt(temp2(3)) '# of temps

                fI += 2
                rho = CSng(inputText(fI)) 'density

                fI += 3
                dkdt = ""
                ' Each temperature row adds one bracketed group "[t a b c d]" to dkdt. With nT = 0
                ' the string stays empty and fI does not move.
                For mI = 1 To nT
                    Dim temp3() As String = inputText(fI).Split(parseChars, StringSplitOptions.RemoveEmptyEntries)
                    ' The file temperature is lowered by 273 (373 becomes 100) and then handed to
                    ' the unit conversion for temperature.
                    tA = CSng(CDbl(temp3(0)) - 273)
                    User.Convert_Value_From_SI(tA, GlbUnitE.EnumUnitE.Temperature)
                    kA = CSng(temp3(1))                  'temp consts
                    kB = CSng(temp3(2))
                    kC = CSng(temp3(3))
                    kD = CSng(temp3(4))                  'temp consts
                    dkdt = dkdt & "[" & tA & " " & kA & " " & kB & " " & kC & " " & kD & "]"
                    fI = fI + 1
                Next

                fI += 4
                Dim temp4() As String = inputText(fI).Split(parseChars, StringSplitOptions.RemoveEmptyEntries)
                en = CSng(temp4(0))
                kE = CSng(temp4(1))
                tE = CSng(CDbl(temp4(2)) - 273)
                User.Convert_Value_From_SI(tE, GlbUnitE.EnumUnitE.Temperature)

                fI += 3


                ' Existing names are left untouched. A material that create_material rejects is
                ' reported as a warning with its stack trace, and the loop goes on with the next
                ' record.
                If Not User.ObjectExistsInList(matName, GlbMat.Materials) Then
                    temp = New GlbMat.MaterialE()
                    Try
                        temp.create_material(matName, CStr(pS), CStr(Dpm), CStr(rho), CStr(en), _
                                             CStr(kE), CStr(tE), eleName, "1", dkdt, "", "0.7", False)
                    Catch ego As Exception
                        User.PrintWarn(ego.Message & vbNewLine & ego.StackTrace)
                    End Try
                End If
            Loop

            User.PrintCmd("importmatlib(" + fileName + ")", True)

            User.PrintComment("Imported the mat lib materials into the global database.", False)

        End Sub

        ''' <summary>
        ''' Reads the same library layout as importmatlib, but acts only on records whose element
        ''' name E matches a model material named "User" &amp; E. That library material is created
        ''' in the model, or reused when the name already exists. Each solid using "User" &amp; E is
        ''' then switched to it.
        ''' </summary>
        Public Sub getlibmats(ByVal fileName As String)
            Dim inputText As String()
            Dim parseChars() As String
            Dim fI As Integer
            Dim mI As Integer
            Dim eleName As String
            Dim pS As Byte ' state or phase Solid or Liquid
            Dim Dpm As Byte ' diff mic or macro
            Dim rho As Single
            Dim nT As Integer
            Dim tA As Single
            Dim kA As Single
            Dim kB As Single
            Dim kC As Single
            Dim kD As Single
            Dim dkdt As String
            Dim en As Single
            Dim kE As Single
            Dim tE As Single
            Dim doCopy As Boolean
            Dim temp As GlbMat.MaterialE


            If Not IO.File.Exists(fileName) Then
                Throw New Exception("File < " & fileName & " > does not exist")
            End If

            ' The multi-function level is raised for the whole read and lowered after the loop, so
            ' the solid changes made inside run within that bracket.
            User.incMultiFuncLevel()

            inputText = System.IO.File.ReadAllLines(fileName)

            parseChars = {" ", ",", vbTab}

            fI = 0
            eleName = CStr(0)
            pS = 0
            Dpm = 0
            rho = 0
            nT = 0
            tA = 0
            kA = 0
            kB = 0
            kC = 0
            kD = 0
            dkdt = ""
            en = 0
            kE = 0
            tE = 0

            Do While fI + 1 < inputText.Length
                fI += 1
                Dim matName As String = inputText(fI) 'Name

                ' Unlike importmatlib, blank lines between records are skipped. This happens only
                ' when at least ten lines remain from the current index; otherwise reading ends.
                If matName = "" Then 'Move to the next line of text until you see a material name

                    If fI + 10 <= inputText.Length Then
                        Do While (matName = "") And (fI + 1 < inputText.Length)
                            fI += 1
                            matName = inputText(fI) 'Name
                        Loop
                        If matName = "" Then Exit Do
                    Else
                        Exit Do
                    End If

                End If

                matName = User.forceValidName(matName)

                fI += 4
                Dim temp2 As String() = inputText(fI).Split(parseChars, StringSplitOptions.RemoveEmptyEntries)
                eleName = temp2(0) 'elecName

                doCopy = False
                ' Decides whether this record is used. Its lines are still parsed in full either
                ' way, because fI must move past the record.
                If User.ObjectExistsInList("User" & eleName, GlbModelE.EMod.Materials_Model) Then
                    doCopy = True
                End If

                pS = CByte(temp2(1)) 'state/phase
                Dpm = CByte(temp2(2)) 'macro/micro
                nT = CInt(temp2(3)) '# of temps

                fI += 2
                rho = CSng(inputText(fI)) 'density

                fI += 3
                dkdt = ""
                For mI = 1 To nT
                    Dim temp3() As String = inputText(fI).Split(parseChars, StringSplitOptions.RemoveEmptyEntries)
                    tA = CSng(CDbl(temp3(0)) - 273)
                    User.Convert_Value_From_SI(tA, GlbUnitE.EnumUnitE.Temperature)
                    kA = CSng(temp3(1))                  'temp consts
                    kB = CSng(temp3(2))
                    kC = CSng(temp3(3))
                    kD = CSng(temp3(4))                  'temp consts
                    dkdt = dkdt & "[" & tA & " " & kA & " " & kB & " " & kC & " " & kD & "]"
                    fI = fI + 1
                Next

                fI += 4
                Dim temp4() As String = inputText(fI).Split(parseChars, StringSplitOptions.RemoveEmptyEntries)
                en = CSng(temp4(0))
                kE = CSng(temp4(1))
                tE = CSng(CDbl(temp4(2)) - 273)
                User.Convert_Value_From_SI(tE, GlbUnitE.EnumUnitE.Temperature)

                fI += 3

                If doCopy Then

                    Dim libMat As GlbMat.MaterialE = Nothing

                    ' A name already present in the model is reused as it is, without being
                    ' rebuilt from the file values. If creation fails, libMat stays Nothing and no
                    ' solid is changed.
                    If Not User.ObjectExistsInList(matName, GlbModelE.EMod.Materials_Model) Then
                        temp = New GlbMat.MaterialE()
                        Try
                            temp.create_material(matName, CStr(pS), CStr(Dpm), CStr(rho), CStr(en), _
                                                 CStr(kE), CStr(tE), eleName, "0", dkdt, "", "0.7", False)
                            libMat = temp
                        Catch ego As Exception
                            User.PrintWarn(ego.Message & vbNewLine & ego.StackTrace)
                        End Try

                    Else
                        libMat = CType(User.getObjectFromList(matName, GlbModelE.EMod.Materials_Model), GlbMat.MaterialE)
                    End If

                    If libMat IsNot Nothing Then
                        ' Every solid in the model is checked, and each one whose material is
                        ' named "User" & eleName is moved to the library material.
                        For Each sld As GlbGeom.Solid In GlbModelE.EMod.Solids
                            If sld.mat.Name = "User" & eleName Then
                                sld.modify_solid_material(sld.Name, libMat.Name)
                            End If
                        Next
                    End If
                End If
            Loop

            User.decMultiFuncLevel()
            User.PrintCmd("getlibmats(" & fileName & ")", True)
            User.PrintComment("Imported the mat lib materials into the model.", False)
        End Sub

        ''' <summary>
        ''' Imports another model through GlbFile.ImportModelSelector with the given offsets, axis
        ''' directions, import type and names, then logs the call. Nothing is logged when the
        ''' selector returns False.
        ''' </summary>
        Public Sub import(ByVal filename As String, _
                            Optional ByVal offSetX As String = "0.0", _
                            Optional ByVal offSetY As String = "0.0", _
                            Optional ByVal offSetZ As String = "0.0", _
                            Optional ByVal glbXDir As String = "X+", _
                            Optional ByVal glbYDir As String = "Y+", _
                            Optional ByVal impType As Integer = 0, _
                            Optional ByVal objName As String = "", _
                            Optional ByVal solConcat As String = "", _
                            Optional ByVal varsString As String = "")

            ' The import's own commands are not logged: replaying the import line repeats them.
            User.DontAddUndo = True
            ' Finally resets DontAddUndo even when the selector throws, so later commands are
            ' recorded again.
            Try
                If Not GlbFile.ImportModelSelector(filename, offSetX, offSetY, offSetZ, glbXDir, glbYDir, impType, objName, solConcat, varsString) Then Exit Sub
            Finally
                User.DontAddUndo = False
            End Try

            ' This command line is what the log keeps for the import, since the import's own
            ' commands were not recorded.
            User.PrintCmd("import(" & filename & ", " & offSetX & ", " & offSetY & ", " & offSetZ & ", " & glbXDir & ", " _
                          & glbYDir & ", " & CStr(impType) & ", " & objName & ", " & solConcat & ")", True)

            User.PrintComment("Imported contents of the database.", False)

        End Sub
    End Class
End Module
