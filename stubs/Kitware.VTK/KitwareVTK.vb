' Stand-in for Kitware.VTK, the managed wrapper over the native VTK library, which no package registry serves.
' It holds only the classes and members ElectroFlo calls (GlbResultsE.ReadVTKResults, Results3D), and does their
' real work in managed code: vtkXMLRectilinearGridReader reads an ASCII VTK XML RectilinearGrid file (.vtr) into its
' X/Y/Z coordinates and named cell arrays, and vtkSTLReader reads an ASCII STL file into points and triangles.
' Ids and counts are Long, as VTK's vtkIdType is in the wrapper.
Imports System.Globalization
Imports System.IO
Imports System.Xml

Namespace Kitware.VTK

    ''' <summary>A named array of tuples, each of NumberOfComponents values.</summary>
    Public Class vtkDataArray
        Friend Name As String
        Friend NumberOfComponents As Integer = 1
        Friend Values As Double() = New Double() {}

        Public Function GetName() As String
            Return Name
        End Function

        ''' <summary>The last value index, so an array of 11 single values gives 10.</summary>
        Public Function GetMaxId() As Long
            Return Values.Length - 1
        End Function

        Public Function GetComponent(ByVal tupleIdx As Long, ByVal comp As Integer) As Double
            Return Values(CInt(tupleIdx * NumberOfComponents + comp))
        End Function

        ''' <summary>Minimum and maximum of the first component.</summary>
        Public Function GetRange() As Double()
            Dim range As Double() = {Double.MaxValue, Double.MinValue}
            For i As Integer = 0 To Values.Length - 1 Step NumberOfComponents
                range(0) = Math.Min(range(0), Values(i))
                range(1) = Math.Max(range(1), Values(i))
            Next
            Return range
        End Function
    End Class

    ''' <summary>The cell arrays of a data set, in file order.</summary>
    Public Class vtkCellData
        Friend Arrays As New List(Of vtkDataArray)

        Public Function GetArray(ByVal index As Integer) As vtkDataArray
            Return Arrays(index)
        End Function
    End Class

    Public Class vtkDataSet
        Friend CellData As New vtkCellData

        Public Function GetCellData() As vtkCellData
            Return CellData
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    ''' <summary>A grid given by its cell-face coordinates along X, Y and Z.</summary>
    Public Class vtkRectilinearGrid
        Inherits vtkDataSet
        Friend XCoordinates, YCoordinates, ZCoordinates As vtkDataArray

        Public Function GetXCoordinates() As vtkDataArray
            Return XCoordinates
        End Function

        Public Function GetYCoordinates() As vtkDataArray
            Return YCoordinates
        End Function

        Public Function GetZCoordinates() As vtkDataArray
            Return ZCoordinates
        End Function
    End Class

    ''' <summary>Reads the ASCII form of a VTK XML RectilinearGrid file (its first Piece).</summary>
    Public Class vtkXMLRectilinearGridReader
        Private FileName As String
        Private Output As vtkRectilinearGrid

        Public Sub SetFileName(ByVal name As String)
            FileName = name
        End Sub

        Public Sub Update()
            Dim doc As New XmlDocument
            doc.Load(FileName)
            Dim piece As XmlNode = doc.SelectSingleNode("/VTKFile/RectilinearGrid/Piece")
            Dim coords As XmlNodeList = piece.SelectNodes("Coordinates/DataArray")
            Output = New vtkRectilinearGrid
            Output.XCoordinates = ReadArray(coords(0))
            Output.YCoordinates = ReadArray(coords(1))
            Output.ZCoordinates = ReadArray(coords(2))
            For Each node As XmlNode In piece.SelectNodes("CellData/DataArray")
                Output.CellData.Arrays.Add(ReadArray(node))
            Next
        End Sub

        Private Function ReadArray(ByVal node As XmlElement) As vtkDataArray
            If node.GetAttribute("format") <> "ascii" Then Throw New NotSupportedException("Only ascii DataArrays can be read here: " & node.GetAttribute("Name"))
            Dim arr As New vtkDataArray
            arr.Name = node.GetAttribute("Name")
            If node.HasAttribute("NumberOfComponents") Then arr.NumberOfComponents = CInt(node.GetAttribute("NumberOfComponents"))
            arr.Values = node.InnerText.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) Double.Parse(s, CultureInfo.InvariantCulture)).ToArray()
            Return arr
        End Function

        Public Function GetOutput() As vtkRectilinearGrid
            Return Output
        End Function

        Public Function GetOutputAsDataSet() As vtkDataSet
            Return Output
        End Function

        Public Function GetNumberOfCellArrays() As Integer
            Return Output.CellData.Arrays.Count
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    ''' <summary>A list of point ids, filled by vtkPolyData.GetCellPoints.</summary>
    Public Class vtkIdList
        Friend Ids As New List(Of Long)

        Public Function GetId(ByVal i As Long) As Long
            Return Ids(CInt(i))
        End Function
    End Class

    ''' <summary>Points and triangles (each triangle holds three point ids).</summary>
    Public Class vtkPolyData
        Friend Points As New List(Of Double())
        Friend Triangles As New List(Of Long())

        Public Function GetNumberOfCells() As Long
            Return Triangles.Count
        End Function

        Public Function GetNumberOfPoints() As Long
            Return Points.Count
        End Function

        Public Sub GetCellPoints(ByVal cellId As Long, ByVal ptIds As vtkIdList)
            ptIds.Ids.Clear()
            ptIds.Ids.AddRange(Triangles(CInt(cellId)))
        End Sub

        Public Function GetPoint(ByVal id As Long) As Double()
            Return Points(CInt(id))
        End Function
    End Class

    ''' <summary>Reads an ASCII STL file: every three "vertex x y z" lines make one triangle.</summary>
    Public Class vtkSTLReader
        Private FileName As String
        Private Output As New vtkPolyData

        Public Sub SetFileName(ByVal name As String)
            FileName = name
        End Sub

        Public Sub Update()
            Output = New vtkPolyData
            For Each line As String In File.ReadLines(FileName)
                Dim words As String() = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If words.Length = 4 AndAlso words(0).ToLower() = "vertex" Then
                    Output.Points.Add(New Double() {Double.Parse(words(1), CultureInfo.InvariantCulture), Double.Parse(words(2), CultureInfo.InvariantCulture), Double.Parse(words(3), CultureInfo.InvariantCulture)})
                    Dim n As Integer = Output.Points.Count
                    If n Mod 3 = 0 Then Output.Triangles.Add(New Long() {n - 3, n - 2, n - 1})
                End If
            Next
        End Sub

        Public Function GetOutput() As vtkPolyData
            Return Output
        End Function
    End Class

End Namespace
