' Utility commands for radiation surfaces, view factors, model housekeeping and diagnostics, with
' most of them reporting through GlbDefinition.User.PrintCmd, PrintComment and PrintWarn.
' diffviewin parses two view-input files into RadSurf lists and writes the surfaces that have no
' coordinate match in the other file, while nonegviews and changebadsurfs rewrite or act on files
' that sit beside the current model. cleanup, checkview and checkrad work on the shared current
' model GlbModel.CMod, and initgraphics and calcview1/2 work on form instances held in
' GlbFormDeclaration. The test* routines allocate large arrays and sample GC.GetTotalMemory to
' measure memory cost, and check_os and is64bitOS make the same process and OS bitness decision
' from IntPtr.Size and Win32.IsWow64Process.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Drawing
Imports System.Math
Imports System.Diagnostics
Imports System.Threading

Imports ElectroFlo.GlbPart
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbBC
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbLink
Imports ElectroFlo.GlbAssembly
Imports ElectroFlo.GlbTable
Imports ElectroFlo.GlbUtility
Imports ElectroFlo.BCRadiation
Imports ElectroFlo.RADMETAL
Imports ElectroFlo.GlbCFD
Imports ElectroFlo.GlbCFDFans

#End Region 'Imports

Partial Module GlbUtility

    Partial Public Class Utility

        ''' <summary>
        ''' Compares two files by coordinates only, never by ID, and writes two sections: file-1
        ''' surfaces with no matching file-2 surface, then file-2 surfaces that no file-1 surface
        ''' matched. Each data line must hold at least 13 whitespace-separated tokens: an ID
        ''' followed by X, Y, Z for four corners.
        ''' </summary>
        Public Sub diffviewin(ByVal file1 As String, ByVal file2 As String, ByVal outfile As String)
            'This function works mostly for Rad_Elements

            Dim ListCompFile1_RadElem As List(Of RadSurf)
            ' Taken from the file's fourth line and used as the last line index read. Data lines
            ' start at index 6.
            Dim ListCompFile1_SwitchStartLine As Integer
            ' Collects file-1 surfaces that found no partner in file 2.
            Dim ListDiffFile1_RadElem As List(Of RadSurf)

            Dim ListCompFile2_RadElem As List(Of RadSurf)
            Dim ListCompFile2_SwitchStartLine As Integer
            ' Starts as a copy of every file-2 surface and shrinks as partners are found, so
            ' whatever is left at the end is unmatched.
            Dim ListDiffFile2_RadElem As List(Of RadSurf)

            Dim strFile1_lines As String()
            Dim strFile2_lines As String()
            Dim strSplitLine As String()

            Dim blnSetUp As Boolean
            Dim delim As String

            Dim crfs As FileStream
            Dim cwrs As StreamWriter

            ' Both files are read fully into memory before any parsing.
            strFile1_lines = File.ReadAllLines(file1)
            strFile2_lines = File.ReadAllLines(file2)

            ListCompFile1_RadElem = New List(Of RadSurf)
            ListCompFile2_RadElem = New List(Of RadSurf)

            Dim i As Integer

            Dim delimiterChars As Char() = CharArrayRankOne(" ")

            Dim ListFile1Line As RadSurf

            ' Line index 3 is converted implicitly to Integer and must be numeric, otherwise the
            ' conversion throws. Example: if it holds "10", the lines at indices 6 through 10 are
            ' parsed, giving five surfaces.
            ListCompFile1_SwitchStartLine = strFile1_lines(3)
            For i = 6 To ListCompFile1_SwitchStartLine

                ' Runs of spaces collapse because empty entries are removed, so column alignment
                ' in the file does not matter.
                strSplitLine = strFile1_lines(i).Split(delimiterChars, StringSplitOptions.RemoveEmptyEntries)

                ListFile1Line = New RadSurf
                ' Each token string is converted implicitly to the type of its RadSurf field.
                ListFile1Line.ID = strSplitLine(0)
                ListFile1Line.X1 = strSplitLine(1)
                ListFile1Line.Y1 = strSplitLine(2)
                ListFile1Line.Z1 = strSplitLine(3)
                ListFile1Line.X2 = strSplitLine(4)
                ListFile1Line.Y2 = strSplitLine(5)
                ListFile1Line.Z2 = strSplitLine(6)
                ListFile1Line.X3 = strSplitLine(7)
                ListFile1Line.Y3 = strSplitLine(8)
                ListFile1Line.Z3 = strSplitLine(9)
                ListFile1Line.X4 = strSplitLine(10)
                ListFile1Line.Y4 = strSplitLine(11)
                ListFile1Line.Z4 = strSplitLine(12)

                ListCompFile1_RadElem.Add(ListFile1Line)

            Next
            ' File 2 is parsed with the same layout rules as file 1, and the same RadSurf variable
            ' is reused for each new instance.
            ListCompFile2_SwitchStartLine = strFile2_lines(3)
            For i = 6 To ListCompFile2_SwitchStartLine

                strSplitLine = strFile2_lines(i).Split(delimiterChars, StringSplitOptions.RemoveEmptyEntries)

                ListFile1Line = New RadSurf
                ListFile1Line.ID = strSplitLine(0)
                ListFile1Line.X1 = strSplitLine(1)
                ListFile1Line.Y1 = strSplitLine(2)
                ListFile1Line.Z1 = strSplitLine(3)
                ListFile1Line.X2 = strSplitLine(4)
                ListFile1Line.Y2 = strSplitLine(5)
                ListFile1Line.Z2 = strSplitLine(6)
                ListFile1Line.X3 = strSplitLine(7)
                ListFile1Line.Y3 = strSplitLine(8)
                ListFile1Line.Z3 = strSplitLine(9)
                ListFile1Line.X4 = strSplitLine(10)
                ListFile1Line.Y4 = strSplitLine(11)
                ListFile1Line.Z4 = strSplitLine(12)

                ListCompFile2_RadElem.Add(ListFile1Line)

            Next

            'Add all Surfs to differences array
            ListDiffFile2_RadElem = New List(Of RadSurf)

            ' Each surface is copied by reference into the difference list, so the Remove call
            ' further down can find the same instance again.
            For Each S As RadSurf In ListCompFile2_RadElem
                ListDiffFile2_RadElem.Add(S)
            Next

            ListDiffFile1_RadElem = New List(Of RadSurf)

            'Start of Block added code to compare View.in files
            For Each S As RadSurf In ListCompFile1_RadElem
                ' Stays True unless this file-1 surface finds a partner in file 2.
                blnSetUp = True
                ' The scan runs over the full file-2 list, not the shrinking difference list, so
                ' two identical file-1 surfaces can both match the same file-2 surface.
                For Each R As RadSurf In ListCompFile2_RadElem

                    With S
                        ' A pair counts as a match only when the tolerance check returns False for
                        ' all twelve coordinate pairs, compared corner by corner with a tolerance
                        ' of 0. The nested Ifs skip the later corners as soon as one corner fails.
                        If Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.X1, R.X1, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Y1, R.Y1, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Z1, R.Z1, 0) Then
                            If Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.X2, R.X2, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Y2, R.Y2, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Z2, R.Z2, 0) Then
                                If Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.X3, R.X3, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Y3, R.Y3, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Z3, R.Z3, 0) Then
                                    If Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.X4, R.X4, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Y4, R.Y4, 0) AndAlso Not GlbDefinition.User.isAtLeastAsBigAsTolerance(.Z4, R.Z4, 0) Then
                                        ' Takes the partner out of the unmatched file-2 list and
                                        ' stops at the first match, so each file-1 surface
                                        ' consumes at most one file-2 entry.
                                        ListDiffFile2_RadElem.Remove(R)
                                        blnSetUp = False
                                        Exit For
                                    End If

                                End If
                            End If
                        End If
                    End With
                Next
                If blnSetUp Then
                    ListDiffFile1_RadElem.Add(S)
                End If
            Next

            ' FileMode.Create overwrites any existing output file. The text is written as ASCII.
            crfs = New FileStream(outfile, FileMode.Create)
            cwrs = New StreamWriter(crfs, System.Text.Encoding.ASCII)

            delim = " "
            ' Each surface is written as its ID and its twelve coordinates, separated by single
            ' spaces, so the output has the same token order as the input data lines.
            cwrs.WriteLine("<< Surfs not in File 2 >>")
            For Each r As RadSurf In ListDiffFile1_RadElem
                cwrs.WriteLine(r.ID & delim & r.X1 & delim & r.Y1 & delim & r.Z1 & delim _
                               & r.X2 & delim & r.Y2 & delim & r.Z2 & delim & r.X3 & delim _
                               & r.Y3 & delim & r.Z3 & delim & r.X4 & delim & r.Y4 & delim & r.Z4)
            Next

            ' A blank line separates the two sections.
            cwrs.WriteLine()
            cwrs.WriteLine("<< Surfs not in File 1 >>")
            For Each r As RadSurf In ListDiffFile2_RadElem
                cwrs.WriteLine(r.ID & delim & r.X1 & delim & r.Y1 & delim & r.Z1 & delim _
                               & r.X2 & delim & r.Y2 & delim & r.Z2 & delim & r.X3 & delim _
                               & r.Y3 & delim & r.Z3 & delim & r.X4 & delim & r.Y4 & delim & r.Z4)
            Next

            ' Flushing, then closing the writer and then the stream, makes sure the buffered text
            ' reaches the file.
            cwrs.Flush()
            cwrs.Close()
            crfs.Close()

        End Sub

        ''' <summary>
        ''' Recalculates the material grid first and then checks that the radiation surfaces are
        ''' associated with geometry. The command is logged only after both steps have run.
        ''' </summary>
        Public Sub checkview()

            Dim s As New GlbSurface.Surface

            GlbGeom.CalcMatGrid(False)
            s.checkRadSurfsAssociatedToGeometry()

            GlbDefinition.User.PrintCmd("checkview()", True)
            GlbDefinition.User.PrintComment("Checked Radiation Surfaces", False)

        End Sub

        ''' <summary>
        ''' Clamps negative view factors in the model's VIEW.DAT file to zero, in place, and reports
        ''' how many lines it changed.
        ''' </summary>
        Public Sub nonegviews()
            Dim fileexists As Boolean = False
            Dim viewfilepath As String
            Dim cntNegViews As Integer = 0

            ' The file path is the model's path-and-name plus the fixed suffix, so it follows
            ' whichever model is current.
            viewfilepath = GlbModel.CMod.FilePathAndName & ".VIEW.DAT"

            If System.IO.File.Exists(viewfilepath) Then
                Dim pcfilelines As String() = File.ReadAllLines(viewfilepath)

                Dim i As Integer

                For i = 0 To pcfilelines.Length - 1
                    ' Only lines that parse as a single number are checked. Header or multi-value
                    ' lines fail IsNumeric and are left as they are. Example: "  -1.2E-003" is
                    ' replaced and counted, while "-1.2E-003 5" is left alone.
                    If IsNumeric(pcfilelines(i)) AndAlso CDbl(pcfilelines(i)) < 0 Then
                        ' The replacement keeps a two-space indent and writes zero in the exponent
                        ' number pattern.
                        pcfilelines(i) = "  " & Format(0, "#.000000000000000E+000")
                        cntNegViews += 1
                    End If
                Next

                ' The whole file is rewritten whenever it exists, even when no line changed.
                System.IO.File.WriteAllLines(viewfilepath, pcfilelines)

                fileexists = True
            End If


            GlbDefinition.User.PrintCmd("nonegviews()", True)

            If fileexists Then
                If cntNegViews = 0 Then
                    GlbDefinition.User.PrintComment("No negative viewfactors found.", False)
                Else
                    GlbDefinition.User.PrintComment(cntNegViews & " VIEW.DAT lines changed from negative to zero.", False)
                End If
            Else
                GlbDefinition.User.PrintComment("VIEW.DAT doesn't exist", False)
            End If

        End Sub

        ''' <summary>
        ''' Reads surface IDs from RAD01.DAT in the model folder and passes them, together with the
        ''' emissivity, to the radiation boundary-condition code in a single call. The emissivity
        ''' defaults to "0.05" and is passed on as a string without being checked here.
        ''' </summary>
        Public Sub changebadsurfs(Optional ByVal emiss As String = "0.05")

            ' The path is built with a backslash separator, so it assumes Windows-style paths.
            Dim strFullpath As String = (GlbModel.CMod.FilePath & "\RAD01.DAT")
            Dim delimiterChars As Char() = CharArrayRankOne(" ")
            Dim lstBadSurfs As New List(Of Integer)

            If System.IO.File.Exists(strFullpath) Then
                Dim flines As String() = File.ReadAllLines(strFullpath)

                Dim i As Integer
                Dim strSplitLine As String()

                For i = 0 To flines.Length - 1
                    strSplitLine = flines(i).Split(delimiterChars, StringSplitOptions.RemoveEmptyEntries)
                    ' Only lines whose first token is numeric contribute, and CInt rounds a
                    ' fractional value, so "12.7" becomes surface 13.
                    If strSplitLine.Length > 0 AndAlso IsNumeric(strSplitLine(0)) Then lstBadSurfs.Add(CInt(strSplitLine(0)))
                Next

            End If

            ' A missing file and a file with no numeric first tokens both end here with the same
            ' message, and nothing is modified.
            If lstBadSurfs.Count = 0 Then
                GlbDefinition.User.PrintComment("No bad radiation surfaces found", False)
                Exit Sub
            End If


            ' Builds a space-separated ID list with a trailing space. Example: IDs 3, 7 and 12
            ' give "3 7 12 ".
            Dim strRad As String = ""
            For Each bs As Integer In lstBadSurfs
                strRad &= bs & " "
            Next

            Dim meg As New BCRadiation.Radiation
            meg.modify_radiation_surfs_emissivity(strRad, emiss)


        End Sub

        ''' <summary>
        ''' Disposes and reopens the three 3D drawing windows, then redraws. All three forms must
        ''' exist when this is called, because Dispose is called on each of them without a Nothing
        ''' check.
        ''' </summary>
        Public Sub initgraphics()

            Dim totmembefore As Long
            Dim totmemafter As Long

            ' Memory is sampled before the forms are released and after a forced collection, but
            ' only into local variables.
            totmembefore = GC.GetTotalMemory(False)

            'Unload the frmDraw_xz forms
            GlbFormDeclaration.frmDraw3d_xy.Dispose()
            ' Each form is disposed before its reference is cleared, so the reopen call further
            ' down has to create new instances.
            GlbFormDeclaration.frmDraw3d_xy = Nothing
            GlbFormDeclaration.frmDraw3d_xz.Dispose()
            GlbFormDeclaration.frmDraw3d_xz = Nothing
            GlbFormDeclaration.frmDraw3d_yz.Dispose()
            GlbFormDeclaration.frmDraw3d_yz = Nothing

            ' The explicit collect together with GetTotalMemory(True) forces collection of the
            ' disposed forms before the second sample is taken.
            GC.Collect()
            totmemafter = GC.GetTotalMemory(True)

            'Wait a second, so when the frms open the first time, the value shown is the value before it opened up again
            GlbDefinition.User.DoEvents()
            Thread.Sleep(1000)

            'Open the frmDraw_xz forms
            MDI3D.OpenGraphicWindows()


            ' Redraws the freshly opened windows.
            draw()


        End Sub

        ''' <summary>
        ''' Memory stress test for Material: VB array bounds are inclusive, so "10" allocates 11 x
        ''' 11 x 11 = 1,331 elements. The array is only allocated and then dropped when the method
        ''' returns.
        ''' </summary>
        Public Sub testmat(ByVal strInt As String)

            Dim intX As Integer = CInt(strInt)

            Dim Mat(intX, intX, intX) As Material

        End Sub

        ''' <summary>
        ''' Same allocation test as testmat, but with Integer elements.
        ''' </summary>
        Public Sub testint(ByVal strInt As String)

            Dim intX As Integer = CInt(strInt)

            Dim Int(intX, intX, intX) As Integer

        End Sub

        ''' <summary>
        ''' Measures array memory cost. Order "0" allocates Byte and Boolean cubes and reports GC
        ''' memory after each one, and any other order only tries Material and Integer cubes and
        ''' warns if an allocation throws.
        ''' </summary>
        Public Sub testmem(ByVal strInt As String, Optional ByVal strOrder As String = "0")

            Dim intX As Integer = CInt(strInt)

            Dim totmembefore As Long
            Dim totmemafter As Long

            Dim numXeles As Long
            Dim diftot1 As Long
            Dim totmemafter2 As Long

            ' CByte throws for text that is not numeric or is outside 0 to 255.
            Dim BYTEarrOrder As Byte = CByte(strOrder)

            totmembefore = GC.GetTotalMemory(True)

            ' Counts intX cubed through the Double power operator, while the arrays below hold
            ' (intX+1) cubed elements because of VB's inclusive bounds.
            numXeles = intX ^ 3

            ' Each allocation is wrapped in Try so that a failed allocation is reported as a
            ' warning instead of ending the command.
            If BYTEarrOrder = 0 Then
                Try
                    Dim Ints(intX, intX, intX) As Byte
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("1 - byte crash")
                End Try
                totmemafter = GC.GetTotalMemory(True)

                Try
                    Dim Bools(intX, intX, intX) As Boolean
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("2 - bool crash")
                End Try
                totmemafter2 = GC.GetTotalMemory(True)

                ' Subtracts the Boolean step from the Byte step. Example: before 1,000, after Byte
                ' 2,000, after Boolean 2,500 gives 1,000 - 500 = 500.
                diftot1 = totmemafter - totmembefore - (totmemafter2 - totmemafter)

                GlbDefinition.User.PrintWarn(numXeles.ToString("n0") & " elements - " & totmembefore.ToString("n0") & " - " & totmemafter.ToString("n0") & " - " & totmemafter2.ToString("n0") & vbNewLine & diftot1.ToString("n0"))

            Else
                Try
                    Dim Ints(intX, intX, intX) As Material
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("1 - Mat crash")
                End Try

                Try
                    Dim Ints2(intX, intX, intX) As Integer
                Catch ex As Exception
                    GlbDefinition.User.PrintWarn("2 - Int32 crash")
                End Try
            End If

        End Sub

        ''' <summary>
        ''' Measures how much managed memory each print path adds: a command, a warning, a comment,
        ''' and a command logged with undo suppressed.
        ''' </summary>
        Public Sub testprintmem()

            Dim memDifCmd As Long
            Dim memDifWarn As Long
            Dim memDifCmt As Long
            Dim memDifCmdNoUndo As Long
            Dim strmemresults As String

            Dim memBefore As Long
            Dim memCmdBefore As Long
            Dim memWarnBefore As Long
            Dim memCmtBefore As Long
            Dim memCmdNoUndoBefore As Long
            Dim memCmdNoUndoAfter As Long


            GC.Collect()

            memBefore = GC.GetTotalMemory(True)

            GlbDefinition.User.PrintCmd("test-cmd", True)
            ' These samples pass False, so no collection runs between steps and each difference is
            ' the raw growth caused by one call.
            memCmdBefore = GC.GetTotalMemory(False)
            GlbDefinition.User.PrintWarn("test-warn")
            memWarnBefore = GC.GetTotalMemory(False)
            GlbDefinition.User.PrintComment("test-cmt", False)
            memCmtBefore = GC.GetTotalMemory(False)

            ' The flag is set only around this one call and then reset, so later commands still
            ' add undo entries.
            GlbDefinition.User.DontAddUndo = True
            GlbDefinition.User.PrintCmd("test-cmd-noUndo", True)
            GlbDefinition.User.DontAddUndo = False
            memCmdNoUndoBefore = GC.GetTotalMemory(False)

            GC.Collect()
            ' The final sample forces a collection, so comparing it with "After" shows how much of
            ' the growth could be reclaimed.
            memCmdNoUndoAfter = GC.GetTotalMemory(True)

            memDifCmd = memCmdBefore - memBefore
            memDifWarn = memWarnBefore - memCmdBefore
            memDifCmt = memCmtBefore - memWarnBefore
            memDifCmdNoUndo = memCmdNoUndoBefore - memCmtBefore

            ' Continuation lines start with "//", the same form checkrad uses for its multi-line
            ' comment.
            strmemresults = "Cmd mem = " & memDifCmd.ToString("n0") & vbNewLine & _
              "// Warn mem = " & memDifWarn.ToString("n0") & vbNewLine & _
              "// Comment mem = " & memDifCmt.ToString("n0") & vbNewLine & _
              "// Cmd-NoUndo mem = " & memDifCmdNoUndo.ToString("n0") & vbNewLine & _
              "// Before = " & memBefore.ToString("n0") & vbNewLine & _
              "// After = " & memCmdNoUndoBefore.ToString("n0") & vbNewLine & _
              "// After GC = " & memCmdNoUndoAfter.ToString("n0") & vbNewLine

            GlbDefinition.User.PrintComment(strmemresults, False)

        End Sub

        ''' <summary>
        ''' Creates the radiation tab form if it does not exist yet, then runs its view-factor
        ''' calculation. calcview2 differs only in calling Calculate_ViewFactors_new.
        ''' </summary>
        Public Sub calcview1()
            If GlbFormDeclaration.frmRad Is Nothing Then InitializeTabForm(FormEnum.frmRad, TabFrmRad, GlbFormDeclaration.frmRad)
            GlbFormDeclaration.frmRad.Calculate_ViewFactors()
        End Sub

        Public Sub calcview2()
            If GlbFormDeclaration.frmRad Is Nothing Then InitializeTabForm(FormEnum.frmRad, TabFrmRad, GlbFormDeclaration.frmRad)
            GlbFormDeclaration.frmRad.Calculate_ViewFactors_new()
        End Sub

        ''' <summary>
        ''' Deletes unused model objects in a fixed order and prints one summary with a count per
        ''' kind.
        ''' </summary>
        Public Sub cleanup()

            Dim delobj As Boolean = False
            Dim intCountDeleted As Integer = 0
            Dim intCountDeletedAssem As Integer = 0
            Dim intCountDeletedParts As Integer = 0
            Dim intCountDeletedBCs As Integer = 0
            Dim intCountDeletedmats As Integer = 0
            Dim intCountDeletedNodes As Integer = 0
            Dim intCountDeletedvarfuncs As Integer = 0
            Dim lstvarfunct As List(Of VarFunct)
            Dim intCountDeletedvartabs As Integer = 0
            Dim intcountDeletedSolids As Integer = 0

            ' Raises the multi-function level around the batch of delete calls, and it is lowered
            ' again before this command is logged.
            GlbDefinition.User.incMultiFuncLevel()

            ' Blocks are handled first, by a helper that returns how many it deleted.
            intCountDeleted = Util.delete0thickblks()

            ' Loops run backwards so that indices not yet visited stay valid if a delete call
            ' removes the item from its collection.
            For intSOL As Integer = GlbModel.CMod.Solids.Count - 1 To 0 Step -1
                Dim sol As Solid = GlbModel.CMod.Solids(intSOL)
                If sol.Components.Count = 0 Then
                    sol.delete_solid(sol.Name)
                    intcountDeletedSolids += 1
                End If
            Next intSOL

            ' Functions are gathered first and deleted afterwards, because a For Each loop cannot
            ' continue over a collection that changes.
            lstvarfunct = New List(Of VarFunct)
            For Each Func As VarFunct In GlbModel.CMod.Functions
                If Func.lstAssocBCs.Count = 0 Then
                    lstvarfunct.Add(Func)
                End If
            Next Func

            intCountDeletedvarfuncs = lstvarfunct.Count

            ' Functions and tables are tested here, before unused BCs are deleted further down, so
            ' one that is referenced only by a BC this pass removes is kept until the next run.
            For intVF As Integer = lstvarfunct.Count - 1 To 0 Step -1
                lstvarfunct(intVF).delete_function(lstvarfunct(intVF).Name)
            Next

            For intVT As Integer = GlbModel.CMod.Tables.Count - 1 To 0 Step -1
                Dim VarTab As VarTable = GlbModel.CMod.Tables(intVT)
                If VarTab.lstAssocBCs.Count = 0 Then
                    VarTab.delete_table(VarTab.Name)
                    intCountDeletedvartabs += 1
                End If
            Next intVT

            ' Parts are pruned before their assembly is tested, so the assembly's emptiness check
            ' runs after its parts have been removed.
            For intASSEM As Integer = GlbModel.CMod.Assemblies.Count - 1 To 0 Step -1
                Dim AssemOBJ As Assembly = GlbModel.CMod.Assemblies(intASSEM)

                'delete unused and unprotected prts
                For intPrt As Integer = AssemOBJ.PaRts.Count - 1 To 0 Step -1
                    ' The first part of the first assembly is never deleted, even when it is
                    ' empty.
                    If intASSEM <> 0 OrElse intPrt <> 0 Then

                        Dim PrtObj As PaRt = AssemOBJ.PaRts(intPrt)

                        If PrtObj.IsEmpty Then
                            PrtObj.delete_part(PrtObj.Name, AssemOBJ.Name)
                            intCountDeletedParts += 1
                        End If

                    End If

                Next intPrt

                If AssemOBJ.IsEmpty Then
                    AssemOBJ.delete_assembly(AssemOBJ.Name)
                    intCountDeletedAssem += 1
                End If

            Next intASSEM

            ' BCs and materials are deleted after the geometry objects, and each of these calls
            ' returns its own count.
            intCountDeletedBCs = GlbModel.CMod.DeleteUnusedBCs

            intCountDeletedmats = Material.delete_unused_materials

            ' Disconnected nodes are removed last, once every other deletion has run.
            For intNode As Integer = GlbModel.CMod.Nodes.Count - 1 To 0 Step -1

                Dim nodeOBJ As Node = GlbModel.CMod.Nodes(intNode)
                If nodeOBJ.IsDisconnected Then
                    nodeOBJ.delete_node(nodeOBJ.Name)
                    intCountDeletedNodes += 1
                End If

            Next intNode

            GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("cleanup()", True)
            GlbDefinition.User.PrintComment("Deleted unused objects: " & intCountDeleted & " blocks, " & intcountDeletedSolids & " solids, " & intCountDeletedvarfuncs & " functions, " & _
                  intCountDeletedvartabs & " tables, " & intCountDeletedParts _
              & " parts, " & intCountDeletedAssem & " assemblies, " & intCountDeletedBCs & " " & _
                  "bcs, " & intCountDeletedmats & " materials, " & intCountDeletedNodes & " nodes.", False)

        End Sub

        ''' <summary>
        ''' Reports the smallest in-plane extent along each axis across the radiation network
        ''' planes. An X-plane contributes to the Y and Z minimums, a Y-plane to X and Z, and a
        ''' Z-plane to X and Y.
        ''' </summary>
        Public Sub checkrad()

            If Not GlbModel.CMod.BCRadiationNetworkPlanes Is Nothing Then
                ' Starts at Double.MaxValue, so an axis that no plane contributes to is reported
                ' as that value.
                Dim XminRadSize As Double = System.Double.MaxValue
                Dim YminRadSize As Double = System.Double.MaxValue
                Dim ZminRadSize As Double = System.Double.MaxValue

                For Each PlnMatEms As PlaneMatEms In GlbModel.CMod.BCRadiationNetworkPlanes
                    ' Example: an X-plane spanning Y 0 to 0.5 and Z 1 to 1.2 offers 0.5 for Y and
                    ' 0.2 for Z. Plane types other than these three are skipped.
                    If TypeOf PlnMatEms.Pln Is XPlane Then
                        Dim XPlne As XPlane = CType(PlnMatEms.Pln, XPlane)
                        Dim diffY As Double = Abs(XPlne.Y2 - XPlne.Y1)
                        Dim diffZ As Double = Abs(XPlne.Z2 - XPlne.Z1)
                        If diffY < YminRadSize Then YminRadSize = diffY
                        If diffZ < ZminRadSize Then ZminRadSize = diffZ
                    ElseIf TypeOf PlnMatEms.Pln Is YPlane Then
                        Dim YPlne As YPlane = CType(PlnMatEms.Pln, YPlane)
                        Dim diffX As Double = Abs(YPlne.X2 - YPlne.X1)
                        Dim diffZ As Double = Abs(YPlne.Z2 - YPlne.Z1)
                        If diffX < XminRadSize Then XminRadSize = diffX
                        If diffZ < ZminRadSize Then ZminRadSize = diffZ
                    ElseIf TypeOf PlnMatEms.Pln Is ZPlane Then
                        Dim ZPlne As ZPlane = CType(PlnMatEms.Pln, ZPlane)
                        Dim diffY As Double = Abs(ZPlne.Y2 - ZPlne.Y1)
                        Dim diffX As Double = Abs(ZPlne.X2 - ZPlne.X1)
                        If diffY < YminRadSize Then YminRadSize = diffY
                        If diffX < XminRadSize Then XminRadSize = diffX
                    End If
                Next PlnMatEms

                ' Nothing is printed when the model has no plane collection.
                GlbDefinition.User.PrintComment("X Minimum: " & XminRadSize & vbNewLine & "//Y Minimum: " & YminRadSize & vbNewLine & "//Z Minimum: " & ZminRadSize, False)
            End If

        End Sub

        'Checks if the OS can run 64-bit apps
        Public Sub check_os()

            Const s64bit As String = "64 bit process running on x64 OS"
            Const s32bit As String = "32 bit process running on x86 OS"
            Const sOn32Bin64 As String = "32 bit process running under Wow64"

            Dim strInformation As String = ""
            Dim bRunSolver64 As Boolean = False

            ' A pointer size of 4 bytes means a 32-bit process. Such a process still counts as
            ' being on a 64-bit OS when it runs under WOW64, and then the 64-bit solver is
            ' recommended.
            If IntPtr.Size = 4 Then
                If Win32.IsWow64Process() Then
                    strInformation = sOn32Bin64
                    bRunSolver64 = True
                Else
                    strInformation = s32bit
                End If
            Else
                bRunSolver64 = True
                strInformation = s64bit
            End If

            GlbDefinition.User.PrintComment(strInformation, False)

            If bRunSolver64 Then
                GlbDefinition.User.PrintComment("Run 64-bit solver", False)
            Else
                GlbDefinition.User.PrintComment("Run 32-bit solver", False)
            End If

        End Sub

        Public Function is64bitOS() As Boolean
            ' Applies the same decision as check_os but returns it instead of printing it. The
            ' value starts as False, so an exception from the Win32 call yields False.
            Dim functionReturnValue As Boolean = False

            Try

                ' Assume we are running in an x86 environment
                If IntPtr.Size = 4 Then
                    ' But determine if 32-bit code is running on an x64 platform
                    ' IsWow64Process returns TRUE if the 32-bit code is running
                    ' on an x64 platform like Win7 (x86)
                    If Win32.IsWow64Process() Then
                        functionReturnValue = True
                    Else
                        functionReturnValue = False
                    End If
                Else
                    ' If we are running 64-bit code, then we know we are
                    ' running on an x64 platform
                    functionReturnValue = True
                End If
            Catch ex As System.Exception
                'Assume 32-bit
            End Try

            Return functionReturnValue
        End Function

    End Class

End Module
