' Exports the loaded results mesh as a legacy binary VTK rectilinear-grid file for ParaView. ASCII
' header lines from a StreamWriter are interleaved with big-endian binary arrays from a
' BinaryWriter, both on the same FileStream. vtk_msh writes the point coordinates, then a FIELD
' block of per-cell arrays: hidden and solid flags, optional material IDs, assembly, part and
' group membership, and circuit numbers. IsAsmElem, IsPrtElem and IsGrpElem each stamp a
' TempParaview value on result.ResultElts from the block grid, so each call overwrites the last
' and its array must be written before the next call. The FIELD count in the header has to match
' the arrays that follow, and all of them depend on the CMod.ParaviewVars flags and lists.
Imports ElectroFlo.GlbFormDeclaration
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Text
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

Partial Module GlbUtility
    Partial Public Class Utility
#Region "VTK Results - Binary"

        ''' <summary>
        ''' Writes the VTK file to fileName. The mesh sizes imax, jmax and kmax of
        ''' CMod.MeshProperties set the point counts (size + 1 per axis) and the cell count (the
        ''' product of the sizes).
        ''' </summary>
        Public Sub vtk_msh(ByVal fileName As String)

            ' The check comes before the FileStream is created, so a missing result leaves no
            ' empty file behind.
            If IsNothing(result) Then
                Throw New Exception("Please read results before trying to output the VTK results")
            End If
            ' Both calls run before any per-element flag such as blnHidden or blnSolid is read in
            ' the loops below.
            set_elts_visibility()
            result.CalcSolidResultElements()

            Dim M As GlbMsh.Mesh = CMod.MeshProperties
            Dim i As Integer, j As Integer, i1 As Integer, i2 As Integer
            Dim k As Integer, k2 As Integer
            ' FileMode.Create replaces any existing file; this one stream is shared by both
            ' writers.
            Dim fs As New FileStream(fileName, FileMode.Create)

            Try
                ' Each writer buffers on its own. Every switch from text to binary is preceded by
                ' StreamWriter.Flush, and each binary block ends with BinaryWriter.Flush. Without
                ' that order, header text and array bytes would land out of place. The Unicode
                ' encoding of the BinaryWriter only affects strings, and only bytes and UShort
                ' values go through it.
                Dim StreamWriter As StreamWriter = New StreamWriter(fs, System.Text.Encoding.ASCII)
                Dim BinaryWriter As BinaryWriter = New BinaryWriter(fs, System.Text.Encoding.Unicode)

                ' Write Header to File
                StreamWriter.WriteLine("# vtk DataFile Version 3.0")
                StreamWriter.WriteLine("GUI File from ElectroFlo to show different solid properties")
                ' BINARY means every array below is raw big-endian data, which is why multi-byte
                ' values pass through ByteSwap before writing.
                StreamWriter.WriteLine("BINARY")
                StreamWriter.WriteLine("DATASET RECTILINEAR_GRID")
                'Dimensions for the Grid
                i1 = result.numXelts + 1
                i2 = result.numYelts + 1
                k2 = result.numZelts + 1
                ' Point counts are one more than cell counts on each axis; for example, imax=10,
                ' jmax=5, kmax=4 gives DIMENSIONS 11 6 5.
                StreamWriter.WriteLine("DIMENSIONS " & M.imax + 1 & " " & M.jmax + 1 & " " & M.kmax + 1)

                StreamWriter.WriteLine("X_COORDINATES " & M.imax + 1 & " float")
                StreamWriter.Flush()
                For i = 0 To M.imax
                    'Outputting the Results for each of the X,Y,Z coordinate to be written into binary format for paraview to recognise it
                    Dim ByteArray() As Byte
                    ' The value is narrowed to Single to match the declared float type; x1fm(0) to
                    ' x1fm(imax) gives exactly imax+1 values, as announced.
                    ByteArray = BitConverter.GetBytes(CSng(M.x1fm(i)))
                    BinaryWriter.Write(ByteSwap(ByteArray))
                Next
                BinaryWriter.Flush()
                ' The empty WriteLine ends the binary block with a newline before the next
                ' keyword.
                StreamWriter.WriteLine()
                StreamWriter.WriteLine("Y_COORDINATES " & M.jmax + 1 & " float")
                StreamWriter.Flush()
                For j = 0 To M.jmax
                    Dim ByteArray() As Byte
                    ByteArray = BitConverter.GetBytes(CSng(M.x2fm(j)))
                    BinaryWriter.Write(ByteSwap(ByteArray))
                Next
                BinaryWriter.Flush()
                StreamWriter.WriteLine()
                StreamWriter.WriteLine("Z_COORDINATES " & M.kmax + 1 & " float")
                StreamWriter.Flush()
                For k = 0 To M.kmax
                    Dim ByteArray() As Byte
                    ByteArray = BitConverter.GetBytes(CSng(M.x3fm(k)))
                    BinaryWriter.Write(ByteSwap(ByteArray))
                Next
                BinaryWriter.Flush()
                StreamWriter.WriteLine()

                Dim ByteArr As List(Of Byte)
                Dim Numelts As Long

                ' The cell count is the product of the three sizes, held in a Long; 10, 5 and 4
                ' give CELL_DATA 200.
                Numelts = CMod.MeshProperties.imax
                Numelts *= (CMod.MeshProperties.jmax)
                Numelts *= (CMod.MeshProperties.kmax)

                StreamWriter.WriteLine("CELL_DATA " & CStr(Numelts))
                Dim NumFieldData As Integer
                ' CShort(True) is -1 in VB, so each enabled Assemblies, Materials or Parts flag
                ' adds one array to the base 2 (Hidden and Solids). Each listed part, assembly and
                ' group adds one more. For example, Materials on, 2 listed parts and 1 group give
                ' 2+1+2+1 = 6.
                NumFieldData = 2 - CShort(CMod.ParaviewVars.Assemblies) - CShort(CMod.ParaviewVars.Materials) - CShort(CMod.ParaviewVars.Parts) _
                + CMod.ParaviewVars.PartList.Count + CMod.ParaviewVars.AssemblyList.Count + CMod.ParaviewVars.GroupList.Count
                ' Circuits is counted only when swElect is on, matching the condition that writes
                ' the Circuits array below.
                If CMod.ModelVars.swElect Then NumFieldData -= CInt(CMod.ParaviewVars.Circuits)

                StreamWriter.WriteLine("FIELD FieldData " & NumFieldData)

                ' From here on, Hidden and Solids are always written, so the count above includes
                ' both, and both flags stay True after this call.
                CMod.ParaviewVars.Solids = True
                CMod.ParaviewVars.Hidden = True

                If CMod.ParaviewVars.Hidden Then
                    StreamWriter.WriteLine("Hidden" & " 1 " & CStr(Numelts) & " bit")
                    StreamWriter.Flush()
                    Dim hidden As New List(Of Byte)
                    For k = 1 To M.kmax
                        For j = 1 To M.jmax
                            For i = 1 To M.imax
                                ' CInt(True) is -1, so negating it gives 1 for true and 0 for
                                ' false. The k, j, i nesting makes i vary fastest, the cell order
                                ' VTK expects, and ResultElts is read from index 1.
                                hidden.Add(CByte(-CInt(result.ResultElts(i, j, k).blnHidden)))
                            Next
                        Next
                    Next
                    'write to the binary file as bits
                    ByteArr = GetByteOfBits(hidden)
                    For i = 0 To ByteArr.Count - 1
                        BinaryWriter.Write(ByteArr(i))
                    Next
                    BinaryWriter.Flush()
                    StreamWriter.WriteLine()
                End If

                If CMod.ParaviewVars.Solids Then
                    'For solving whether the element is solid or not ....NOT selected elements
                    StreamWriter.WriteLine("Solids" & " 1 " & CStr(Numelts) & " bit")
                    StreamWriter.Flush()
                    Dim solid As New List(Of Byte)
                    For k = 1 To M.kmax
                        For j = 1 To M.jmax
                            For i = 1 To M.imax
                                solid.Add(CByte(-CInt(result.ResultElts(i, j, k).blnSolid)))
                            Next
                        Next
                    Next
                    'write to the binary file as bits
                    ByteArr = GetByteOfBits(solid)
                    For i = 0 To ByteArr.Count - 1
                        BinaryWriter.Write(ByteArr(i))
                    Next
                    BinaryWriter.Flush()
                    StreamWriter.WriteLine()
                End If

                If CMod.ParaviewVars.Materials Then
                    Dim localMat As GlbMat.Material
                    Dim KeyZ As GlbKey.Key
                    Dim KeyY As GlbKey.Key
                    Dim KeyX As GlbKey.Key
                    Dim mI As Integer

                    mI = 0
                    StreamWriter.WriteLine("Material" & " 1 " & CStr(Numelts) & " unsigned_short")
                    StreamWriter.Flush()
                    ' CalcMatGrid fills GlbGeom.MatGrid with one material per key-point block, and
                    ' MatGrid is read inside the loops below.
                    GlbGeom.CalcMatGrid(False)


                    ' n key points bound n-1 intervals, hence Count-2; each interval covers Ncv
                    ' cells starting at FirstMeshEltIndex. The kz, k, ky, j, kx, i nesting still
                    ' writes x fastest, provided the intervals run in order and cover the mesh.
                    ' For example, X intervals with Ncv 3 and 7 give runs of 3 and then 7 cells in
                    ' each row.
                    For kz = 0 To CMod.MeshProperties.KeyPntsZ.Count - 2
                        KeyZ = CMod.MeshProperties.KeyPntsZ(kz)
                        For k = KeyZ.FirstMeshEltIndex To KeyZ.FirstMeshEltIndex + KeyZ.Ncv - 1
                            For ky = 0 To CMod.MeshProperties.KeyPntsY.Count - 2
                                KeyY = CMod.MeshProperties.KeyPntsY(ky)
                                For j = KeyY.FirstMeshEltIndex To KeyY.FirstMeshEltIndex + KeyY.Ncv - 1
                                    For kx = 0 To CMod.MeshProperties.KeyPntsX.Count - 2
                                        KeyX = CMod.MeshProperties.KeyPntsX(kx)
                                        For i = KeyX.FirstMeshEltIndex To KeyX.FirstMeshEltIndex + KeyX.Ncv - 1
                                            localMat = GlbGeom.MatGrid(kx, ky, kz)
                                            mI = mI + 1

                                            ' Empty or fluid blocks write 0; a zero UShort has the
                                            ' same bytes in either order, so it needs no swap.
                                            ' Other blocks write their input-file material ID,
                                            ' big-endian.
                                            If localMat Is Nothing OrElse GlbMat.Material.isMaterialFluid(localMat) Then
                                                BinaryWriter.Write(CUShort(0))
                                            Else
                                                Dim ByteArray() As Byte = BitConverter.GetBytes(CUShort(localMat.getInputFileMatID))
                                                BinaryWriter.Write(ByteSwap(ByteArray))
                                            End If
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next

                    BinaryWriter.Flush()
                    StreamWriter.WriteLine()
                End If

                ' Uses the same -CShort trick: BlockGrid is built when the Assemblies or Parts
                ' flag is set or any list is non-empty, because IsAsmElem, IsPrtElem and IsGrpElem
                ' all read it.
                If (-CShort(CMod.ParaviewVars.Assemblies) - CShort(CMod.ParaviewVars.Parts) + CMod.ParaviewVars.AssemblyList.Count + CMod.ParaviewVars.PartList.Count + CMod.ParaviewVars.GroupList.Count) > 0 Then
                    GlbGeom.CalcBlkGrid()
                End If
                ' Assembly numbering is computed once here and serves both the Asemblies array and
                ' the Asm_ masks. Both are written before IsPrtElem overwrites TempParaview.
                If (-CShort(CMod.ParaviewVars.Assemblies) + CMod.ParaviewVars.AssemblyList.Count) > 0 Then
                    IsAsmElem()
                End If

                If CMod.ParaviewVars.Assemblies Then
                    ' Each value is the assembly's position in CMod.Assemblies plus one, as
                    ' stamped by IsAsmElem.
                    StreamWriter.WriteLine("Asemblies" & " 1 " & CStr(Numelts) & " unsigned_short")
                    StreamWriter.Flush()
                    For k = 1 To M.kmax
                        For j = 1 To M.jmax
                            For i = 1 To M.imax
                                Dim ByteArray() As Byte = BitConverter.GetBytes(CUShort(result.ResultElts(i, j, k).TempParaview))
                                BinaryWriter.Write(ByteSwap(ByteArray))
                            Next
                        Next
                    Next
                    BinaryWriter.Flush()
                    StreamWriter.WriteLine()
                End If

                Dim TmpAsmCnt As Integer
                For Each Asm In CMod.ParaviewVars.AssemblyList
                    ' The position in CMod.Assemblies is matched against the index + 1 stamped by
                    ' IsAsmElem; for the third assembly, index 2, the mask marks cells holding 3.
                    TmpAsmCnt = CMod.Assemblies.IndexOf(Asm)
                    StreamWriter.WriteLine("Asm_" & Asm.Name & " 1 " & Numelts & " bit")
                    StreamWriter.Flush()
                    Dim solid As New List(Of Byte)
                    For k = 1 To M.kmax
                        For j = 1 To M.jmax
                            For i = 1 To M.imax
                                If TmpAsmCnt + 1 = result.ResultElts(i, j, k).TempParaview Then
                                    solid.Add(CByte(1))
                                Else
                                    solid.Add(CByte(0))
                                End If
                            Next
                        Next
                    Next
                    'write to the binary file as bits
                    ByteArr = GetByteOfBits(solid)
                    For i = 0 To ByteArr.Count - 1
                        BinaryWriter.Write(ByteArr(i))
                    Next
                    BinaryWriter.Flush()
                    StreamWriter.WriteLine()
                Next
                ' CInt(True) is -1, so this holds when the Parts flag is set or PartList has
                ' entries, matching the two outputs inside.
                If (CMod.ParaviewVars.PartList.Count - CInt(CMod.ParaviewVars.Parts)) > 0 Then
                    ' Gathers every part of every assembly into one flat list, in assembly order.
                    ' Positions in it are the part numbers IsPrtElem stamps, so the Parts array
                    ' and the Part_ masks share one numbering.
                    Dim tmpPrArr As New List(Of GlbAssembly.PaRt)
                    For Each TmpAsm In CMod.Assemblies
                        For Each TmpPaRt In TmpAsm.PaRts
                            tmpPrArr.Add(TmpPaRt)
                        Next
                    Next
                    IsPrtElem(tmpPrArr)
                    If CMod.ParaviewVars.Parts Then
                        StreamWriter.WriteLine("Parts" & " 1 " & CStr(Numelts) & " unsigned_short")
                        StreamWriter.Flush()
                        For k = 1 To M.kmax
                            For j = 1 To M.jmax
                                For i = 1 To M.imax
                                    Dim ByteArray() As Byte = BitConverter.GetBytes(CUShort(result.ResultElts(i, j, k).TempParaview))
                                    BinaryWriter.Write(ByteSwap(ByteArray))
                                Next
                            Next
                        Next
                        BinaryWriter.Flush()
                        StreamWriter.WriteLine()
                    End If
                    For Each TmpPaRt In CMod.ParaviewVars.PartList
                        ' The numbering runs across assemblies; if the first assembly has 2 parts,
                        ' the first part of the second assembly has index 2 and its cells hold 3.
                        Dim TmpPrCnt As Integer = tmpPrArr.IndexOf(TmpPaRt)
                        StreamWriter.WriteLine("Part_" & TmpPaRt.Name & " 1 " & Numelts & " bit")
                        StreamWriter.Flush()
                        Dim solid As New List(Of Byte)
                        For k = 1 To M.kmax
                            For j = 1 To M.jmax
                                For i = 1 To M.imax
                                    If TmpPrCnt + 1 = result.ResultElts(i, j, k).TempParaview Then
                                        solid.Add(CByte(1))
                                    Else
                                        solid.Add(CByte(0))
                                    End If
                                Next
                            Next
                        Next
                        'write to the binary file as bits
                        ByteArr = GetByteOfBits(solid)
                        For i = 0 To ByteArr.Count - 1
                            BinaryWriter.Write(ByteArr(i))
                        Next
                        BinaryWriter.Flush()
                        StreamWriter.WriteLine()
                    Next
                End If

                Dim g As Integer
                For g = 0 To CMod.ParaviewVars.GroupList.Count - 1
                    ' IsGrpElem runs again for each group because it overwrites TempParaview. It
                    ' sets -1 on that group's cells, and CByte(-CInt(-1)) below writes 1.
                    IsGrpElem(CMod.ParaviewVars.GroupList(g).ToString())
                    StreamWriter.WriteLine("Group_" & CMod.ParaviewVars.GroupList(g).Name & " 1 " & Numelts & " bit")
                    StreamWriter.Flush()
                    Dim solid As New List(Of Byte)
                    For k = 1 To M.kmax
                        For j = 1 To M.jmax
                            For i = 1 To M.imax
                                solid.Add(CByte(-CInt(result.ResultElts(i, j, k).TempParaview)))
                            Next
                        Next
                    Next
                    ByteArr = GetByteOfBits(solid)
                    For i = 0 To ByteArr.Count - 1
                        BinaryWriter.Write(ByteArr(i))
                    Next
                    BinaryWriter.Flush()
                    StreamWriter.WriteLine()
                Next

                If (CMod.ParaviewVars.Circuits AndAlso CMod.ModelVars.swElect) Then
                    ' The form is created on first use. The calls that follow run in order and
                    ' prepare the conductor data that getCondGrpMeshMatLines returns as one
                    ' integer per cell.
                    If IsNothing(frmCndPost) Then frmCndPost = New formCndPost()
                    frmCndPost.LoadElectricalConnection(False, True)

                    Dim Regs As List(Of String) = New List(Of String)
                    Dim Errs As List(Of String) = New List(Of String)
                    Dim ErrMsgs As List(Of String) = New List(Of String)


                    frmCndPost.RegErrs = New List(Of Integer)
                    frmCndPost.getLstCndErrsAndRegStrs(Regs, Errs, ErrMsgs, frmCndPost.RegErrs)
                    frmCndPost.setCondRegMeshMatrixNegBCs(True, frmCndPost.RegErrs)
                    Dim lstCndMshLines As List(Of Integer)
                    lstCndMshLines = frmCndPost.getCondGrpMeshMatLines

                    StreamWriter.WriteLine("Circuits" & " 1 " & Numelts & " unsigned_short")
                    StreamWriter.Flush()
                    Dim tmpVal As Integer

                    For k = 1 To M.kmax
                        For j = 1 To M.jmax
                            For i = 1 To M.imax
                                ' The list has k varying fastest and i slowest, while the loops
                                ' write i fastest, so the index is rebuilt per cell. With jmax=5
                                ' and kmax=4, cell (i=2, j=3, k=1) gives 0 + 2*4 + 1*20 = 28.
                                tmpVal = k - 1 + (j - 1) * M.kmax + (i - 1) * M.kmax * M.jmax
                                ' Math.Abs writes negative entries as their magnitude; each value
                                ' has to fit in a UShort, 0 to 65535.
                                Dim ByteArray() As Byte = BitConverter.GetBytes(CUShort(Math.Abs(lstCndMshLines(tmpVal))))
                                BinaryWriter.Write(ByteSwap(ByteArray))
                            Next
                        Next
                    Next

                    BinaryWriter.Flush()
                    StreamWriter.WriteLine()
                End If


                ' Closing the StreamWriter flushes it and also closes fs.
                StreamWriter.Flush()
                StreamWriter.Close()
                fs.Close()
            Catch e As Exception
                User.PrintErr(e, False)
                fs.Close()
                Return
            End Try


        End Sub
        ''' <summary>
        ''' For each non-empty block in BlockGrid, looks up the block solid's PartPtr in PartsList
        ''' and stamps index + 1 on every cell of the block. A part absent from the list gives -1 +
        ''' 1 = 0, and blocks that are Nothing are skipped.
        ''' </summary>
        Public Sub IsPrtElem(ByVal PartsList As List(Of PaRt))
            Dim M As GlbMsh.Mesh = CMod.MeshProperties
            Dim IsPrt As Integer
            Dim i As Integer, j As Integer
            Dim k As Integer
            Dim KeyY As Key
            Dim KeyX As Key
            Dim KeyZ As Key
            ' result.TempParaview is reallocated with bounds np1, np2, np3 on each call, while the
            ' stamped values go to the per-element TempParaview on ResultElts.
            ReDim result.TempParaview(M.np1, M.np2, M.np3)

            ' These loops run to Count-1, and the IsNothing check on BlockGrid skips positions
            ' with no block.
            For kz = 0 To CMod.MeshProperties.KeyPntsZ.Count - 1
                KeyZ = CMod.MeshProperties.KeyPntsZ(kz)

                For ky = 0 To CMod.MeshProperties.KeyPntsY.Count - 1
                    KeyY = CMod.MeshProperties.KeyPntsY(ky)

                    For kx = 0 To CMod.MeshProperties.KeyPntsX.Count - 1
                        KeyX = CMod.MeshProperties.KeyPntsX(kx)

                        If Not IsNothing(BlockGrid(kx, ky, kz)) Then
                            IsPrt = PartsList.IndexOf(BlockGrid(kx, ky, kz).Solid.PartPtr)
                            For k = KeyZ.FirstMeshEltIndex To KeyZ.FirstMeshEltIndex + KeyZ.Ncv - 1
                                For j = KeyY.FirstMeshEltIndex To KeyY.FirstMeshEltIndex + KeyY.Ncv - 1
                                    For i = KeyX.FirstMeshEltIndex To KeyX.FirstMeshEltIndex + KeyX.Ncv - 1
                                        ' FirstMeshEltIndex counts from 0 while vtk_msh reads
                                        ' ResultElts from 1, hence the +1 on each index.
                                        result.ResultElts(i + 1, j + 1, k + 1).TempParaview = CShort(IsPrt + 1)
                                    Next
                                Next
                            Next

                        End If
                    Next
                Next
            Next
        End Sub
        ''' <summary>
        ''' Follows the same pattern as IsPrtElem, but each block is numbered by the assembly that
        ''' owns its solid's part: the position in CMod.Assemblies plus one.
        ''' </summary>
        Public Sub IsAsmElem()
            Dim IsAsm As Integer
            Dim i As Integer, j As Integer
            Dim k As Integer

            Dim KeyY As Key
            Dim KeyX As Key
            Dim KeyZ As Key

            Dim M As GlbMsh.Mesh = CMod.MeshProperties
            ReDim result.TempParaview(M.np1, M.np2, M.np3)

            For kz = 0 To CMod.MeshProperties.KeyPntsZ.Count - 1
                KeyZ = CMod.MeshProperties.KeyPntsZ(kz)

                For ky = 0 To CMod.MeshProperties.KeyPntsY.Count - 1
                    KeyY = CMod.MeshProperties.KeyPntsY(ky)

                    For kx = 0 To CMod.MeshProperties.KeyPntsX.Count - 1
                        KeyX = CMod.MeshProperties.KeyPntsX(kx)
                        If Not IsNothing(BlockGrid(kx, ky, kz)) Then
                            ' The assembly is reached through PartPtr.AssemblyPtr, so every block
                            ' needs a solid with a part linked to an assembly.
                            IsAsm = CMod.Assemblies.IndexOf(BlockGrid(kx, ky, kz).Solid.PartPtr.AssemblyPtr)

                            For k = KeyZ.FirstMeshEltIndex To KeyZ.FirstMeshEltIndex + KeyZ.Ncv - 1
                                For j = KeyY.FirstMeshEltIndex To KeyY.FirstMeshEltIndex + KeyY.Ncv - 1
                                    For i = KeyX.FirstMeshEltIndex To KeyX.FirstMeshEltIndex + KeyX.Ncv - 1
                                        result.ResultElts(i + 1, j + 1, k + 1).TempParaview = CShort(IsAsm + 1)
                                    Next
                                Next
                            Next

                        End If
                    Next
                Next
            Next
        End Sub

        ''' <summary>
        ''' Marks with -1 every cell of each block whose solid lists a group called Name; vtk_msh
        ''' turns -1 into a set bit.
        ''' </summary>
        Public Sub IsGrpElem(ByVal Name As String)
            Dim i As Integer, j As Integer
            Dim k As Integer
            Dim KeyY As Key
            Dim KeyX As Key
            Dim KeyZ As Key
            Dim M As GlbMsh.Mesh = CMod.MeshProperties
            ReDim result.TempParaview(M.np1, M.np2, M.np3)

            For kz = 0 To CMod.MeshProperties.KeyPntsZ.Count - 1
                KeyZ = CMod.MeshProperties.KeyPntsZ(kz)

                For ky = 0 To CMod.MeshProperties.KeyPntsY.Count - 1
                    KeyY = CMod.MeshProperties.KeyPntsY(ky)

                    For kx = 0 To CMod.MeshProperties.KeyPntsX.Count - 1
                        KeyX = CMod.MeshProperties.KeyPntsX(kx)
                        If Not IsNothing(BlockGrid(kx, ky, kz)) Then
                            For Each TmpGroup As GlbGroup.Group In BlockGrid(kx, ky, kz).Solid.GroupList

                                ' Exit For stops at the first matching group, since a single match
                                ' already marks the whole block.
                                If TmpGroup.Name = Name Then

                                    For k = KeyZ.FirstMeshEltIndex To KeyZ.FirstMeshEltIndex + KeyZ.Ncv - 1
                                        For j = KeyY.FirstMeshEltIndex To KeyY.FirstMeshEltIndex + KeyY.Ncv - 1
                                            For i = KeyX.FirstMeshEltIndex To KeyX.FirstMeshEltIndex + KeyX.Ncv - 1
                                                result.ResultElts(i + 1, j + 1, k + 1).TempParaview = -1
                                            Next
                                        Next
                                    Next

                                    Exit For
                                End If
                            Next
                        End If
                    Next
                Next
            Next
        End Sub
#End Region
    End Class

End Module
