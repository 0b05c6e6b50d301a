' Builds and draws coloured 3D views of result elements in the OpenGL drawing control. For solids
' imported from an STL file, CalcSTLResults reads the triangles with VTK and merges shared
' vertices through AddGet_Point. SplitTris then subdivides triangles until no edge exceeds a
' tolerance, and each vertex is numbered and paired with its nearest surface result element; the
' outputs are cached in eresult's solid dictionaries, which DrawSTLResults turns into parallel
' arrays for MakeMeshTri. Solids without an import file, and the shadow regions in
' drawresultquads, are drawn as axis-aligned element faces built by the GetResEltFaces routines
' and passed to DrawResFacesIn3D. CalcSTLResults must run before DrawSTLResults, because the draw
' step reads three of those dictionaries under the same key.
Imports Kitware.VTK

Module Results3D

    ''' <summary>
    ''' A mesh vertex. Triangles hold references to these objects rather than copies, so one
    ''' instance returned by AddGet_Point is shared by every triangle that uses that vertex.
    ''' </summary>
    Public Class Point_Single
        Public X As Single
        Public Y As Single
        Public Z As Single
        ''' <summary>
        ''' Zero-based vertex number that CalcSTLResults assigns after splitting; it equals the
        ''' point's position in the solid's point list and is what the triangle index arrays in
        ''' DrawSTLResults refer to.
        ''' </summary>
        Public index As Integer
        Public Sub New(ByVal X_ As Single, ByVal Y_ As Single, ByVal Z_ As Single, Optional ByVal index_ As Integer = 0)
            X = X_
            Y = Y_
            Z = Z_
            index = index_
        End Sub
        Public Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' Three vertex references plus a face normal that is not normalised: its length is twice the
    ''' triangle's area as computed in CalcSTLResults, and subdivided triangles copy their parent's
    ''' value.
    ''' </summary>
    Public Class Triangle
        ''' <summary>
        ''' Always sized to three slots (0 to 2) by both constructors, so callers can assign
        ''' Tpoint(0..2) directly.
        ''' </summary>
        Public Tpoint() As Point_Single
        Public NormX As Single
        Public NormY As Single
        Public NormZ As Single
        Public Sub New(ByVal Pnt1 As Point_Single, ByVal Pnt2 As Point_Single, ByVal Pnt3 As Point_Single, ByVal NormX_ As Single, ByVal NormY_ As Single, ByVal NormZ_ As Single)
            ReDim Tpoint(2)
            Tpoint(0) = Pnt1
            Tpoint(1) = Pnt2
            Tpoint(2) = Pnt3
            NormX = NormX_
            NormY = NormY_
            NormZ = NormZ_
        End Sub

        ''' <summary>
        ''' Leaves the three vertices as Nothing; CalcSTLResults fills them and the normal
        ''' afterwards.
        ''' </summary>
        Public Sub New()
            ReDim Tpoint(2)
        End Sub
    End Class
    ''' <summary>
    ''' Recalculates only when asked to or when no cached result exists yet, then redraws from the
    ''' cache either way.
    ''' </summary>
    Public Sub DrawAndCalcSTLResults(ByVal Tolerance As Single, ByVal ReCalcElts As Boolean)
        ' solidResultElts being Nothing means CalcSTLResults has never run, and DrawSTLResults
        ' would fail on the missing dictionaries.
        If ReCalcElts OrElse eresult.solidResultElts Is Nothing Then
            Call CalcSTLResults(Tolerance)
        End If
        Call DrawSTLResults()
    End Sub
    ''' <summary>
    ''' For each solid, either builds a refined triangle mesh with per-vertex result elements (solid
    ''' has an STL file on disk) or collects axis-aligned result faces from its block components (no
    ''' such file), storing the output in eresult under the solid's name.
    ''' </summary>
    Public Sub CalcSTLResults(ByVal Tolerance As Single)
        ' Keys are solid names; each value is the list of surface result elements that vertices of
        ' that solid will be matched against.
        Dim sd As Dictionary(Of String, List(Of Results.ElementResult)) = eresult.getAllSolidSurfaceElements
        ' All four caches are replaced, so results from an earlier call are discarded even for
        ' solids that no longer appear in sd.
        eresult.solidResultElts = New Dictionary(Of String, List(Of Results.ElementResult))
        eresult.solidTriPoints = New Dictionary(Of String, List(Of Point_Single))
        eresult.solidTris = New Dictionary(Of String, List(Of Triangle))
        eresult.solidNonCADResFaces = New Dictionary(Of String, List(Of Results.ResultEltFace))
        ' The same key string is used to look the solid up in EMod and to index every cache below.
        For Each kvp As KeyValuePair(Of String, List(Of Results.ElementResult)) In sd

            Dim key As String = kvp.Key
            Dim lstCellstoSurf As List(Of Results.ElementResult) = kvp.Value
            Dim sol As Solid = EMod.Solid_GetByName(key)
            ' The file's existence decides which representation is built: a triangle mesh from the
            ' STL file, or block faces for a solid that came from a sketch.
            If System.IO.File.Exists(sol.ImportFilePath) Then
                ' Vertex lookup keyed by X, then Y, then Z; it is local to this solid, so vertices
                ' are merged within one solid and never across solids.
                Dim Points3D As Dictionary(Of Single, Dictionary(Of Single, Dictionary(Of Single, Point_Single))) = New Dictionary(Of Single, Dictionary(Of Single, Dictionary(Of Single, Point_Single)))
                Dim Tris As New List(Of Triangle)
                Dim filename As String = sol.ImportFilePath
                Dim stlReader As New vtkSTLReader()
                stlReader.SetFileName(filename)
                ' Update runs the VTK pipeline; GetOutput would be empty without it.
                stlReader.Update()

                Dim data As New vtkPolyData
                data = stlReader.GetOutput

                ' nPoints is read but the mesh's own vertex count is rebuilt through AddGet_Point
                ' instead, because merging and splitting change it.
                Dim nCells As Integer = data.GetNumberOfCells
                Dim nPoints As Integer = data.GetNumberOfPoints
                ' Scales every STL coordinate before it is stored. For example, with
                ' ConversionMult = 1 a file value of 250 becomes 0.25, and with ConversionMult =
                ' 0.5 it becomes 0.5.
                Dim ConvFact As Single = 0.001 / EMod.LengthUnit.ConversionMult

                ' Each STL cell is read as a triangle: only point ids 0, 1 and 2 are taken from
                ' it.
                For m As Integer = 0 To nCells - 1
                    Dim P0(2) As Double
                    Dim P1(2) As Double
                    Dim P2(2) As Double
                    Dim cell As New vtkIdList
                    ' Fills cell with the ids of the points of cell m, which index into the
                    ' reader's point array.
                    data.GetCellPoints(m, cell)


                    P0 = data.GetPoint(cell.GetId(0))
                    P1 = data.GetPoint(cell.GetId(1))
                    P2 = data.GetPoint(cell.GetId(2))

                    Dim Tri As New Triangle
                    ' Scaled coordinates are narrowed to Single before the lookup, so vertices
                    ' that differ only beyond Single precision end up as one shared Point_Single.
                    Tri.Tpoint(0) = AddGet_Point(P0(0) * ConvFact, P0(1) * ConvFact, P0(2) * ConvFact, Points3D)
                    Tri.Tpoint(1) = AddGet_Point(P1(0) * ConvFact, P1(1) * ConvFact, P1(2) * ConvFact, Points3D)
                    Tri.Tpoint(2) = AddGet_Point(P2(0) * ConvFact, P2(1) * ConvFact, P2(2) * ConvFact, Points3D)

                    ' Edge vectors from vertex 0 to vertices 1 and 2, used for the cross product
                    ' below.
                    Dim xa As Single = Tri.Tpoint(1).X - Tri.Tpoint(0).X
                    Dim xb As Single = Tri.Tpoint(2).X - Tri.Tpoint(0).X
                    Dim ya As Single = Tri.Tpoint(1).Y - Tri.Tpoint(0).Y
                    Dim yb As Single = Tri.Tpoint(2).Y - Tri.Tpoint(0).Y
                    Dim za As Single = Tri.Tpoint(1).Z - Tri.Tpoint(0).Z
                    Dim zb As Single = Tri.Tpoint(2).Z - Tri.Tpoint(0).Z

                    ' Cross product of the two edges, following the vertex order 0 to 1 to 2. For
                    ' example, (0,0,0), (1,0,0), (0,1,0) gives xa = 1, yb = 1 and the rest zero,
                    ' so the normal is (0, 0, 1).
                    Tri.NormX = ya * zb - za * yb
                    Tri.NormY = za * xb - xa * zb
                    Tri.NormZ = xa * yb - ya * xb

                    Tris.Add(Tri)
                Next

                ' Runs after all cells are read, because splitting appends midpoint vertices to
                ' Points3D and extra triangles to Tris, which both the numbering below and the
                ' cache depend on. nCells is passed by reference, so it holds the new triangle
                ' count afterwards.
                Call SplitTris(nCells, Tris, Tolerance, Points3D)
                Dim pnts3D As New List(Of Point_Single)
                Dim index As Integer = 0
                ' Walks the nested dictionaries in their enumeration order. Each point's index is
                ' set to its position in pnts3D, which keeps triangle indices and the point list
                ' consistent.
                For Each d As Dictionary(Of Single, Dictionary(Of Single, Point_Single)) In Points3D.Values
                    For Each d2 As Dictionary(Of Single, Point_Single) In d.Values
                        For Each p3d As Point_Single In d2.Values
                            p3d.index = index ' dont + 1 is 0 based
                            pnts3D.Add(p3d)
                            index += 1
                        Next
                    Next
                Next

                ' Returns one element per point, in the same order as pnts3D, so DrawSTLResults
                ' can colour vertex m with element m.
                Dim pointElts As List(Of Results.ElementResult) = GetPointResultElements(lstCellstoSurf, pnts3D)
                ' The guards stop Add from throwing if a key were already present; with unique
                ' keys from sd, all three caches receive entries for the same set of solids.
                If Not eresult.solidResultElts.ContainsKey(key) Then
                    eresult.solidResultElts.Add(key, pointElts)
                End If
                If Not eresult.solidTriPoints.ContainsKey(key) Then
                    eresult.solidTriPoints.Add(key, pnts3D)
                End If

                If Not eresult.solidTris.ContainsKey(key) Then
                    eresult.solidTris.Add(key, Tris)
                End If
            Else
                'the solid was created by the sketch. The corresponding result elts are the one in the
                'solid region. find it
                Dim ResElts As New List(Of Results.ResultEltFace)
                ' Each component block contributes the outer faces of its key-point range; faces
                ' shared by touching blocks are listed once per block.
                For Each cmp As Block In sol.Components.Values
                    ' Only the Key arguments are shown here: X1key and the others are passed as
                    ' the Key corners that GetResEltFacesOfRegion expects.
                    Dim lstResFaces As List(Of Results.ResultEltFace) = GetResEltFacesOfRegion(cmp.X1key, cmp.Y1key, cmp.Z1key, cmp.X2key, cmp.Y2key, cmp.Z2key)
                    For Each re As Results.ResultEltFace In lstResFaces
                        ResElts.Add(re)
                    Next
                Next
                If Not eresult.solidNonCADResFaces.ContainsKey(key) Then
                    eresult.solidNonCADResFaces.Add(key, ResElts)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the drawing, draws each cached STL mesh with per-vertex colours, then draws the
    ''' block-face solids, and refreshes once at the end. The caches must come from CalcSTLResults.
    ''' </summary>
    Public Sub DrawSTLResults()
        ' Selection mode is set to SOLID before the objects are deleted and rebuilt; it may be
        ' switched to FACE at the end.
        frmDraw3D.OGLControl.SelectionMode("SOLID")
        frmDraw3D.OGLControl.DeleteObjects()

        ' Nothing here means CalcSTLResults has not run, and this part is skipped.
        If Not eresult.solidTriPoints Is Nothing Then


            For Each kvp As KeyValuePair(Of String, List(Of Point_Single)) In eresult.solidTriPoints
                Dim key As String = kvp.Key
                Dim pnts As List(Of Point_Single) = kvp.Value
                ' Looked up by the same key without a check; CalcSTLResults adds points, triangles
                ' and result elements for a key together.
                Dim Tris As List(Of Triangle) = eresult.solidTris(key)
                Dim lstEltres As List(Of Results.ElementResult) = eresult.solidResultElts(key)

                Dim PNum As Integer = pnts.Count
                Dim tNum As Integer = Tris.Count

                ' VB array bounds are upper indices, so these arrays hold PNum + 1 or tNum + 1
                ' slots; only the first PNum or tNum are filled, and the counts are passed to
                ' MakeMeshTri separately.
                Dim ptx(PNum) As Single
                Dim pty(PNum) As Single
                Dim ptz(PNum) As Single

                Dim TID1(tNum) As Integer
                Dim TID2(tNum) As Integer
                Dim TID3(tNum) As Integer

                Dim colR(PNum) As Integer
                Dim colG(PNum) As Integer
                Dim colB(PNum) As Integer

                Dim normX(tNum) As Single
                Dim normy(tNum) As Single
                Dim normz(tNum) As Single

                ' Position m matches each point's index field, which was set to its list position
                ' in CalcSTLResults.
                For m As Integer = 0 To PNum - 1
                    Dim Pnt As Point_Single = pnts(m)
                    ptx(m) = Pnt.X
                    pty(m) = Pnt.Y
                    ptz(m) = Pnt.Z
                Next
                ' Triangle corners become vertex numbers, which index into the ptx, pty and ptz
                ' arrays filled above.
                For m As Integer = 0 To tNum - 1
                    Dim Tri As Triangle = Tris(m)
                    TID1(m) = Tri.Tpoint(0).index
                    TID2(m) = Tri.Tpoint(1).index
                    TID3(m) = Tri.Tpoint(2).index
                Next
                For m As Integer = 0 To tNum - 1
                    Dim Tri As Triangle = Tris(m)
                    normX(m) = Tri.NormX
                    normy(m) = Tri.NormY
                    normz(m) = Tri.NormZ
                Next

                ' Colours are per vertex: lstEltres has one element per point, in point order, as
                ' built by GetPointResultElements.
                For m As Integer = 0 To PNum - 1

                    ' The colour is recomputed from the element on every draw, so a redraw
                    ' reflects whatever getEltColor returns at the time.
                    Dim col As System.Drawing.Color = eresult.getEltColor(lstEltres(m))

                    colR(m) = col.R
                    colG(m) = col.G
                    colB(m) = col.B
                Next

                ' Draws one mesh per solid: tNum triangles over PNum vertices, with per-vertex RGB
                ' and per-triangle normals.
                frmDraw3D.OGLControl.MakeMeshTri(tNum, PNum, ptx, pty, ptz, TID1, TID2, TID3, colR, colG, colB, normX, normy, normz)

            Next
        End If

        ' Solids without an STL file keep their faces cached; their stored colours are refreshed
        ' before drawing.
        If Not eresult.solidNonCADResFaces Is Nothing Then
            For Each kvp As KeyValuePair(Of String, List(Of Results.ResultEltFace)) In eresult.solidNonCADResFaces
                'key is the solid region name.
                Dim lstEltResFaces As List(Of Results.ResultEltFace) = kvp.Value
                ' Must come before DrawResFacesIn3D, which reads the col field of each face.
                UpdateResFacesColors(lstEltResFaces)
                DrawResFacesIn3D(lstEltResFaces)
            Next
        End If

        ' A single refresh after every solid has been added.
        frmDraw3D.OGLControl.RefreshOGL()

        If MDI3D.SurfaceRadioButton.Checked Then
            'default cursor selection mode to face
            frmDraw3D.OGLControl.SelectionMode("FACE")
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the Euclidean distance between the two points is strictly greater than
    ''' Length. For example, (0,0,0) and (3,4,0) are 5 apart, so Length = 5 gives False and Length =
    ''' 4.9 gives True.
    ''' </summary>
    Public Function DistCompare(ByVal Point1 As Point_Single, ByVal point2 As Point_Single, ByVal Length As Single) As Boolean
        If CSng(((Point1.X - point2.X) ^ 2 + (Point1.Y - point2.Y) ^ 2 + (Point1.Z - point2.Z) ^ 2) ^ 0.5) > Length Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Subdivides triangles in place until no edge is longer than Tolerance. Every triangle with at
    ''' least one long edge is replaced by two to four triangles built from midpoints of its long
    ''' edges. The children are appended at the end of Tris and are checked again later in the same
    ''' loop, so repeated halving continues until every edge passes. nCells is kept equal to
    ''' Tris.Count and returned through ByRef.
    ''' </summary>
    Public Sub SplitTris(ByRef nCells As Integer, ByRef Tris As List(Of Triangle), ByVal Tolerance As Single, ByRef Points3D As Dictionary(Of Single, Dictionary(Of Single, Dictionary(Of Single, Point_Single))))
        Dim i As Integer = 0
        ' nCells grows as triangles are appended, so the loop also reaches the triangles added
        ' during the loop.
        Do While i < nCells
            Dim Tri As Triangle = Tris(i)
            ' Each flag marks an edge that is strictly longer than Tolerance; the eight
            ' combinations of the three flags select the branch below.
            Dim long01 As Boolean = DistCompare(Tri.Tpoint(0), Tri.Tpoint(1), Tolerance)
            Dim long12 As Boolean = DistCompare(Tri.Tpoint(1), Tri.Tpoint(2), Tolerance)
            Dim long20 As Boolean = DistCompare(Tri.Tpoint(2), Tri.Tpoint(0), Tolerance)
            ' Example with Tolerance 1 and vertices (0,0,0), (1.5,0,0), (0,0.5,0): edge 01 is 1.5,
            ' edge 12 is about 1.58 and edge 20 is 0.5. That takes the long01, long12, not long20
            ' branch, with midpoints (0.75,0,0) and (0.75,0.25,0).
            If long01 Then
                If long12 Then
                    If long20 Then
                        ' Midpoints go through AddGet_Point, so a neighbouring triangle that
                        ' splits the same edge gets the same Point_Single and the mesh stays
                        ' connected. The sum of the two coordinates is the same whichever end
                        ' comes first.
                        Dim p01 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(1).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(1).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(1).Z) / 2, Points3D)
                        Dim p12 As Point_Single = AddGet_Point((Tri.Tpoint(1).X + Tri.Tpoint(2).X) / 2, (Tri.Tpoint(1).Y + Tri.Tpoint(2).Y) / 2, (Tri.Tpoint(1).Z + Tri.Tpoint(2).Z) / 2, Points3D)
                        Dim p02 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(2).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(2).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(2).Z) / 2, Points3D)
                        ' All three edges are long: a centre triangle and three corner triangles,
                        ' four in all, each inheriting the parent normal.
                        Tris.Add(New Triangle(p01, p12, p02, Tri.NormX, Tri.NormY, Tri.NormZ))
                        Tris.Add(New Triangle(p01, Tri.Tpoint(1), p12, Tri.NormX, Tri.NormY, Tri.NormZ))
                        Tris.Add(New Triangle(p01, p02, Tri.Tpoint(0), Tri.NormX, Tri.NormY, Tri.NormZ))
                        Tris.Add(New Triangle(p12, Tri.Tpoint(2), p02, Tri.NormX, Tri.NormY, Tri.NormZ))
                        ' Four added minus the parent removed below gives a net of three.
                        nCells += 3
                    Else
                        ' Edges 01 and 12 are long and 20 is not: two midpoints and three
                        ' children, so the net gain is two.
                        Dim p01 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(1).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(1).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(1).Z) / 2, Points3D)
                        Dim p12 As Point_Single = AddGet_Point((Tri.Tpoint(1).X + Tri.Tpoint(2).X) / 2, (Tri.Tpoint(1).Y + Tri.Tpoint(2).Y) / 2, (Tri.Tpoint(1).Z + Tri.Tpoint(2).Z) / 2, Points3D)
                        Tris.Add(New Triangle(p01, Tri.Tpoint(1), p12, Tri.NormX, Tri.NormY, Tri.NormZ))
                        Tris.Add(New Triangle(p01, p12, Tri.Tpoint(0), Tri.NormX, Tri.NormY, Tri.NormZ))
                        Tris.Add(New Triangle(p12, Tri.Tpoint(2), Tri.Tpoint(0), Tri.NormX, Tri.NormY, Tri.NormZ))
                        nCells += 2
                    End If
                ElseIf long20 Then
                    Dim p01 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(1).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(1).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(1).Z) / 2, Points3D)
                    Dim p02 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(2).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(2).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(2).Z) / 2, Points3D)
                    Tris.Add(New Triangle(p01, p02, Tri.Tpoint(0), Tri.NormX, Tri.NormY, Tri.NormZ))
                    Tris.Add(New Triangle(p01, Tri.Tpoint(2), p02, Tri.NormX, Tri.NormY, Tri.NormZ))
                    Tris.Add(New Triangle(p01, Tri.Tpoint(1), Tri.Tpoint(2), Tri.NormX, Tri.NormY, Tri.NormZ))
                    nCells += 2
                Else
                    ' Only edge 01 is long: a single midpoint halves the triangle into two.
                    Dim p01 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(1).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(1).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(1).Z) / 2, Points3D)
                    Tris.Add(New Triangle(p01, Tri.Tpoint(2), Tri.Tpoint(0), Tri.NormX, Tri.NormY, Tri.NormZ))
                    Tris.Add(New Triangle(p01, Tri.Tpoint(1), Tri.Tpoint(2), Tri.NormX, Tri.NormY, Tri.NormZ))
                    nCells += 1
                End If
            ElseIf long12 Then
                ' Edges 12 and 20 are long.
                If long20 Then
                    Dim p02 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(2).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(2).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(2).Z) / 2, Points3D)
                    Dim p12 As Point_Single = AddGet_Point((Tri.Tpoint(1).X + Tri.Tpoint(2).X) / 2, (Tri.Tpoint(1).Y + Tri.Tpoint(2).Y) / 2, (Tri.Tpoint(1).Z + Tri.Tpoint(2).Z) / 2, Points3D)
                    Tris.Add(New Triangle(p02, p12, Tri.Tpoint(2), Tri.NormX, Tri.NormY, Tri.NormZ))
                    Tris.Add(New Triangle(p02, Tri.Tpoint(1), p12, Tri.NormX, Tri.NormY, Tri.NormZ))
                    Tris.Add(New Triangle(p02, Tri.Tpoint(0), Tri.Tpoint(1), Tri.NormX, Tri.NormY, Tri.NormZ))
                    nCells += 2
                Else
                    ' Only edge 12 is long.
                    Dim p21 As Point_Single = AddGet_Point((Tri.Tpoint(2).X + Tri.Tpoint(1).X) / 2, (Tri.Tpoint(2).Y + Tri.Tpoint(1).Y) / 2, (Tri.Tpoint(2).Z + Tri.Tpoint(1).Z) / 2, Points3D)
                    Tris.Add(New Triangle(p21, Tri.Tpoint(2), Tri.Tpoint(0), Tri.NormX, Tri.NormY, Tri.NormZ))
                    Tris.Add(New Triangle(p21, Tri.Tpoint(0), Tri.Tpoint(1), Tri.NormX, Tri.NormY, Tri.NormZ))
                    nCells += 1
                End If
            ElseIf long20 Then
                Dim p02 As Point_Single = AddGet_Point((Tri.Tpoint(0).X + Tri.Tpoint(2).X) / 2, (Tri.Tpoint(0).Y + Tri.Tpoint(2).Y) / 2, (Tri.Tpoint(0).Z + Tri.Tpoint(2).Z) / 2, Points3D)
                Tris.Add(New Triangle(p02, Tri.Tpoint(1), Tri.Tpoint(2), Tri.NormX, Tri.NormY, Tri.NormZ))
                Tris.Add(New Triangle(p02, Tri.Tpoint(0), Tri.Tpoint(1), Tri.NormX, Tri.NormY, Tri.NormZ))
                nCells += 1
            Else
                ' No long edge: keep the triangle and move to the next index. This is the only
                ' place i advances.
                i += 1
                Continue Do
            End If
            ' Removing the parent shifts the next triangle into slot i, so i is not incremented.
            ' The children were appended at the end and are reached later.
            Tris.RemoveAt(i)
        Loop
    End Sub
    ''' <summary>
    ''' Redraws the result as flat faces for the shadow and sketch regions. With 2D solver data, the
    ''' 2D element faces are drawn together with the region boundary faces not already covered by a
    ''' 2D face; without it, all six boundary sides of every region are drawn.
    ''' </summary>
    Public Sub drawresultquads()
        frmDraw3D.OGLControl.SelectionMode("SOLID")
        ' Hides and deletes existing objects so that only this result view remains.
        frmDraw3D.OGLControl.HideAll()
        frmDraw3D.OGLControl.DeleteObjects()

        Dim rgAll As New List(Of Region) 'in the mesh, include shadow blocks and sketch blocks
        ' The list created on the line above is replaced by this call's result.
        rgAll = getShadowBlocksFor3DResult()

        Dim lstEltResFaces As New List(Of Results.ResultEltFace)
        ' s2dInfo is present only when 2D elements exist; it selects the branch.
        If Not eresult.s2dInfo Is Nothing Then
            'meshing with 2D solver. Only draw the result elements as a list of solid 2d element was generated
            Dim pt1Resfaces As Dictionary(Of String, Results.ResultEltFace) = New Dictionary(Of String, Results.ResultEltFace)

            'get the elts that shouldn't be drawn. in shadow
            Dim inShadow(,,) As Boolean
            ' Upper bounds one past each mesh coordinate array's length, so the neighbour checks
            ' at i + 1, j + 1 and k + 1 below stay within the array for indices up to the array
            ' lengths.
            ReDim inShadow(eresult.xmsh.Length + 1, _
                           eresult.ymsh.Length + 1, _
                           eresult.zmsh.Length + 1)

            ' Marks every mesh cell that lies inside a shadow region.
            For Each r As Region In rgAll
                Dim x1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.X1, EMod.MeshProperties.KeyPntsX)
                Dim x2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.X2, EMod.MeshProperties.KeyPntsX)

                Dim y1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Y1, EMod.MeshProperties.KeyPntsY)
                Dim y2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Y2, EMod.MeshProperties.KeyPntsY)

                Dim z1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Z1, EMod.MeshProperties.KeyPntsZ)
                Dim z2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Z2, EMod.MeshProperties.KeyPntsZ)

                ' Cells between two key points run from the first key's FirstMeshEltIndex + 1 to
                ' the second key's FirstMeshEltIndex. For example, FirstMeshEltIndex 4 and 7 mark
                ' cells 5, 6 and 7.
                For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                    For j As Integer = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                        For k As Integer = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                            inShadow(i, j, k) = True
                        Next
                    Next
                Next
            Next
            ' Turns each visible 2D element into one flat face, keyed by its six coordinates so
            ' that region faces at the same place can be skipped later.
            For Each s2delt As Solid2dElt In eresult.s2dInfo.Sol2dsElts
                Dim Key As String = ""
                ' Elements whose solid is hidden produce no face.
                If Not s2delt.inpBlk.blk.Solid.Hidden Then
                    Dim eltcol As System.Drawing.Color
                    Dim resElt As S2DEltResult
                    ' An X-direction element is a face at x1fm(i), spanning cells j-1 to j in Y
                    ' and k-1 to k in Z.
                    If s2delt.dir = Direction2DEnum.TwoDX Then
                        ' The face is skipped only when the cells on both sides of it lie in
                        ' shadow; if either side is open, it is drawn.
                        If Not inShadow(s2delt.i, s2delt.j, s2delt.k) OrElse _
                            Not inShadow(s2delt.i + 1, s2delt.j, s2delt.k) Then

                            ' The key repeats the fixed coordinate, matching the "x x y1 y2 z1 z2"
                            ' layout used by GetResEltFacesOfRegion2D, so identical faces can
                            ' collide there.
                            Key = eresult.x1fm(s2delt.i) & " " & _
                                  eresult.x1fm(s2delt.i) & " " & _
                                  eresult.x2fm(s2delt.j - 1) & " " & _
                                  eresult.x2fm(s2delt.j) & " " & _
                                  eresult.x3fm(s2delt.k - 1) & " " & _
                                  eresult.x3fm(s2delt.k)

                            resElt = s2delt.sResult
                            eltcol = eresult.getEltColor(s2delt.sResult)
                            ' Dictionary.Add throws if two elements produce the same key. The face
                            ' is flagged as 2D and carries the 2D result so that
                            ' UpdateResFacesColors can recolour it.
                            pt1Resfaces.Add(Key, New Results.ResultEltFace( _
                                eresult.x1fm(s2delt.i), _
                                eresult.x1fm(s2delt.i), _
                                eresult.x2fm(s2delt.j - 1), _
                                eresult.x2fm(s2delt.j), _
                                eresult.x3fm(s2delt.k - 1), _
                                eresult.x3fm(s2delt.k), eltcol, Results.ResultEltFace.NormalDirection.X1, True, Nothing, resElt))
                        End If
                    ElseIf s2delt.dir = Direction2DEnum.TwoDY Then
                        ' Y-direction element: a face at x2fm(j), drawn unless the cells at j and
                        ' j + 1 are both in shadow.
                        If Not inShadow(s2delt.i, s2delt.j, s2delt.k) OrElse _
                                 Not inShadow(s2delt.i, s2delt.j + 1, s2delt.k) Then

                            Key = eresult.x1fm(s2delt.i - 1) & " " & _
                                 eresult.x1fm(s2delt.i) & " " & _
                                 eresult.x2fm(s2delt.j) & " " & _
                                 eresult.x2fm(s2delt.j) & " " & _
                                 eresult.x3fm(s2delt.k - 1) & " " & _
                                 eresult.x3fm(s2delt.k)

                            resElt = s2delt.sResult
                            eltcol = eresult.getEltColor(s2delt.sResult)
                            pt1Resfaces.Add(Key, New Results.ResultEltFace( _
                                eresult.x1fm(s2delt.i - 1), _
                                eresult.x1fm(s2delt.i), _
                                eresult.x2fm(s2delt.j), _
                                eresult.x2fm(s2delt.j), _
                                eresult.x3fm(s2delt.k - 1), _
                                eresult.x3fm(s2delt.k), eltcol, Results.ResultEltFace.NormalDirection.Y1, True, Nothing, resElt))
                        End If
                    Else
                        ' Z-direction element: a face at x3fm(k), drawn unless the cells at k and
                        ' k + 1 are both in shadow.
                        If Not inShadow(s2delt.i, s2delt.j, s2delt.k) OrElse _
                              Not inShadow(s2delt.i, s2delt.j, s2delt.k + 1) Then

                            Key = eresult.x1fm(s2delt.i - 1) & " " & _
                                 eresult.x1fm(s2delt.i) & " " & _
                                 eresult.x2fm(s2delt.j - 1) & " " & _
                                 eresult.x2fm(s2delt.j) & " " & _
                                 eresult.x3fm(s2delt.k) & " " & _
                                 eresult.x3fm(s2delt.k)

                            resElt = s2delt.sResult
                            eltcol = eresult.getEltColor(s2delt.sResult)
                            pt1Resfaces.Add(Key, New Results.ResultEltFace( _
                                eresult.x1fm(s2delt.i - 1), _
                                eresult.x1fm(s2delt.i), _
                                eresult.x2fm(s2delt.j - 1), _
                                eresult.x2fm(s2delt.j), _
                                eresult.x3fm(s2delt.k), _
                                eresult.x3fm(s2delt.k), eltcol, Results.ResultEltFace.NormalDirection.Z1, True, Nothing, resElt))
                        End If
                    End If

                End If
            Next

            ' Region boundary faces are added after the 2D faces, so a 2D face keeps its entry
            ' when a region face has the same key text.
            For Each r As Region In rgAll
                Dim x1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.X1, EMod.MeshProperties.KeyPntsX)
                Dim y1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Y1, EMod.MeshProperties.KeyPntsY)
                Dim z1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Z1, EMod.MeshProperties.KeyPntsZ)

                Dim x2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.X2, EMod.MeshProperties.KeyPntsX)
                Dim y2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Y2, EMod.MeshProperties.KeyPntsY)
                Dim z2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Z2, EMod.MeshProperties.KeyPntsZ)
                ' pt1Resfaces is extended in place; existing keys are left unchanged.
                GetResEltFacesOfRegion2D(x1Key, y1Key, z1Key, x2Key, y2Key, z2Key, pt1Resfaces)
            Next

            ' The combined face list is drawn below in dictionary enumeration order.
            lstEltResFaces.AddRange(pt1Resfaces.Values)
        Else
            'no 2d mesher. draw all the result elements of the shadow region in 3D
            For Each r As Region In rgAll


                ' Each region corner is converted to the key point at that location on the mesh
                ' key-point lists, whose FirstMeshEltIndex gives the cell range.
                Dim x1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.X1, EMod.MeshProperties.KeyPntsX)
                Dim y1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Y1, EMod.MeshProperties.KeyPntsY)
                Dim z1Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Z1, EMod.MeshProperties.KeyPntsZ)

                Dim x2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.X2, EMod.MeshProperties.KeyPntsX)
                Dim y2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Y2, EMod.MeshProperties.KeyPntsY)
                Dim z2Key As Key = GlbDefinition.User.getKeyPtOfLocation(r.Z2, EMod.MeshProperties.KeyPntsZ)
                ' Faces are not merged here, so adjacent regions can each add a face on their
                ' shared side.
                Dim lstResEltFace As List(Of Results.ResultEltFace) = GetResEltFacesOfRegion(x1Key, y1Key, z1Key, x2Key, y2Key, z2Key)
                lstEltResFaces.AddRange(lstResEltFace)

            Next
        End If
        ' Draws faces from either branch, including an empty list.
        Call DrawResFacesIn3D(lstEltResFaces)

        frmDraw3D.OGLControl.RefreshOGL()

        If MDI3D.SurfaceRadioButton.Checked Then
            'default cursor selection mode to face
            frmDraw3D.OGLControl.SelectionMode("FACE")
        End If
    End Sub
    ''' <summary>
    ''' Rewrites each face's stored colour from its element, using the 2D result for 2D faces and
    ''' the 3D element otherwise, so cached faces pick up the current colouring before being drawn
    ''' again.
    ''' </summary>
    Public Sub UpdateResFacesColors(ByVal resFaces As List(Of Results.ResultEltFace))
        For Each rfe As Results.ResultEltFace In resFaces
            If rfe.is2D Then
                Dim eltcol As System.Drawing.Color = eresult.getEltColor(rfe.elt2D)
                rfe.col = eltcol
            Else
                Dim elt As Results.ElementResult = rfe.elt
                Dim eltcol As System.Drawing.Color = eresult.getEltColor(elt)
                rfe.col = eltcol
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unpacks the faces into parallel arrays of one slot per face and sends them to MakeMesh. Each
    ''' face is a box from (X1,Y1,Z1) to (X2,Y2,Z2) with one pair of bounds equal, plus a colour and
    ''' a normal direction code.
    ''' </summary>
    Public Sub DrawResFacesIn3D(ByVal resFaces As List(Of Results.ResultEltFace))
        Dim ptNum As Integer = resFaces.Count
        ' The upper bound ptNum - 1 gives exactly ptNum slots; an empty list gives zero-length
        ' arrays.
        Dim x1(ptNum - 1) As Single
        Dim x2(ptNum - 1) As Single
        Dim y1(ptNum - 1) As Single
        Dim y2(ptNum - 1) As Single
        Dim z1(ptNum - 1) As Single
        Dim z2(ptNum - 1) As Single
        Dim colR(ptNum - 1) As Integer
        Dim colG(ptNum - 1) As Integer
        Dim colb(ptNum - 1) As Integer
        Dim norm(ptNum - 1) As Integer
        ' Index j is shared by all ten arrays, so entry j in each describes the same face.
        For j As Integer = 0 To resFaces.Count - 1
            Dim res As Results.ResultEltFace = resFaces(j)
            x1(j) = res.X1
            x2(j) = res.X2
            y1(j) = res.Y1
            y2(j) = res.Y2
            z1(j) = res.Z1
            z2(j) = res.Z2
            colR(j) = res.col.R
            colG(j) = res.col.G
            colb(j) = res.col.B
            norm(j) = res.Normal
        Next
        ' ptNum tells the control how many entries of each array to read.
        frmDraw3D.OGLControl.MakeMesh(ptNum, x1, y1, z1, x2, y2, z2, colR, colG, colb, norm)
    End Sub

    ''' <summary>
    ''' Returns the outer faces of the cell block between two key-point corners, one face per
    ''' boundary cell on each of the six sides, coloured with the current element colour. Faces are
    ''' not deduplicated: a cell on an edge of the block contributes one face for each side it
    ''' touches.
    ''' </summary>
    Public Function GetResEltFacesOfRegion(ByVal x1Key As Key, ByVal y1Key As Key, ByVal z1Key As Key, _
                                         ByVal x2Key As Key, ByVal y2Key As Key, ByVal z2Key As Key) As List(Of Results.ResultEltFace)

        Dim lstResEltFace As New List(Of Results.ResultEltFace)

        Dim j As Integer
        Dim k As Integer
        ' Low-X side: only the first cell column inside the block, at FirstMeshEltIndex + 1, which
        ' gives a face at that element's X1.
        For i As Integer = x1Key.FirstMeshEltIndex + 1 To x1Key.FirstMeshEltIndex + 1
            For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X1, elt.y1, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.X1, False, elt, Nothing)
                    lstResEltFace.Add(oneEltResFace)
                Next
            Next
        Next

        ' High-X side: the last column inside, at x2Key's FirstMeshEltIndex, which gives a face at
        ' its X2. For example, FirstMeshEltIndex 4 and 7 give faces from column 5 and column 7.
        For i As Integer = x2Key.FirstMeshEltIndex To x2Key.FirstMeshEltIndex
            For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    Dim oneEltResFace As New Results.ResultEltFace(elt.X2, elt.X2, elt.y1, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.X2, False, elt, Nothing)
                    lstResEltFace.Add(oneEltResFace)
                Next
            Next
        Next

        ' Low-Y side, covering the full X and Z range of the block.
        For j = y1Key.FirstMeshEltIndex + 1 To y1Key.FirstMeshEltIndex + 1
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y1, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.Y1, False, elt, Nothing)
                    lstResEltFace.Add(oneEltResFace)
                Next
            Next
        Next

        ' High-Y side, at the last row inside.
        For j = y2Key.FirstMeshEltIndex To y2Key.FirstMeshEltIndex
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y2, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.Y2, False, elt, Nothing)
                    lstResEltFace.Add(oneEltResFace)
                Next
            Next
        Next


        ' Low-Z side, covering the full X and Y range.
        For k = z1Key.FirstMeshEltIndex + 1 To z1Key.FirstMeshEltIndex + 1
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y2, elt.z1, elt.z1, col, Results.ResultEltFace.NormalDirection.Z1, False, elt, Nothing)
                    lstResEltFace.Add(oneEltResFace)
                Next
            Next
        Next

        ' High-Z side, at the last layer inside.
        For k = z2Key.FirstMeshEltIndex To z2Key.FirstMeshEltIndex
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y2, elt.z2, elt.z2, col, Results.ResultEltFace.NormalDirection.Z2, False, elt, Nothing)
                    lstResEltFace.Add(oneEltResFace)
                Next
            Next
        Next

        ' The order is X1, X2, Y1, Y2, Z1, Z2, with each side in loop order.
        Return lstResEltFace
    End Function
    ''' <summary>
    ''' Adds the same six boundary sides as GetResEltFacesOfRegion to a caller's dictionary, keyed
    ''' by six space-separated coordinates. A face is added only when its key is absent, so entries
    ''' already present are kept and faces shared with earlier regions are not repeated.
    ''' </summary>
    Public Sub GetResEltFacesOfRegion2D(ByVal x1Key As Key, ByVal y1Key As Key, ByVal z1Key As Key, _
                                         ByVal x2Key As Key, ByVal y2Key As Key, ByVal z2Key As Key, ByRef lstEltResFaces As Dictionary(Of String, Results.ResultEltFace))

        Dim key As String

        Dim j As Integer
        Dim k As Integer

        For i As Integer = x1Key.FirstMeshEltIndex + 1 To x1Key.FirstMeshEltIndex + 1
            For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X1 & " " & elt.y1 & " " & elt.y2 & " " & elt.z1 & " " & elt.z2

                    ' The ContainsKey check keeps Add from throwing on a repeated key and leaves
                    ' an earlier face (for example a 2D face from drawresultquads) unchanged.
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X1, elt.y1, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.X1, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If

                Next
            Next
        Next

        ' High-X side, at x2Key's FirstMeshEltIndex.
        For i As Integer = x2Key.FirstMeshEltIndex To x2Key.FirstMeshEltIndex
            For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X2 & " " & elt.X2 & " " & elt.y1 & " " & elt.y2 & " " & elt.z1 & " " & elt.z2

                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X2, elt.X2, elt.y1, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.X2, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

        For j = y1Key.FirstMeshEltIndex + 1 To y1Key.FirstMeshEltIndex + 1
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y1 & " " & elt.y1 & " " & elt.z1 & " " & elt.z2
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y1, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.Y1, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

        For j = y2Key.FirstMeshEltIndex To y2Key.FirstMeshEltIndex
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y2 & " " & elt.y2 & " " & elt.z1 & " " & elt.z2
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y2, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.Y2, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next


        For k = z1Key.FirstMeshEltIndex + 1 To z1Key.FirstMeshEltIndex + 1
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y1 & " " & elt.y2 & " " & elt.z1 & " " & elt.z1
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y2, elt.z1, elt.z1, col, Results.ResultEltFace.NormalDirection.Z1, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

        For k = z2Key.FirstMeshEltIndex To z2Key.FirstMeshEltIndex
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y1 & " " & elt.y2 & " " & elt.z2 & " " & elt.z2
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y2, elt.z2, elt.z2, col, Results.ResultEltFace.NormalDirection.Z2, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Builds a fresh dictionary of the six boundary sides of the block between two key points,
    ''' keyed by face coordinates, with a face added only when its key is absent.
    ''' </summary>
    Public Function GetResEltFacesOf2D(ByVal x1Key As Key, ByVal y1Key As Key, ByVal z1Key As Key, _
                                         ByVal x2Key As Key, ByVal y2Key As Key, ByVal z2Key As Key) As Dictionary(Of String, Results.ResultEltFace)

        ' This dictionary is new on each call, so only faces from this one block are deduplicated.
        Dim lstEltResFaces As New Dictionary(Of String, Results.ResultEltFace)
        Dim key As String
        Dim j As Integer
        Dim k As Integer

        For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
            For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                Next
            Next
        Next
        ' Low-X side, at the first column inside the block.
        For i As Integer = x1Key.FirstMeshEltIndex + 1 To x1Key.FirstMeshEltIndex + 1
            For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & elt.X1 & elt.y1 & elt.y2 & elt.z1 & elt.z2

                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X1, elt.y1, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.X1, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If

                Next
            Next
        Next

        For i As Integer = x2Key.FirstMeshEltIndex To x2Key.FirstMeshEltIndex
            For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X2 & " " & elt.X2 & " " & elt.y1 & " " & elt.y2 & " " & elt.z1 & " " & elt.z2

                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X2, elt.X2, elt.y1, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.X2, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

        For j = y1Key.FirstMeshEltIndex + 1 To y1Key.FirstMeshEltIndex + 1
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y1 & " " & elt.y1 & " " & elt.z1 & " " & elt.z2
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y1, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.Y1, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

        For j = y2Key.FirstMeshEltIndex To y2Key.FirstMeshEltIndex
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For k = z1Key.FirstMeshEltIndex + 1 To z2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y2 & " " & elt.y2 & " " & elt.z1 & " " & elt.z2
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y2, elt.y2, elt.z1, elt.z2, col, Results.ResultEltFace.NormalDirection.Y2, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next


        For k = z1Key.FirstMeshEltIndex + 1 To z1Key.FirstMeshEltIndex + 1
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y1 & " " & elt.y2 & " " & elt.z1 & " " & elt.z1
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y2, elt.z1, elt.z1, col, Results.ResultEltFace.NormalDirection.Z1, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

        For k = z2Key.FirstMeshEltIndex To z2Key.FirstMeshEltIndex
            For i As Integer = x1Key.FirstMeshEltIndex + 1 To x2Key.FirstMeshEltIndex
                For j = y1Key.FirstMeshEltIndex + 1 To y2Key.FirstMeshEltIndex
                    Dim elt As Results.ElementResult = eresult.ResultElts(i, j, k)
                    Dim col As System.Drawing.Color = eresult.getEltColor(elt)
                    key = elt.X1 & " " & elt.X2 & " " & elt.y1 & " " & elt.y2 & " " & elt.z2 & " " & elt.z2
                    If Not lstEltResFaces.ContainsKey(key) Then
                        Dim oneEltResFace As New Results.ResultEltFace(elt.X1, elt.X2, elt.y1, elt.y2, elt.z2, elt.z2, col, Results.ResultEltFace.NormalDirection.Z2, False, elt, Nothing)
                        lstEltResFaces.Add(key, oneEltResFace)
                    End If
                Next
            Next
        Next

        Return lstEltResFaces
    End Function
    ''' <summary>
    ''' Pairs each point with the surface element of sol whose midpoint is nearest, returning one
    ''' element per point in the same order as points, and prints how long the nearest search took.
    ''' </summary>
    Public Function GetSolidPointResultElements(ByVal sol As Solid, ByVal points As List(Of Point_Single)) As List(Of Results.ElementResult)
        Dim lstResElts As New List(Of Results.ElementResult)
        ' Element midpoints are copied into Point_Single objects in the same order as the
        ' elements, so a position in one list is the same position in the other.
        Dim lstElts As List(Of Results.ElementResult) = eresult.getSurfaceElements(sol)
        Dim lstResultPoints As New List(Of Point_Single)
        Dim lstResEltsPoints As New List(Of Point_Single)

        For i As Integer = 0 To lstElts.Count - 1
            lstResEltsPoints.Add(New Point_Single(lstElts(i).Xmid, lstElts(i).Ymid, lstElts(i).Zmid))
        Next

        ' Times only the nearest-point search, which compares every point with every midpoint.
        Dim startTime As DateTime = Now

        ' Each result is one of the objects in lstResEltsPoints, not a copy, which the IndexOf
        ' below relies on.
        For Each point As Point_Single In points
            Dim closestResultPnt As Point_Single = Nothing
            closestResultPnt = GetClosestResPtToPoint(point, lstResEltsPoints)
            lstResultPoints.Add(closestResultPnt)
        Next

        GlbDefinition.User.printTimeEllapsed("Time to GetClosestResElts", Now, startTime)

        ' Point_Single does not override Equals, so IndexOf matches by reference and returns the
        ' position of that exact midpoint object, which is also the position of its element.
        For i As Integer = 0 To lstResultPoints.Count - 1
            lstResElts.Add(lstElts(lstResEltsPoints.IndexOf(lstResultPoints(i))))
        Next

        Return lstResElts
    End Function
    ''' <summary>
    ''' Same pairing as GetSolidPointResultElements but against a given element list and without
    ''' timing. The result has one element per point, in point order, which DrawSTLResults uses to
    ''' colour vertex m.
    ''' </summary>
    Public Function GetPointResultElements(ByVal sourceResultElts As List(Of Results.ElementResult), ByVal points As List(Of Point_Single)) As List(Of Results.ElementResult)
        Dim lstResElts As New List(Of Results.ElementResult)

        Dim lstResultPoints As New List(Of Point_Single)
        Dim lstResEltsPoints As New List(Of Point_Single)

        ' Midpoint m belongs to element m.
        For i As Integer = 0 To sourceResultElts.Count - 1
            lstResEltsPoints.Add(New Point_Single(sourceResultElts(i).Xmid, sourceResultElts(i).Ymid, sourceResultElts(i).Zmid))
        Next

        ' Costs points multiplied by elements distance evaluations for each solid.
        For Each point As Point_Single In points
            Dim closestResultPnt As Point_Single = Nothing
            closestResultPnt = GetClosestResPtToPoint(point, lstResEltsPoints)
            lstResultPoints.Add(closestResultPnt)
        Next

        ' Reference matching through IndexOf maps each chosen midpoint back to its element; two
        ' elements with equal midpoints are still told apart.
        For i As Integer = 0 To lstResultPoints.Count - 1
            lstResElts.Add(sourceResultElts(lstResEltsPoints.IndexOf(lstResultPoints(i))))
        Next

        Return lstResElts
    End Function
    ''' <summary>
    ''' Linear scan for the candidate at the smallest distance given by GlbDefinition.User.dist. The
    ''' strict comparison keeps the earliest of equally near candidates, and an empty list returns
    ''' Nothing.
    ''' </summary>
    Public Function GetClosestResPtToPoint(ByVal pt As Point_Single, ByVal eltPts As List(Of Point_Single)) As Point_Single
        Dim closestpt As Point_Single = Nothing
        Dim currentClDist As Double = Double.MaxValue
        For Each e As Point_Single In eltPts
            Dim dist As Double = GlbDefinition.User.dist(pt.X, pt.Y, pt.Z, e.X, e.Y, e.Z)
            ' Double.MaxValue as the starting value lets the first candidate win whenever its
            ' distance is below that value.
            If dist < currentClDist Then
                currentClDist = dist
                closestpt = e
            End If
        Next
        Return closestpt
    End Function
    ''' <summary>
    ''' Linear scan over elements, keeping the one for which GlbDefinition.User.dist, given the
    ''' three coordinate differences to the element midpoint, returns the smallest value. Ties keep
    ''' the earliest element, and an empty list returns Nothing.
    ''' </summary>
    Public Function GetClosestResEltToPoint(ByVal pt As Point_Single, ByVal elts As List(Of Results.ElementResult)) As Results.ElementResult
        Dim closestElt As Results.ElementResult = Nothing
        Dim currentClDist As Double = Double.MaxValue
        For Each e As Results.ElementResult In elts
            ' This call passes three differences, not two points; the three-argument overload of
            ' dist is used.
            Dim dist As Double = GlbDefinition.User.dist((pt.X - e.Xmid), (pt.Y - e.Ymid), (pt.Z - e.Zmid))
            If dist < currentClDist Then
                currentClDist = dist
                closestElt = e
            End If
        Next
        Return closestElt
    End Function
    ''' <summary>
    ''' Returns the single Point_Single for an exact (x, y, z) triple, creating it on first request.
    ''' Repeated calls with bit-identical coordinates give the same object, which is how triangle
    ''' corners and split midpoints become shared vertices. Coordinates that differ by any amount
    ''' give separate points.
    ''' </summary>
    Public Function AddGet_Point(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByRef Points3D As Dictionary(Of Single, Dictionary(Of Single, Dictionary(Of Single, Point_Single)))) As Point_Single
        Dim dicY As Dictionary(Of Single, Dictionary(Of Single, Point_Single))
        ' The nested levels are created as needed. For example, adding (1,2,3) to an empty map
        ' creates the entries for 1, then 2, then 3.
        If Points3D.ContainsKey(x) Then
            dicY = Points3D(x)
        Else
            dicY = New Dictionary(Of Single, Dictionary(Of Single, Point_Single))
            Points3D.Add(x, dicY)
        End If

        Dim dicZ As Dictionary(Of Single, Point_Single)
        If dicY.ContainsKey(y) Then
            dicZ = dicY(y)
        Else
            dicZ = New Dictionary(Of Single, Point_Single)
            dicY.Add(y, dicZ)
        End If

        ' A new point starts with index 0; CalcSTLResults assigns the real index after splitting.
        If Not dicZ.ContainsKey(z) Then
            dicZ.Add(z, New Point_Single(x, y, z))
            Return dicZ(z)
        Else
            Return dicZ(z)
        End If
    End Function
End Module
