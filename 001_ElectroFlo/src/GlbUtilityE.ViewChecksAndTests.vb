' Supplies the command-level utilities behind diagnostic and maintenance commands. They compare
' two radiation-surface listings, zero negative entries in the VIEW.DAT file, reset the emissivity
' of surfaces listed in RAD01.DAT, rebuild the graphics windows, probe memory use, purge unused
' model objects, report the smallest radiation-plane extents and the process bitness, and write
' the mesh material grid to a text file. Most routines work directly on the shared model in EMod
' and report through User.PrintCmd, PrintComment or PrintWarn. checkview and writemeshmattofile
' call CalcMatGrid(False) before they read geometry or material data.
Imports ElectroFlo.GlbStructures.ReturnFunctions
Imports ElectroFlo.GlbDefinition.User
Imports ElectroFlo.GlbDefinition.MathSub
Imports ElectroFlo.GlbDefinition.OpenGL
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbFormDeclaration
Imports ElectroFlo.GlbTime
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbAssembly
Imports ElectroFlo.GlbBC
Imports ElectroFlo.GlbIC
Imports ElectroFlo.GlbMsh
Imports ElectroFlo.GlbMsh.MshFxn
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbLink
Imports ElectroFlo.GlbKey

Partial Module GlbUtilityE
#Region "Class"
    Partial Public Class Utility

#Region "Graphics"
        ''' <summary>
        ''' Reads two radiation-surface listings with the same layout and writes a report of the
        ''' surfaces in each file that have no geometric match in the other. Surface IDs are not
        ''' compared, only the twelve corner coordinates.
        ''' </summary>
        Public Sub diffviewin(file1 As String, file2 As String, outfile As String)
            Dim fileContent1 As String() = IO.File.ReadAllLines(file1)
            Dim fileContent2 As String() = IO.File.ReadAllLines(file2)

            Dim list1 As New List(Of RadSurf)
            Dim list2 As New List(Of RadSurf)
            Dim delimeter As Char() = CType(" ", Char())
            Dim fields() As String
            For i As Integer = 6 To CInt(fileContent1(3))
                fields = fileContent1(i).Split(delimeter, StringSplitOptions.RemoveEmptyEntries)
                Dim temp As New RadSurf
                temp.ID = CInt(fields(0))
                temp.X1 = CDbl(fields(1))
                temp.Y1 = CDbl(fields(2))
                temp.Z1 = CDbl(fields(3))
                temp.X2 = CDbl(fields(4))
                temp.Y2 = CDbl(fields(5))
                temp.Z2 = CDbl(fields(6))
                temp.X3 = CDbl(fields(7))
                temp.Y3 = CDbl(fields(8))
                temp.Z3 = CDbl(fields(9))
                temp.X4 = CDbl(fields(10))
                temp.Y4 = CDbl(fields(11))
                temp.Z4 = CDbl(fields(12))

                list1.Add(temp)
            Next

            For i As Integer = 6 To CInt(fileContent2(3))
                fields = fileContent2(i).Split(delimeter, StringSplitOptions.RemoveEmptyEntries)
                Dim temp As New RadSurf
                temp.ID = CInt(fields(0))
                temp.X1 = CDbl(fields(1))
                temp.Y1 = CDbl(fields(2))
                temp.Z1 = CDbl(fields(3))
                temp.X2 = CDbl(fields(4))
                temp.Y2 = CDbl(fields(5))
                temp.Z2 = CDbl(fields(6))
                temp.X3 = CDbl(fields(7))
                temp.Y3 = CDbl(fields(8))
                temp.Z3 = CDbl(fields(9))
                temp.X4 = CDbl(fields(10))
                temp.Y4 = CDbl(fields(11))
                temp.Z4 = CDbl(fields(12))

                list2.Add(temp)
            Next

            ' Matches are removed from this copy rather than from list2, because changing a List
            ' while a For Each walks it throws InvalidOperationException.
            Dim tempList2 As New List(Of RadSurf)
            For Each surf In list2
                tempList2.Add(surf)
            Next

            Dim surf1missinginsurf2 As New List(Of RadSurf)
            For Each surf1 In list1
                For Each surf2 In list2
                    With surf1
                        ' Two surfaces count as the same when isAtLeastAsBigAsTolerance returns
                        ' False for every one of the twelve coordinate pairs with tolerance 0.
                        If Not User.isAtLeastAsBigAsTolerance(.X1, surf2.X1, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Y1, surf2.Y1, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Z1, surf2.Z1, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.X2, surf2.X2, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Y2, surf2.Y2, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Z2, surf2.Z2, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.X3, surf2.X3, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Y3, surf2.Y3, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Z3, surf2.Z3, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.X4, surf2.X4, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Y4, surf2.Y4, 0) AndAlso _
                            Not User.isAtLeastAsBigAsTolerance(.Z4, surf2.Z4, 0) Then
                            ' Remove takes out only the first entry equal to surf2. If two file-1
                            ' surfaces match the same file-2 surface, the second removal finds
                            ' nothing and is harmless.
                            tempList2.Remove(surf2)
                            ' Jumping past the Add means a surface is listed as missing only when
                            ' the inner loop finishes without any match.
                            GoTo Nextsurf1
                        End If
                    End With
                Next
                surf1missinginsurf2.Add(surf1)
Nextsurf1:
            Next

            ' FileMode.Create overwrites an existing report file.
            Dim s As New IO.FileStream(outfile, IO.FileMode.Create)
            Dim wr As New IO.StreamWriter(s, System.Text.Encoding.ASCII)

            ' Output fields are separated by a single space, so the report lines can be split the
            ' same way the input lines were.
            Dim tab As String = " "
            wr.WriteLine("<< Surfs not in File 2 >>")
            For Each surf In surf1missinginsurf2
                wr.WriteLine("" & surf.ID & tab & surf.X1 & tab & surf.Y1 & tab & surf.Z1 & tab &
                             surf.X2 & tab & surf.Y2 & tab & surf.Z2 & tab &
                             surf.X3 & tab & surf.Y3 & tab & surf.Z3 & tab &
                             surf.X4 & tab & surf.Y4 & tab & surf.Z4)
            Next
            wr.WriteLine()
            wr.WriteLine("<< Surfs not in File 1 >>")
            For Each surf In tempList2
                wr.WriteLine("" & surf.ID & tab & surf.X1 & tab & surf.Y1 & tab & surf.Z1 & tab &
                             surf.X2 & tab & surf.Y2 & tab & surf.Z2 & tab &
                             surf.X3 & tab & surf.Y3 & tab & surf.Z3 & tab &
                             surf.X4 & tab & surf.Y4 & tab & surf.Z4)
            Next
            wr.Flush()
            wr.Close()
            s.Close()
        End Sub


        ''' <summary>
        ''' Recalculates the material grid and then checks the radiation surfaces against the
        ''' geometry. The command is logged only after the check returns, so an exception inside it
        ''' leaves no checkview() entry.
        ''' </summary>
        Sub checkview()
            Dim Surface As New Surface
            CalcMatGrid(False)
            Surface.checkRadSurfsAssociatedToGeometry()
            User.PrintCmd("checkview()", True)
            User.PrintComment("Checked Radiation Surfaces", False)
        End Sub
#End Region


        ''' <summary>
        ''' Replaces every negative value in the model's VIEW.DAT file with zero and reports how
        ''' many were changed.
        ''' </summary>
        Sub nonegviews()
            Dim fileFound As Boolean = False
            Dim negativecount As Integer = 0
            Dim filename As String = EMod.FilePathAndName & ".VIEW.DAT"

            If IO.File.Exists(filename) Then
                Dim fileContent = IO.File.ReadAllLines(filename)
                For i = 0 To fileContent.Length - 1
                    ' Only lines that are a single number pass IsNumeric. A line holding several
                    ' fields, such as an ID followed by a value, is left untouched even if it
                    ' contains a negative.
                    If IsNumeric(fileContent(i)) Then
                        If CDbl(fileContent(i)) < 0 Then
                            ' The replacement keeps two leading spaces and a fixed scientific
                            ' layout, so rewritten lines stay in the same format as their
                            ' neighbours.
                            fileContent(i) = "  " & Format(0, "#.000000000000000E+000")
                            negativecount += 1
                        End If
                    End If
                Next
                ' The file is rewritten even when no line changed.
                IO.File.WriteAllLines(filename, fileContent)
                fileFound = True
            End If
            User.PrintCmd("nonegviews()", True)
            If fileFound = True Then
                If negativecount = 0 Then
                    User.PrintComment("No negative viewfactors found.", False)
                Else
                    User.PrintComment(negativecount & " VIEW.DAT lines changed from negative to zero.", False)
                End If
            Else
                User.PrintComment("VIEW.DAT doesn't exist", False)
            End If
        End Sub


        ''' <summary>
        ''' Collects the leading numeric field of each line in RAD01.DAT as a surface ID and sets
        ''' the emissivity of those surfaces to emiss. A missing file gives the same "none found"
        ''' message as a file without IDs.
        ''' </summary>
        Public Sub changebadsurfs(Optional ByVal emiss As String = "0.05")
            Dim Filename As String = EMod.FilePath & "\RAD01.DAT"
            Dim badsurfs As New List(Of Integer)

            If IO.File.Exists(Filename) Then
                Dim fileContent = IO.File.ReadAllLines(Filename)
                Dim delimeter As Char() = CType(" ", Char())

                For i = 0 To fileContent.Length - 1
                    Dim fields() As String = fileContent(i).Split(delimeter, StringSplitOptions.RemoveEmptyEntries)

                    If fields.Length > 0 Then
                        If IsNumeric(fields(0)) Then
                            badsurfs.Add(CInt(fields(0)))
                        End If
                    End If
                Next
            End If
            If badsurfs.Count = 0 Then
                User.PrintComment("No bad radiation surfaces found", False)
            Else
                ' IDs are joined with a trailing space each. For example, IDs 4 and 9 become "4 9
                ' ". Duplicate IDs are passed on as they appear.
                Dim strArg As String = ""
                For Each ID In badsurfs
                    strArg += ID & " "
                Next
                Dim rad As New BCRadiation.Radiation
                Call rad.modify_radiation_surfs_emissivity(strArg, emiss)
            End If
        End Sub


#Region "Graphics"
        ''' <summary>
        ''' Tears down the main 3D form, its OpenGL control and view, and the three plane-view
        ''' forms, then recreates the windows. All four form references must be set on entry, or the
        ''' Dispose calls throw.
        ''' </summary>
        Sub initgraphics(Optional ByVal DontDraw As Boolean = False)
            GC.GetTotalMemory(False)
            ' View objects are deleted before the view and the control are released, while the
            ' view is still reachable.
            frmDraw3D.OGLControl.View.DeleteAllObjects()
            frmDraw3D.OGLControl.View = Nothing
            frmDraw3D.OGLControl.Dispose()
            frmDraw3D.OGLControl = Nothing
            frmDraw3D.Dispose()
            frmDraw3D = Nothing

            frmDraw3d_xy.Dispose()
            frmDraw3d_xy = Nothing

            frmDraw3d_xz.Dispose()
            frmDraw3d_xz = Nothing

            frmDraw3d_yz.Dispose()
            frmDraw3d_yz = Nothing

            ' A forced collection, a full GetTotalMemory, a message pump and a one-second pause
            ' all run before the windows are reopened.
            GC.Collect()
            GC.GetTotalMemory(True)
            User.DoEvents()
            System.Threading.Thread.Sleep(1000)

            My.Forms.MDI3D.OpenGraphicWindows()
            ' Passing DontDraw = True leaves the new windows empty, so the caller can draw later.
            If DontDraw = False Then draw()
        End Sub
#End Region

        ''' <summary>
        ''' Allocates and discards a three-dimensional MaterialE array. The upper bound is count on
        ''' each axis, so "10" gives 11×11×11 = 1331 elements. The only effect is the allocation and
        ''' any exception it raises.
        ''' </summary>
        Public Sub testmat(strInt As String)
            Dim count As Integer = CInt(strInt)

            Dim test1(,,) As MaterialE

            test1 = New MaterialE(count, count, count) {}
        End Sub

        ''' <summary>
        ''' Same allocation as testmat, but the elements are Integers.
        ''' </summary>
        Public Sub testint(strInt As String)
            Dim count As Integer = CInt(strInt)
            Dim test1(,,) As Integer
            test1 = New Integer(count, count, count) {}
        End Sub

        ''' <summary>
        ''' With order 0, compares heap growth after allocating a Byte cube and then a Boolean cube.
        ''' With any other order, it only attempts MaterialE and Int32 cubes and warns if either
        ''' allocation throws.
        ''' </summary>
        Public Sub testmem(strInt As String, Optional strOrder As String = "0")
            Dim count As Integer = CInt(strInt)
            Dim order As Byte = CByte(strOrder)
            ' GetTotalMemory(True) forces a collection before each reading, so each reading tries
            ' to exclude garbage that is already unreachable.
            Dim mem0 As Long = GC.GetTotalMemory(True)
            Dim elts As Long = count * count
            elts *= count
            If order = 0 Then
                Try
                    Dim oneByte(,,) As Byte = New Byte(count, count, count) {}
                Catch ex As Exception
                    User.PrintWarn("1 - byte crash")
                End Try
                Dim mem1 As Long = GC.GetTotalMemory(True)
                Try
                    Dim twoBoolean(,,) As Boolean = New Boolean(count, count, count) {}
                Catch ex As Exception
                    User.PrintWarn("2 - bool crash")
                End Try
                Dim mem2 As Long = GC.GetTotalMemory(True)
                ' used is the growth after the Byte allocation minus the growth after the Boolean
                ' allocation. For example, readings of 100, 1100 and 1600 give 1000 − 500 = 500.
                Dim used As Long = mem1 - mem0 - (mem2 - mem1)
                User.PrintWarn(elts.ToString("n0") & " elements" & " - " & mem0.ToString("n0") & " - " & mem1.ToString("n0") & " - " & mem2.ToString("n0") & vbNewLine & used.ToString("n0"))
            Else
                Try
                    Dim mat1(,,) As MaterialE = New MaterialE(count, count, count) {}
                Catch ex As Exception
                    User.PrintWarn("1 - Mat crash")
                End Try
                Try
                    Dim int1(,,) As Int32 = New Int32(count, count, count) {}
                Catch ex As Exception
                    User.PrintWarn("2 - Int32 crash")
                End Try

            End If
        End Sub


        ''' <summary>
        ''' Measures how much the heap grows across each kind of print call and reports the figures
        ''' as one comment.
        ''' </summary>
        Public Sub testprintmem()
            GC.Collect()
            Dim mem0 As Long = GC.GetTotalMemory(True)
            User.PrintCmd("test-cmd", True)
            ' These readings do not force a collection, so each difference also includes garbage
            ' left over from that print call.
            Dim mem1 As Long = GC.GetTotalMemory(False)
            User.PrintWarn("test-warn")
            Dim mem2 As Long = GC.GetTotalMemory(False)
            User.PrintComment("test-cmt", False)
            Dim mem3 As Long = GC.GetTotalMemory(False)
            ' The flag is set only for this one print and cleared straight after, so the fourth
            ' figure measures a command print made with DontAddUndo set.
            User.DontAddUndo = True
            User.PrintCmd("test-cmd-noUndo", True)
            User.DontAddUndo = False
            Dim mem4 As Long = GC.GetTotalMemory(False)
            GC.Collect()
            Dim mem5 As Long = GC.GetTotalMemory(True)
            Dim used1 As Long = mem1 - mem0
            Dim used2 As Long = mem2 - mem1
            Dim used3 As Long = mem3 - mem2
            Dim used4 As Long = mem4 - mem3
            Dim temp As String = "Cmd mem = " & used1.ToString("n0") & vbNewLine
            ' Continuation lines start with "//", the same prefix checkrad uses in its multi-line
            ' report.
            temp &= "// Warn mem = " & used2.ToString("n0") & vbNewLine
            temp &= "// Comment mem = " & used3.ToString("n0") & vbNewLine
            temp &= "// Cmd-NoUndo mem = " & used4.ToString("n0") & vbNewLine
            temp &= "// Before = " & mem0.ToString("n0") & vbNewLine
            temp &= "// After = " & mem4.ToString("n0") & vbNewLine
            temp &= "// After GC = " & mem5.ToString("n0") & vbNewLine
            User.PrintComment(temp, False)
        End Sub

        ''' <summary>
        ''' Creates the radiation tab form if it does not yet exist, then runs the form's
        ''' view-factor calculation.
        ''' </summary>
        Public Sub calcview1()
            If frmRad Is Nothing Then
                InitializeTabForm(FormEnum.Rad, TabFrmRad)
            End If
            frmRad.Calculate_ViewFactors()
        End Sub

        ''' <summary>
        ''' Creates the radiation tab form in the same way as calcview1, but runs the shared
        ''' Calculate_ViewFactors_new routine instead.
        ''' </summary>
        Public Sub calcview2()
            If frmRad Is Nothing Then
                InitializeTabForm(FormEnum.Rad, TabFrmRad)
            End If
            BCRadiation.Radiation.Calculate_ViewFactors_new()
        End Sub


        ''' <summary>
        ''' Removes unused model objects in a fixed order and reports a count for each kind. The
        ''' order is zero-thickness blocks, solids with no components, empty parts, unused BCs,
        ''' disconnected nodes, unused materials, and then functions and tables with no associated
        ''' BCs.
        ''' </summary>
        Public Sub cleanup()
            Dim nFn As Integer = 0
            Dim nP As Integer = 0
            Dim nA As Integer = 0
            Dim nBC As Integer = 0
            Dim nBl As Integer = 0
            Dim nMat As Integer = 0
            Dim nSd As Integer = 0
            Dim nT As Integer = 0
            Dim nNd As Integer = 0
            ' Every deletion below runs between incMultiFuncLevel and the matching
            ' decMultiFuncLevel.
            User.incMultiFuncLevel()
            'delete unused blocks
            nBl = EUtil.delete0thickblks()

            'delete solids
            Dim scount = EMod.Solids.Count
            Dim sk As Solid
            ' Solids are visited from the last index down. If delete_solid removes the entry from
            ' EMod.Solids, the indices not yet visited stay valid.
            For i = scount - 1 To 0 Step -1
                sk = EMod.Solids(i)
                If sk.Components.Count = 0 Then
                    sk.delete_solid(sk.Name)
                    nSd += 1
                End If
            Next

            'delete parts
            Dim pcount As Integer
            Dim Asm As Assembly
            Dim prt As PaRtE
            Dim acount As Integer = EMod.Assemblies.Count
            For i = acount - 1 To 0 Step -1
                Asm = EMod.Assemblies(i)
                pcount = Asm.PaRts.Count
                For j = pcount - 1 To 0 Step -1
                    ' The first part of the first assembly is the root and is never deleted, even
                    ' when it is empty.
                    If i = 0 AndAlso j = 0 Then
                        '' dont delete root asm or root part
                    Else
                        prt = Asm.PaRts(j)
                        If prt.IsEmpty Then
                            prt.delete_part(prt.Name, Asm.Name)
                            nP += 1
                        End If
                    End If
                Next
                ' Assemblies are not deleted here. nA only counts the ones that are empty once
                ' their parts have been processed.
                If Asm.IsEmpty = True Then
                    nA += 1
                End If
            Next

            ' Unused BCs are removed before functions and tables are checked against their
            ' lstAssocBCs lists.
            nBC = EMod.DeleteUnusedBCs
            'delete nodes
            Dim ncount As Integer = EMod.Nodes.Count
            Dim nd As Node
            For jk = ncount - 1 To 0 Step -1
                nd = EMod.Nodes(jk)
                If nd.IsDisconnected Then
                    nd.delete_node(nd.Name)
                    nNd += 1
                End If
            Next

            'delete unused materials
            nMat = MaterialE.delete_unused_materials()

            ' delete unused functions and tables
            ' if a function or table does not have associated BCs, it is deleted

            '' Delete unused Functions
            Dim temp As New List(Of VarFunct)
            ' Functions to delete are gathered first and deleted afterwards, so the For Each over
            ' EMod.Functions never sees the collection change mid-loop.
            For Each Fn As VarFunct In EMod.Functions
                If Fn.lstAssocBCs.Count = 0 Then
                    temp.Add(Fn)
                End If
            Next
            nFn = temp.Count
            For jjj = temp.Count - 1 To 0 Step -1
                temp(jjj).delete_function(temp(jjj).Name)
            Next

            ' Tables are walked backwards by index, which allows deleting them directly inside the
            ' loop.
            For jjj = EMod.Tables.Count - 1 To 0 Step -1
                Dim Tbl As VarTable
                Tbl = EMod.Tables(jjj)
                If Tbl.lstAssocBCs.Count = 0 Then
                    Tbl.delete_table(Tbl.Name)
                    nT += 1
                End If
            Next
            User.decMultiFuncLevel()

            'Print info on which items were deleted
            User.PrintCmd("cleanup()", True)
            User.PrintComment("Deleted unused objects: " & nBl & " blocks, " & nSd & " solids, " & nFn & " functions, " & nT & " tables, " & nP & " parts, " & nA & " assemblies, " & nBC & " bcs, " & nMat & " materials, " & nNd & " nodes.", False)
        End Sub

        ''' <summary>
        ''' Reports the smallest span found on each axis over all radiation network planes. An X
        ''' plane contributes its Y and Z spans, a Y plane its X and Z spans, and a Z plane its X
        ''' and Y spans. For example, an XPlane spanning 0–0.2 in Y and 0–0.5 in Z, plus a ZPlane
        ''' spanning 1–1.3 in X and 0–0.1 in Y, reports X 0.3, Y 0.1 and Z 0.5.
        ''' </summary>
        Sub checkrad()
            If Not EMod.BCRadiationNetworkPlanes Is Nothing Then
                ' An axis that no plane contributes to is reported as Double.MaxValue. Nothing is
                ' printed when the plane list is Nothing.
                Dim xval As Double = Double.MaxValue
                Dim yval As Double = Double.MaxValue
                Dim zval As Double = Double.MaxValue
                For Each rpln As PlaneMatEms In EMod.BCRadiationNetworkPlanes
                    If (TypeOf rpln.Pln Is XPlane) Then
                        Dim pln As XPlane = rpln.Pln
                        Dim ydelta As Double = Math.Abs(pln.Y2 - pln.Y1)
                        Dim zdelta As Double = Math.Abs(pln.Z2 - pln.Z1)
                        If ydelta < yval Then yval = ydelta
                        If zdelta < zval Then zval = zdelta
                    ElseIf TypeOf rpln.Pln Is YPlane Then
                        Dim pln As YPlane = rpln.Pln
                        Dim xdelta As Double = Math.Abs(pln.X2 - pln.X1)
                        Dim zdelta As Double = Math.Abs(pln.Z2 - pln.Z1)
                        If xdelta < xval Then xval = xdelta
                        If zdelta < zval Then zval = zdelta
                    ElseIf TypeOf rpln.Pln Is ZPlane Then
                        Dim pln As ZPlane = rpln.Pln
                        Dim ydelta As Double = Math.Abs(pln.Y2 - pln.Y1)
                        Dim xdelta As Double = Math.Abs(pln.X2 - pln.X1)
                        If ydelta < yval Then yval = ydelta
                        If xdelta < xval Then xval = xdelta
                    End If
                Next rpln
                User.PrintComment("X Minimum: " & xval & vbNewLine & "//Y Minimum: " & yval & vbNewLine & "//Z Minimum: " & zval, False)
            End If
        End Sub

        ''' <summary>
        ''' IsWow64Process is True for this process when it is a 32-bit process on a 64-bit OS.
        ''' </summary>
        Private Class Win32
            ''' <summary>
            ''' Uses only the Environment properties, without a native call.
            ''' </summary>
            Public Shared Function IsWow64Process() As Boolean
                Return Environment.Is64BitOperatingSystem AndAlso Not Environment.Is64BitProcess
            End Function
        End Class

        ''' <summary>
        ''' Reports the process bitness and recommends the 64-bit solver whenever the operating
        ''' system is 64-bit, even when this process itself is 32-bit.
        ''' </summary>
        Public Sub check_os()
            Dim os As String = ""

            Dim RunAs64bit As Boolean = False

            ' An IntPtr size of 4 bytes means a 32-bit process. Any other size takes the 64-bit
            ' branch.
            If IntPtr.Size = 4 Then
                If Win32.IsWow64Process() Then
                    os = "32 bit process running under Wow64"
                    RunAs64bit = True
                Else
                    os = "32 bit process running on x86 OS"
                End If
            Else
                RunAs64bit = True
                os = "64 bit process running on x64 OS"
            End If

            User.PrintComment(os, False)
            If RunAs64bit = True Then
                User.PrintComment("Run 64-bit solver", False)
            Else
                User.PrintComment("Run 32-bit solver", False)
            End If
        End Sub

        ''' <summary>
        ''' Returns True for a 64-bit operating system, whether or not the process is 64-bit. If
        ''' anything in the check throws, it returns False.
        ''' </summary>
        Public Function is64bitOS() As Boolean
            Dim bitmode As Boolean = False

            Try
                If IntPtr.Size = 4 Then
                    If Win32.IsWow64Process() Then
                        bitmode = True
                    Else
                        bitmode = False
                    End If
                Else
                    bitmode = True
                End If
            Catch ex As Exception
            End Try

            Return bitmode
        End Function

        ''' <summary>
        ''' Writes the mesh dimensions, the boundary positions on each axis and a material ID for
        ''' every element to a text file. The Finally block flushes and closes the file even on
        ''' failure, but the success message prints only when no exception occurred.
        ''' </summary>
        Public Sub writemeshmattofile(filename As String)
            Dim s As New IO.FileStream(filename, IO.FileMode.Create)
            Dim wr As New IO.StreamWriter(s, System.Text.Encoding.ASCII)

            Try
                ' The material grid is recalculated first, so MatGrid matches the current geometry
                ' before it is read.
                CalcMatGrid(False)
                Dim msh As Mesh = EMod.MeshProperties

                wr.WriteLine("< # X Elements, # Y Elements, # Z Elements >")
                wr.WriteLine(EMod.MeshProperties.imax & " " & EMod.MeshProperties.jmax & " " & EMod.MeshProperties.kmax)
                wr.WriteLine("< Boundary Locations (X -> Y -> Z) - 1 more boundary location than # Elements >")
                ' Each axis has one more boundary than it has elements. For example, imax = 3
                ' writes x1fm(0) through x1fm(3).
                For i = 0 To msh.imax
                    wr.WriteLine(msh.x1fm(i))
                Next
                For i = 0 To msh.jmax
                    wr.WriteLine(msh.x2fm(i))
                Next
                For i = 0 To msh.kmax
                    wr.WriteLine(msh.x3fm(i))
                Next
                wr.WriteLine("< element material IDs (0 = air) - for each Z (for each Y (for each X(print element material(x,y,z)))) >")
                ' Elements are written with X varying fastest, then Y, then Z. Element indices
                ' come from each key point's FirstMeshEltIndex and run for Ncv cells.
                For kkk = 0 To msh.KeyPntsZ.Count - 1
                    Dim Zkey As Key = msh.KeyPntsZ(kkk)
                    For kk = Zkey.FirstMeshEltIndex To Zkey.FirstMeshEltIndex + Zkey.Ncv - 1
                        For jkj = 0 To msh.KeyPntsY.Count - 1
                            Dim Ykey As Key = msh.KeyPntsY(jkj)
                            For jj = Ykey.FirstMeshEltIndex To Ykey.FirstMeshEltIndex + Ykey.Ncv - 1
                                For j = 0 To msh.KeyPntsX.Count - 1
                                    Dim Xkey As Key = msh.KeyPntsX(j)
                                    For i = Xkey.FirstMeshEltIndex To Xkey.FirstMeshEltIndex + Xkey.Ncv - 1
                                        ' The material is looked up by key-point region (j, jkj,
                                        ' kkk), not by element, so every element inside one region
                                        ' gets the same ID.
                                        Dim temp As MaterialE = GlbGeom.MatGrid(j, jkj, kkk)
                                        ' Elements with no material or with a fluid material are
                                        ' written as 0.
                                        If temp Is Nothing OrElse MaterialE.isMaterialFluid(temp) Then
                                            wr.WriteLine("0" & " ( " & i & " " & jj & " " & kk & " )")
                                        Else
                                            wr.WriteLine(temp.getInputFileMatID & " ( " & i & " " & jj & " " & kk & " )")
                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
                wr.WriteLine("< End of File >")
                msh = Nothing
            Finally
                wr.Flush()
                s.Close()
            End Try
            User.PrintComment("Mesh Material grid written to file < " & filename & " > successfully.", False)
        End Sub

        ''' <summary>
        ''' Reads a super-element file, opens the Plane Check tab, logs the command and draws the
        ''' super elements, in that order.
        ''' </summary>
        Public Sub readsupermesh(ByVal fileName As String)
            ReadSElt_File(fileName)
            AddTab(TabFrmPlaneCheck, frmPlaneCheck, "Plane Check", FormEnum.PlaneCheck)
            User.PrintComment("Super Mesh Read", False)
            User.PrintCmd("readsupermesh(" & fileName & ")", True)
            DrawSElts()
        End Sub
    End Class

#End Region
End Module
