' Writes mesh and per-cell model data for ParaView, and reads summary values back from a PVD file.
' vtk_msh builds a binary legacy VTK rectilinear grid. Its keyword lines go through a StreamWriter
' and its array payloads through a BinaryWriter, both on one FileStream, so each writer is flushed
' before the other writes. Part, assembly and group arrays are made in two steps: IsPrtElem,
' IsAsmElem or IsGrpElem first stamps each result element's TempParaview, then the writer reads
' those values back cell by cell. vtk_surfelts writes surface cell centres and temperatures as an
' ASCII point cloud, and ByteSwap and GetByteOfBits put values into the big-endian and bit-packed
' layouts that the binary arrays use.
Imports System
Imports System.Data
Imports System.Math
Imports System.Drawing.Color
Imports System.Windows.Forms
Imports Kitware.VTK
Imports System.Reflection
Imports System.IO
Imports System.Xml
Partial Module GlbUtilityE
    Partial Public Class Utility

        ''' <summary>
        ''' Requires results to have been read. Writes the grid, then one FIELD block whose declared
        ''' array count must equal the arrays actually written, in the order Hidden, Solids,
        ''' Material, Asemblies, per-assembly, Parts, per-part, per-group and Circuits.
        ''' </summary>
        Public Sub vtk_msh(ByVal fileName As String)
            If GlbResultsE.eresult.ResultsRead = False Then
                Throw New Exception("Please read results before trying to output the VTK results")
            End If
            ' Runs before the per-cell flags blnHidden and blnSolid are read further down, and
            ' CalcSolidResultElements runs before the ResultElts grid is walked.
            set_elts_visibility()
            GlbResultsE.eresult.CalcSolidResultElements()
            Dim MeshProp As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            ' Both writers share this stream and each keeps its own buffer, so every switch
            ' between text and binary output is preceded by a Flush; without it, headers and data
            ' bytes would land out of order.
            Dim stream As New FileStream(fileName, FileMode.Create)
            Dim sw As New StreamWriter(stream, System.Text.Encoding.ASCII)
            Dim w As New BinaryWriter(stream, System.Text.Encoding.Unicode)
            Dim RBytesArr() As Byte
            Try
                ' BINARY means every array payload below is raw big-endian bytes, while keyword
                ' lines stay ASCII text.
                sw.WriteLine("# vtk DataFile Version 3.0")
                sw.WriteLine("GUI File from ElectroFlo to show different solid properties")
                sw.WriteLine("BINARY")
                sw.WriteLine("DATASET RECTILINEAR_GRID")
                Dim numberXElements As Integer = GlbResultsE.eresult.numXelts + 1
                Dim numberYElements As Integer = GlbResultsE.eresult.numYelts + 1
                Dim numberZElements As Integer = GlbResultsE.eresult.numZelts + 1
                ' A rectilinear grid is given by node counts, one more than the cell count on each
                ' axis; e.g. imax = 10 cells gives 11 X coordinates x1fm(0) to x1fm(10).
                sw.WriteLine("DIMENSIONS " & MeshProp.imax + 1 & " " & MeshProp.jmax + 1 & " " & MeshProp.kmax + 1)
                sw.WriteLine("X_COORDINATES " & MeshProp.imax + 1 & " float")
                sw.Flush()
                For i = 0 To MeshProp.imax
                    ' Each face position is narrowed to a 4-byte Single and byte-swapped to
                    ' big-endian, the layout the "float" type expects in a binary file.
                    RBytesArr = BitConverter.GetBytes(CSng(MeshProp.x1fm(i)))
                    w.Write(ByteSwap(RBytesArr))
                Next i
                w.Flush()
                ' Ends the binary run so the next keyword starts on a fresh line.
                sw.WriteLine()
                sw.WriteLine("Y_COORDINATES " & MeshProp.jmax + 1 & " float")
                sw.Flush()
                For i = 0 To MeshProp.jmax
                    RBytesArr = BitConverter.GetBytes(CSng(MeshProp.x2fm(i)))
                    w.Write(ByteSwap(RBytesArr))
                Next i
                w.Flush()
                sw.WriteLine()
                sw.WriteLine("Z_COORDINATES " & MeshProp.kmax + 1 & " float")
                sw.Flush()
                For i = 0 To MeshProp.kmax
                    RBytesArr = BitConverter.GetBytes(CSng(MeshProp.x3fm(i)))
                    w.Write(ByteSwap(RBytesArr))
                Next i
                w.Flush()
                sw.WriteLine()

                ' The cell count is built in a Long so the product cannot overflow Integer; e.g.
                ' 2000 × 2000 × 1000 = 4,000,000,000 cells fits only as a Long.
                Dim M As Long = MeshProp.imax
                M *= MeshProp.jmax
                M *= MeshProp.kmax

                sw.WriteLine("CELL_DATA " & M)

                ' Hidden and Solids are forced on here and again below, so these two arrays are
                ' always written and always counted.
                GlbModelE.EMod.ParaviewVars.Solids = True
                GlbModelE.EMod.ParaviewVars.Hidden = True
                ' PteCount is the number of arrays in the FIELD block. In VB CInt(True) is -1, so
                ' subtracting a flag adds one when it is set, and each list entry adds one array;
                ' e.g. Hidden, Solids and Materials set with two parts listed gives 3 + 2 = 5.
                Dim PteCount As Integer = 0
                PteCount -= CInt(GlbModelE.EMod.ParaviewVars.Hidden)
                PteCount -= CInt(GlbModelE.EMod.ParaviewVars.Assemblies)
                PteCount -= CInt(GlbModelE.EMod.ParaviewVars.Materials)
                PteCount -= CInt(GlbModelE.EMod.ParaviewVars.Parts)
                PteCount -= CInt(GlbModelE.EMod.ParaviewVars.Solids)
                PteCount += GlbModelE.EMod.ParaviewVars.PartList.Count
                PteCount += GlbModelE.EMod.ParaviewVars.AssemblyList.Count
                PteCount += GlbModelE.EMod.ParaviewVars.GroupList.Count
                Dim ByteArr As List(Of Byte)
                ' The circuit array counts only when the electrical switch is on, the same
                ' condition that guards the Circuits block below.
                If GlbModelE.EMod.ModelVars.swElect = True Then
                    PteCount -= CInt(GlbModelE.EMod.ParaviewVars.Circuits)
                End If

                sw.WriteLine("FIELD FieldData " & PteCount)

                GlbModelE.EMod.ParaviewVars.Solids = True
                GlbModelE.EMod.ParaviewVars.Hidden = True

                If GlbModelE.EMod.ParaviewVars.Hidden = True Then
                    sw.WriteLine("Hidden 1 " & M & " bit")
                    sw.Flush()
                    Dim Bits As New List(Of Byte)
                    For k = 1 To +MeshProp.kmax
                        For J = 1 To +MeshProp.jmax
                            For I = 1 To +MeshProp.imax

                                ' 0 - CInt(True) gives 1 and 0 - CInt(False) gives 0, so each cell
                                ' adds one 0/1 entry for GetByteOfBits to pack.
                                Bits.Add(0 - CInt(GlbResultsE.eresult.ResultElts(I, J, k).blnHidden))
                            Next
                        Next
                    Next
                    ' A bit array takes ceil(M / 8) bytes; e.g. 1000 cells give 125 bytes, written
                    ' unswapped since each is a single byte.
                    ByteArr = GetByteOfBits(Bits)
                    For i = 0 To ByteArr.Count - 1
                        w.Write(ByteArr(i))
                    Next
                    w.Flush()
                    sw.WriteLine()
                End If

                If GlbModelE.EMod.ParaviewVars.Solids = True Then
                    sw.WriteLine("Solids 1 " & M & " bit")
                    sw.Flush()
                    Dim Bits As New List(Of Byte)
                    For k = 1 To +MeshProp.kmax
                        For J = 1 To +MeshProp.jmax
                            For I = 1 To +MeshProp.imax
                                Bits.Add(0 - CInt(GlbResultsE.eresult.ResultElts(I, J, k).blnSolid))
                            Next
                        Next
                    Next
                    ByteArr = GetByteOfBits(Bits)
                    For i = 0 To ByteArr.Count - 1
                        w.Write(ByteArr(i))
                    Next
                    w.Flush()
                    sw.WriteLine()
                End If

                If GlbModelE.EMod.ParaviewVars.Materials = True Then
                    Dim k9 As Integer = 0
                    sw.WriteLine("Material 1 " & M & " unsigned_short")
                    sw.Flush()
                    ' Material IDs come from the key-point block grid rather than per element.
                    ' Count - 2 walks the intervals between consecutive key points, and interval i
                    ' covers Ncv mesh cells starting at FirstMeshEltIndex, so every cell of block
                    ' (i, j, k) shares MatGrid(i, j, k). Nesting z, y, x keeps X fastest as in the
                    ' other arrays.
                    GlbGeom.CalcMatGrid(False)
                    For k = 0 To MeshProp.KeyPntsZ.Count - 2
                        With MeshProp.KeyPntsZ(k)
                            For kk = .FirstMeshEltIndex To .FirstMeshEltIndex + .Ncv - 1
                                For j = 0 To MeshProp.KeyPntsY.Count - 2
                                    With MeshProp.KeyPntsY(j)
                                        For jj = .FirstMeshEltIndex To .FirstMeshEltIndex + .Ncv - 1
                                            For i = 0 To MeshProp.KeyPntsX.Count - 2
                                                With MeshProp.KeyPntsX(i)
                                                    For ii = .FirstMeshEltIndex To .FirstMeshEltIndex + .Ncv - 1
                                                        Dim m2 As GlbMat.MaterialE = GlbGeom.MatGrid(i, j, k)
                                                        k9 += 1
                                                        ' Empty blocks and fluid materials are written as 0,
                                                        ' and solids write their input-file material ID as
                                                        ' an unsigned 16-bit value. CUShort throws for IDs
                                                        ' outside 0 to 65535, which ends in the Catch below.
                                                        If IsNothing(m2) = True OrElse GlbMat.MaterialE.isMaterialFluid(m2) = True Then
                                                            ' A zero has the same bytes in either byte order, so
                                                            ' no swap is needed here.
                                                            w.Write(CType(0, UInt16))
                                                        Else
                                                            RBytesArr = BitConverter.GetBytes(CUShort(m2.getInputFileMatID))
                                                            w.Write(ByteSwap(RBytesArr))
                                                        End If
                                                    Next
                                                End With
                                            Next
                                        Next
                                    End With
                                Next
                            Next
                        End With
                    Next
                    w.Flush()
                    sw.WriteLine()
                End If

                ' BlockGrid is built only when an assembly, part or group array is requested,
                ' since IsPrtElem, IsAsmElem and IsGrpElem read it. It uses the same CInt(True) =
                ' -1 counting as PteCount.
                If (-CInt(GlbModelE.EMod.ParaviewVars.Assemblies) - CInt(GlbModelE.EMod.ParaviewVars.Parts) + GlbModelE.EMod.ParaviewVars.AssemblyList.Count + GlbModelE.EMod.ParaviewVars.PartList.Count + GlbModelE.EMod.ParaviewVars.GroupList.Count) > 0 Then GlbGeom.CalcBlkGrid()

                ' IsAsmElem gives each element of a block the block's assembly position plus one.
                ' Both the Asemblies array and the per-assembly bit arrays read these stamps.
                If (-CInt(GlbModelE.EMod.ParaviewVars.Assemblies) + GlbModelE.EMod.ParaviewVars.AssemblyList.Count) > 0 Then IsAsmElem()

                'We are looping on all elts to represent the index of the actual assembly for each elt in GlbResults MsGrid method which is sorted from 1 for the first assembly to NoAsm
                If GlbModelE.EMod.ParaviewVars.Assemblies = True Then
                    sw.WriteLine("Asemblies 1 " & M & " unsigned_short")
                    sw.Flush()
                    For k = 1 To +MeshProp.kmax
                        For J = 1 To +MeshProp.jmax
                            For I = 1 To +MeshProp.imax
                                ' Writes each cell's assembly number as stamped by IsAsmElem,
                                ' big-endian unsigned short.
                                RBytesArr = BitConverter.GetBytes(CUShort(GlbResultsE.eresult.ResultElts(I, J, k).TempParaview))
                                w.Write(ByteSwap(RBytesArr))
                            Next
                        Next
                    Next
                    w.Flush()
                    sw.WriteLine()

                End If

                'We are looping on the specified assemblyParaview list to represent the index of the actual assembly for each elt in GlbResults MsGrid method which is sorted from 1 for the first assembly to NoAsm
                'called once for All the assemblies
                For Each A As GlbAssembly.Assembly In GlbModelE.EMod.ParaviewVars.AssemblyList
                    ' IndexOf gives the zero-based position in EMod.Assemblies, the same list
                    ' IsAsmElem numbers from; e.g. the third assembly has AIndex 2 and matches
                    ' cells holding 3.
                    Dim AIndex As Integer = GlbModelE.EMod.Assemblies.IndexOf(A)
                    sw.WriteLine("Asm_" & A.Name & " 1 " & M & " bit")
                    sw.Flush()
                    Dim Bits As New List(Of Byte)
                    For k = 1 To +MeshProp.kmax
                        For J = 1 To +MeshProp.jmax
                            For I = 1 To +MeshProp.imax
                                'We check if the element in the 3D mesh is from  the assembly of the current loop
                                'AIndex is reduced of 1, thus the ResultEltstempparaview is reincreased
                                If AIndex + 1 = GlbResultsE.eresult.ResultElts(I, J, k).TempParaview Then
                                    Bits.Add(1)
                                Else
                                    Bits.Add(0)
                                End If
                            Next
                        Next
                    Next
                    ByteArr = GetByteOfBits(Bits)
                    For i = 0 To ByteArr.Count - 1
                        w.Write(ByteArr(i))
                    Next
                    w.Flush()
                    sw.WriteLine()
                Next

                ' Runs when the Parts array or any per-part array is requested. PrtList flattens
                ' the parts of every assembly in assembly order, and IsPrtElem numbers cells by
                ' position in this list plus one; e.g. with assemblies of 2 and 3 parts, the first
                ' part of the second assembly is numbered 3.
                If GlbModelE.EMod.ParaviewVars.PartList.Count - CInt(GlbModelE.EMod.ParaviewVars.Parts) > 0 Then
                    Dim PrtList As New List(Of GlbAssembly.PaRtE)
                    For Each Asm As GlbAssembly.Assembly In GlbModelE.EMod.Assemblies
                        For Each Prt As GlbAssembly.PaRtE In Asm.PaRts
                            PrtList.Add(Prt)
                        Next
                    Next
                    IsPrtElem(PrtList)

                    If GlbModelE.EMod.ParaviewVars.Parts = True Then

                        sw.WriteLine("Parts 1 " & M & " unsigned_short")
                        sw.Flush()
                        For k = 1 To +MeshProp.kmax
                            For J = 1 To +MeshProp.jmax
                                For I = 1 To +MeshProp.imax
                                    RBytesArr = BitConverter.GetBytes(CUShort(GlbResultsE.eresult.ResultElts(I, J, k).TempParaview))
                                    w.Write(ByteSwap(RBytesArr))
                                Next
                            Next
                        Next
                        w.Flush()
                        sw.WriteLine()

                    End If

                    For Each Pa As GlbAssembly.PaRtE In GlbModelE.EMod.ParaviewVars.PartList
                        ' PIndex comes from the same flattened list, so PIndex + 1 matches
                        ' IsPrtElem's numbering. A part missing from PrtList gives -1 and so
                        ' matches cells holding 0.
                        Dim PIndex As Integer = PrtList.IndexOf(Pa)

                        sw.WriteLine("Part_" & Pa.Name & " 1 " & M & " bit")
                        sw.Flush()
                        Dim Bits As New List(Of Byte)
                        For k = 1 To +MeshProp.kmax
                            For J = 1 To +MeshProp.jmax
                                For I = 1 To +MeshProp.imax
                                    If PIndex + 1 = GlbResultsE.eresult.ResultElts(I, J, k).TempParaview Then
                                        Bits.Add(1)
                                    Else
                                        Bits.Add(0)
                                    End If

                                Next
                            Next
                        Next
                        ByteArr = GetByteOfBits(Bits)
                        For i = 0 To ByteArr.Count - 1
                            w.Write(ByteArr(i))
                        Next
                        w.Flush()
                        sw.WriteLine()

                    Next
                End If

                For g As Integer = 0 To GlbModelE.EMod.ParaviewVars.GroupList.Count - 1
                    ' Each group re-stamps TempParaview through IsGrpElem, which marks the group's
                    ' cells with -1, and 0 - (-1) turns that mark into bit 1. The stamping matches
                    ' on the group's ToString, while the array header uses its Name.
                    IsGrpElem(GlbModelE.EMod.ParaviewVars.GroupList.Item(g).ToString)
                    sw.WriteLine("Group_" & GlbModelE.EMod.ParaviewVars.GroupList.Item(g).Name & " 1 " & M & " bit")
                    sw.Flush()
                    Dim Bits As New List(Of Byte)
                    For k = 1 To +MeshProp.kmax
                        For J = 1 To +MeshProp.jmax
                            For I = 1 To +MeshProp.imax
                                Bits.Add(0 - GlbResultsE.eresult.ResultElts(I, J, k).TempParaview)
                            Next
                        Next
                    Next
                    ByteArr = GetByteOfBits(Bits)
                    For j = 0 To ByteArr.Count - 1
                        w.Write(ByteArr(j))
                    Next
                    w.Flush()
                    sw.WriteLine()
                Next g

                'Different function BUilding Results to get the imposed Vbia to regions
                If GlbModelE.EMod.ParaviewVars.Circuits = True AndAlso GlbModelE.EMod.ModelVars.swElect = True Then
                    ' The circuit array is built by the conduction post-processing form, created
                    ' here on demand. The calls that follow load the electrical connections and
                    ' region data, and return lstRegKeys, which is indexed per cell below.
                    If IsNothing(GlbFormDeclaration.frmCndPost) Then
                        GlbFormDeclaration.frmCndPost = New formCndPost
                    End If
                    GlbFormDeclaration.frmCndPost.LoadElectricalConnection(False, True)
                    Dim lstRegKeys As List(Of Integer)
                    GlbFormDeclaration.frmCndPost.getLstCndErrsAndRegStrs(New List(Of String), New List(Of String),
                                                                          New List(Of String), New List(Of String))
                    GlbFormDeclaration.frmCndPost.setCondRegMeshMatrixNegBCs(True, GlbFormDeclaration.frmCndPost.RegErrs)
                    lstRegKeys = GlbFormDeclaration.frmCndPost.getCondGrpMeshMatLines()


                    sw.WriteLine("Circuits 1 " & M & " unsigned_short")
                    sw.Flush()
                    Dim Data As New List(Of Byte)
                    Dim MatIndex As Integer
                    For k = 1 To +MeshProp.kmax
                        For J = 1 To +MeshProp.jmax
                            For I = 1 To +MeshProp.imax
                                MatIndex = k - 1 + (J - 1) * MeshProp.kmax + (I - 1) * MeshProp.kmax *
                                           MeshProp.jmax

                                ' The sign of each key is dropped with Abs before it is written as
                                ' a big-endian unsigned short.
                                RBytesArr = BitConverter.GetBytes(CUShort(Abs(lstRegKeys(MatIndex))))
                                w.Write(ByteSwap(RBytesArr))

                            Next
                        Next
                    Next
                    w.Flush()
                    sw.WriteLine()
                End If
                sw.Flush()
                ' Closing the StreamWriter also closes the shared FileStream.
                sw.Close()
                stream.Close()
            Catch exp As Exception
                ' A failure is reported through PrintErr rather than propagated. The file, already
                ' truncated by FileMode.Create, is left partly written, and the stream is still
                ' closed.
                GlbDefinition.User.PrintErr(exp, False, "")
                stream.Close()
            End Try
            MeshProp = Nothing
        End Sub

#Region "Part, Assembly or Group element computation"

        'It calculates tempParaview of ResultsElt of results
        Public Sub IsPrtElem(ByVal PartsList As List(Of GlbAssembly.PaRtE))
            ' Walks every block of the key-point grid. Block (i, j, k) spans Ncv cells from
            ' FirstMeshEltIndex on each axis, and every cell in that span gets the position of the
            ' block's part in PartsList plus one. Mesh indices start at 0 while ResultElts starts
            ' at 1, hence the +1 on each index. Empty blocks are skipped, so their elements keep
            ' whatever TempParaview they already had. A part missing from PartsList gives IndexOf
            ' -1, so its cells get 0.
            Dim i, j, k, ii, jj, kk, iPrt As Integer
            Dim MeshProp As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties

            ' ReDim without Preserve re-sizes and zeroes eresult's TempParaview array to the mesh
            ' extents; the stamps below go into each element's own TempParaview.
            ReDim GlbResultsE.eresult.TempParaview(MeshProp.np1, MeshProp.np2, MeshProp.np3)
            For k = 0 To MeshProp.KeyPntsZ.Count - 1
                Dim KZ As GlbKey.Key = MeshProp.KeyPntsZ(k)
                For j = 0 To MeshProp.KeyPntsY.Count - 1
                    Dim KY As GlbKey.Key = MeshProp.KeyPntsY(j)
                    For i = 0 To MeshProp.KeyPntsX.Count - 1
                        Dim KX As GlbKey.Key = MeshProp.KeyPntsX(i)
                        If Not IsNothing(GlbGeom.BlockGrid(i, j, k)) Then
                            iPrt = PartsList.IndexOf(GlbGeom.BlockGrid(i, j, k).Solid.PartPtr)
                            For kk = KZ.FirstMeshEltIndex To KZ.FirstMeshEltIndex + KZ.Ncv - 1
                                For jj = KY.FirstMeshEltIndex To KY.FirstMeshEltIndex + KY.Ncv - 1
                                    For ii = KX.FirstMeshEltIndex To KX.FirstMeshEltIndex + KX.Ncv - 1
                                        GlbResultsE.eresult.ResultElts(ii + 1, jj + 1,
                                                                       kk + 1).TempParaview = iPrt + 1
                                    Next
                                Next
                            Next
                        End If
                    Next
                Next
            Next
            MeshProp = Nothing
        End Sub

        ''' <summary>
        ''' Does the same block walk as IsPrtElem, but stamps the position of the block's part's
        ''' assembly in EMod.Assemblies plus one. This is the numbering the per-assembly arrays in
        ''' vtk_msh compare against.
        ''' </summary>
        Public Sub IsAsmElem()
            Dim AsmIndex As Integer
            Dim MeshProp As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            ReDim GlbResultsE.eresult.TempParaview(MeshProp.np1, MeshProp.np2, MeshProp.np3)
            For k As Integer = 0 To MeshProp.KeyPntsZ.Count - 1
                Dim KZ As GlbKey.Key = MeshProp.KeyPntsZ(k)
                For j As Integer = 0 To MeshProp.KeyPntsY.Count - 1
                    Dim KY As GlbKey.Key = MeshProp.KeyPntsY(j)
                    For i As Integer = 0 To MeshProp.KeyPntsX.Count - 1
                        Dim KX As GlbKey.Key = MeshProp.KeyPntsX(i)
                        If Not IsNothing(GlbGeom.BlockGrid(i, j, k)) Then
                            AsmIndex =
                                GlbModelE.EMod.Assemblies.IndexOf(GlbGeom.BlockGrid(i, j, k).Solid.PartPtr.
                                                                      AssemblyPtr)
                            For kk As Integer = KZ.FirstMeshEltIndex To KZ.FirstMeshEltIndex + KZ.Ncv - 1
                                For jj As Integer = KY.FirstMeshEltIndex To KY.FirstMeshEltIndex + KY.Ncv - 1
                                    For ii As Integer = KX.FirstMeshEltIndex To KX.FirstMeshEltIndex + KX.Ncv - 1
                                        GlbResultsE.eresult.ResultElts(ii + 1, jj + 1,
                                                                       kk + 1).TempParaview = AsmIndex + 1
                                    Next
                                Next
                            Next
                        End If
                    Next
                Next
            Next
            MeshProp = Nothing
        End Sub


        ''' <summary>
        ''' Stamps -1 on the cells of each block whose solid lists a group with this Name; no other
        ''' cell is written. Exit For stops at the first match, so a block is stamped once even if
        ''' the group appears more than once.
        ''' </summary>
        Public Sub IsGrpElem(ByVal Name As String)
            Dim i, j, k, ii, jj, kk As Integer
            Dim MeshProp As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties

            ReDim GlbResultsE.eresult.TempParaview(MeshProp.np1, MeshProp.np2, MeshProp.np3)
            For k = 0 To MeshProp.KeyPntsZ.Count - 1
                Dim KZ = MeshProp.KeyPntsZ(k)
                For j = 0 To MeshProp.KeyPntsY.Count - 1
                    Dim Kspan = MeshProp.KeyPntsY(j)
                    For i = 0 To MeshProp.KeyPntsX.Count - 1
                        Dim KX = MeshProp.KeyPntsX(i)
                        If Not IsNothing(GlbGeom.BlockGrid(i, j, k)) Then
                            For Each G As GlbGroup.Group In GlbGeom.BlockGrid(i, j, k).Solid.GroupList
                                If G.Name = Name Then
                                    For kk = KZ.FirstMeshEltIndex To KZ.FirstMeshEltIndex + KZ.Ncv - 1
                                        For jj = Kspan.FirstMeshEltIndex To Kspan.FirstMeshEltIndex + Kspan.Ncv - 1
                                            For ii = KX.FirstMeshEltIndex To KX.FirstMeshEltIndex + KX.Ncv - 1
                                                GlbResultsE.eresult.ResultElts(ii + 1, jj + 1,
                                                                               kk + 1).TempParaview = -1
                                            Next
                                        Next
                                    Next
                                    Exit For
                                End If
                            Next
                        End If
                    Next i
                Next j
            Next k
            MeshProp = Nothing
        End Sub

        'to output solid elements at the surface of m3materials, which could be dielectric
        Public Sub vtk_surfelts(ByVal fileName As String)
            ' Counts distinct surface elements over included blocks. An element reached from two
            ' blocks adds to the count only while its blnOnSurf is still False, so it is counted
            ' once. The count becomes the POINTS and data sizes, so it must equal the values
            ' written below.
            ReDim GlbResultsE.eresult.blnOnSurf(GlbResultsE.eresult.numXelts, GlbResultsE.eresult.numYelts, GlbResultsE.eresult.numZelts)
            Dim CountSurfElts = 0
            For Each blk As GlbBlk.Block In GlbModelE.EMod.Blk_Ordered
                If blk.Solid.Include = True Then
                    Dim rlst = GlbResultsE.eresult.getSurfaceElements(blk)
                    For Each er In rlst
                        If er.blnOnSurf = False Then
                            CountSurfElts += 1
                        End If
                        er.blnOnSurf = True
                    Next
                End If
            Next

            Dim stream As New FileStream(fileName, FileMode.Create)
            Dim sw As New StreamWriter(stream, System.Text.Encoding.ASCII)
            sw.WriteLine("# vtk DataFile Version 2.0")
            sw.WriteLine("cavity.foam")
            sw.WriteLine("ASCII")
            sw.WriteLine("DATASET UNSTRUCTURED_GRID")
            sw.WriteLine("POINTS " & CountSurfElts & " float")
            ' Points are cell centres from x1pm, x2pm and x3pm. The i, j, k loop order, with k
            ' innermost, must match the data loop below so that value n belongs to point n.
            For i = 1 To GlbResultsE.eresult.numXelts
                Dim x = GlbModelE.EMod.MeshProperties.x1pm(i)
                For j = 1 To GlbResultsE.eresult.numYelts
                    Dim y = GlbModelE.EMod.MeshProperties.x2pm(j)
                    For k = 1 To GlbResultsE.eresult.numZelts
                        If GlbResultsE.eresult.ResultElts(i, j, k).blnOnSurf Then
                            Dim z = GlbModelE.EMod.MeshProperties.x3pm(k)
                            ' InvariantCulture keeps '.' as the decimal separator whatever the
                            ' machine's locale, as the ASCII VTK reader requires.
                            sw.Write(System.Convert.ToString(x, Globalization.CultureInfo.InvariantCulture) & " " &
                                     System.Convert.ToString(y, Globalization.CultureInfo.InvariantCulture) & " " &
                                     System.Convert.ToString(z, Globalization.CultureInfo.InvariantCulture) & " ")
                        End If
                    Next
                Next
            Next
            sw.WriteLine()
            ' Writes one float attribute named p per surface point, holding the element's Temp.
            sw.WriteLine("POINT_DATA " & CountSurfElts)
            sw.WriteLine("FIELD attributes 1")
            sw.WriteLine("p 1 " & CountSurfElts & " float")
            For i = 1 To GlbResultsE.eresult.numXelts
                For j = 1 To GlbResultsE.eresult.numYelts
                    For k = 1 To GlbResultsE.eresult.numZelts
                        Dim eltR = GlbResultsE.eresult.ResultElts(i, j, k)
                        If eltR.blnOnSurf Then
                            sw.Write(System.Convert.ToString(eltR.Temp, Globalization.CultureInfo.InvariantCulture) & " ")
                        End If
                    Next
                Next
            Next
            sw.WriteLine()
            sw.Flush()
            sw.Close()
            stream.Close()
        End Sub

#End Region

        ''' <summary>
        ''' Scans every DataSet element of the PVD file. It keeps the largest TMAX, smallest Tmin,
        ''' largest Vmag and largest timestep, and counts the elements in Iters. Attribute values
        ''' arrive as strings and are converted by VB's late-bound comparison and assignment. Tmax,
        ''' Tmin, VMag and Iters are reset, but endTime is not, so it keeps the caller's value
        ''' unless a larger timestep appears.
        ''' </summary>
        Public Sub ReadPVD(ByVal fileName As String, ByRef Tmax As Single, ByRef Tmin As Single, ByRef VMag As Single, ByRef Iters As Integer, ByRef endTime As Single)
            Dim xmlReaderSetting As New XmlReaderSettings
            xmlReaderSetting.IgnoreComments = True
            ' The starting values are replaced by the first DataSet whose maximum exceeds -1e15 or
            ' whose minimum falls below 1e12.
            Tmax = -1 * 10 ^ 15
            Tmin = 10 ^ 12
            VMag = 0
            Iters = 0
            Using reader = XmlReader.Create(fileName, xmlReaderSetting)
                While reader.Read()
                    If reader.NodeType = XmlNodeType.Element And reader.LocalName = "DataSet" Then
                        If Tmax < reader("TMAX") Then
                            Tmax = reader("TMAX")
                        End If
                        If Tmin > reader("Tmin") Then
                            Tmin = reader("Tmin")
                        End If
                        If VMag < reader("Vmag") Then
                            VMag = reader("Vmag")
                        End If
                        If endTime < reader("timestep") Then
                            endTime = reader("timestep")
                        End If
                        Iters += 1
                    End If
                End While
            End Using

        End Sub

        ''' <summary>
        ''' Returns the bytes of one value in big-endian order, the order of legacy binary VTK
        ''' files. BitConverter gives them in the machine's order.
        ''' </summary>
        Public Shared Function ByteSwap(ByVal bytes As Byte()) As Byte()
            ' Cloning leaves the caller's array untouched. On a little-endian machine the Single
            ' 1.0, bytes 00 00 80 3F, becomes 3F 80 00 00.
            Dim swapped As Byte() = CType(bytes.Clone(), Byte())
            If BitConverter.IsLittleEndian Then Array.Reverse(swapped)
            Return swapped
        End Function

        ''' <summary>
        ''' Packs one 0/1 value per cell into bytes for a VTK "bit" array: eight cells per byte,
        ''' the first cell in the highest bit, the last byte padded with zeros.
        ''' </summary>
        Public Shared Function GetByteOfBits(ByVal bits As List(Of Byte)) As List(Of Byte)
            ' Eight entries make one byte; e.g. entries 1, 0, 1 give 1010 0000 = &HA0, and ten
            ' entries give two bytes, the second holding entries nine and ten in its top two bits.
            Dim bytes As New List(Of Byte)
            For i As Integer = 0 To bits.Count - 1 Step 8
                Dim b As Byte = 0
                For j As Integer = 0 To 7
                    ' &H80 >> j puts entry j of each group in the bit j places below the top. Any
                    ' nonzero entry counts as set, and the i + j bound leaves unused bits of the
                    ' last byte zero.
                    If i + j < bits.Count AndAlso bits(i + j) <> 0 Then b = b Or CByte(&H80 >> j)
                Next
                bytes.Add(b)
            Next
            Return bytes
        End Function
    End Class
End Module
