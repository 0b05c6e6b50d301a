' Loads super elements from a text file, groups them by material ID in a dictionary created on
' first access, and draws each one as a solid box in the 3D view. ReadSElt_File clears the
' dictionary before filling it through addSElt, so each load replaces the previous set. DrawSElts
' reads box corners from the current mesh face coordinates at draw time.
Partial Friend Module GlbMsh

#Region "Properties"
#Region "Super Elements"
    Public Sub ReadSElt_File(fileName As String)
        dicMatSuperElts.Clear()

        Dim strs = System.IO.File.ReadAllLines(fileName)
        For i As Integer = 0 To strs.Length - 1
            Dim line = strs(i)

            ' Only lines beginning with "Sele #" are records: column 4 is the material ID and
            ' columns 6 to 11 are the cell index bounds, converted implicitly from text; a record
            ' with fewer than 12 columns throws.
            If Not line.StartsWith("Sele #") Then Continue For

            Dim cols = line.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

            Dim selt As New SuperElement(cols(6), cols(7), cols(8), cols(9), cols(10), cols(11))
            Dim matID As Integer = cols(4)
            addSElt(selt, matID)
        Next
    End Sub

    Private dicMatSuperElts_ As Dictionary(Of Integer, List(Of SuperElement))
    Public Property dicMatSuperElts As Dictionary(Of Integer, List(Of SuperElement))
        Get
            ' Created on first access, so callers never see Nothing here.
            If dicMatSuperElts_ Is Nothing Then
                dicMatSuperElts_ = New Dictionary(Of Integer, List(Of SuperElement))
            End If
            Return dicMatSuperElts_
        End Get
        Set(value As Dictionary(Of Integer, List(Of SuperElement)))
            dicMatSuperElts_ = value
        End Set
    End Property
    Public Sub addSElt(selt As SuperElement, matID As Integer)
        Dim lstSElts As List(Of SuperElement)
        If Not dicMatSuperElts.ContainsKey(matID) Then
            lstSElts = New List(Of SuperElement)
            dicMatSuperElts.Add(matID, lstSElts)
        Else
            lstSElts = dicMatSuperElts(matID)
        End If
        lstSElts.Add(selt)
    End Sub
    Public Sub DrawSElts()
        Dim cnt = 0
        GlbFormDeclaration.frmDraw3D.OGLControl.DeleteObjects()
        GlbFormDeclaration.frmDraw3D.OGLControl.SelectionMode("SOLID")
        For Each lstSE In dicMatSuperElts.Values
            For Each se In lstSE
                GlbFormDeclaration.frmDraw3D.OGLControl.makebox(se.X1, se.Y1, se.Z1, se.X2, se.Y2, se.Z2, se.Color.R, se.Color.G, se.Color.B, True, False, True, se.ToString)
                cnt += 1
            Next
        Next
        ' DrawAll runs only when at least one box was added, but the view is zoomed and face
        ' selection restored either way.
        If cnt > 0 Then GlbFormDeclaration.frmDraw3D.OGLControl.DrawAll()

        GlbFormDeclaration.frmDraw3D.OGLControl.View.ZoomAllView()
        If MDI3D.SurfaceRadioButton.Checked Then
            GlbFormDeclaration.frmDraw3D.OGLControl.SelectionMode("FACE")
        End If
    End Sub
#End Region

#End Region
End Module
