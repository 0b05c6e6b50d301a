' Stand-in for OGLshell, the 3D viewer and CAD import/export class built over the OpenCASCADE kernel (a mixed-mode
' C++/CLI assembly that no package registry serves and Mono cannot load). It holds only the members ElectroFlo calls
' (IE/OGLControl, IE/formDraw3D, GlbUtilityE.7, GlbMsh.2) and lets that code run: there is no CAD kernel and no
' renderer here, so the 3D pane stays blank, nothing is ever selected, and CAD translation (import of BREP, CSFDB,
' STEP and IGES; export, including ExportSTL) returns False, which the callers report as a file that cannot be read or
' written. The background colour is kept, so the colour dialog opens on it.
Public Class OGLshell

    Private BGColR, BGColG, BGColB As Integer

    ' Set-up: there is no graphic device to attach to, so the initialisation always succeeds.
    Public Function InitViewer(ByVal hWnd As IntPtr) As Boolean
        Return True
    End Function
    Public Sub InitOCCViewer()
    End Sub
    Public Sub SetAISContext(ByVal other As OGLshell)
    End Sub

    ' CAD import and export: no CAD kernel is available here.
    Public Function ImportBrep(ByVal fileName As String) As Boolean
        Return False
    End Function
    Public Function TranslateModel(ByVal fileName As String, ByVal format As Integer, ByVal isImport As Boolean) As Boolean
        Return False
    End Function
    Public Function ExportSTL(ByVal name As String, ByVal iStart As Integer) As Boolean
        Return False
    End Function

    ' View.
    Public Sub RedrawView()
    End Sub
    Public Sub UpdateView()
    End Sub
    Public Sub UpdateCurrentViewer()
    End Sub
    Public Sub SetDegenerateModeOn()
    End Sub
    Public Sub SetDegenerateModeOff()
    End Sub
    Public Sub WindowFitAll(ByVal xMin As Integer, ByVal yMin As Integer, ByVal xMax As Integer, ByVal yMax As Integer)
    End Sub
    Public Sub Place(ByVal x As Integer, ByVal y As Integer, ByVal zoomFactor As Single)
    End Sub
    Public Sub Zoom(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
    End Sub
    Public Sub Pan(ByVal dx As Integer, ByVal dy As Integer)
    End Sub
    Public Sub StartRotation(ByVal x As Integer, ByVal y As Integer)
    End Sub
    Public Sub Rotation(ByVal x As Integer, ByVal y As Integer)
    End Sub
    Public Sub MoveTo(ByVal x As Integer, ByVal y As Integer)
    End Sub
    Public Sub ZoomAllView()
    End Sub
    Public Sub FrontView()
    End Sub
    Public Sub BackView()
    End Sub
    Public Sub TopView()
    End Sub
    Public Sub BottomView()
    End Sub
    Public Sub LeftView()
    End Sub
    Public Sub RightView()
    End Sub
    Public Sub AxoView()
    End Sub
    Public Sub Reset()
    End Sub
    Public Function Scale() As Single
        Return 1
    End Function

    ' Selection: the selection strings are space-separated object names; nothing is shown, so none is picked.
    Public Function [Select](ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As String
        Return ""
    End Function
    Public Function ShiftSelect(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As String
        Return ""
    End Function
    Public Function SelectObj() As String
        Return ""
    End Function
    Public Function ShiftSelectObj() As String
        Return ""
    End Function
    Public Function IsObjectSelected() As Boolean
        Return False
    End Function
    Public Function numSelected() As Integer
        Return 0
    End Function
    Public Sub SelectionMode(ByVal mode As String)
    End Sub
    Public Sub UnSelectAllObjects()
    End Sub
    Public Sub SelectObject(ByVal name As String, ByVal dimension As Integer, ByVal selected As Integer)
    End Sub

    ' Display: -1 is "no display mode", which leaves the caller's menu items as they are.
    Public Function DisplayMode() As Integer
        Return -1
    End Function
    Public Sub SetDisplayMode(ByVal mode As Integer)
    End Sub
    Public Sub SetTransparency(ByVal transparency As Integer)
    End Sub
    Public Function GetObjColR() As Integer
        Return 0
    End Function
    Public Function GetObjColG() As Integer
        Return 0
    End Function
    Public Function GetObjColB() As Integer
        Return 0
    End Function
    Public Function GetBGColR() As Integer
        Return BGColR
    End Function
    Public Function GetBGColG() As Integer
        Return BGColG
    End Function
    Public Function GetBGColB() As Integer
        Return BGColB
    End Function
    Public Sub SetBackgroundColor(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
        BGColR = r : BGColG = g : BGColB = b
    End Sub

    ' Geometry: kind 1 is a line and 2 a surface (MakeShape); the object group is 3 (3D), 2 (2D) or 1 (link).
    Public Sub MakeBox(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal dx As Single, ByVal dy As Single, ByVal dz As Single,
                       ByVal r As Integer, ByVal g As Integer, ByVal b As Integer, ByVal shaded As Integer, ByVal transparency As Single, ByVal show As Integer, ByVal name As String)
    End Sub
    Public Sub MakeShape(ByVal kind As Integer, ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single,
                         ByVal r As Integer, ByVal g As Integer, ByVal b As Integer, ByVal shaded As Integer, ByVal transparency As Single, ByVal show As Integer, ByVal name As String)
    End Sub
    Public Sub MakeMesh(ByVal numElts As Integer, ByVal x1s As Single(), ByVal y1s As Single(), ByVal z1s As Single(), ByVal x2s As Single(), ByVal y2s As Single(), ByVal z2s As Single(),
                        ByVal rc As Integer(), ByVal gc As Integer(), ByVal bc As Integer(), ByVal normals As Integer())
    End Sub
    Public Sub MakeMeshTri(ByVal numElts As Integer, ByVal numPnts As Integer, ByVal xs As Single(), ByVal ys As Single(), ByVal zs As Single(),
                           ByVal tri1 As Integer(), ByVal tri2 As Integer(), ByVal tri3 As Integer(), ByVal rc As Integer(), ByVal gc As Integer(), ByVal bc As Integer(),
                           ByVal nx As Single(), ByVal ny As Single(), ByVal nz As Single())
    End Sub
    Public Sub HideObject(ByVal name As String, ByVal group As Integer)
    End Sub
    Public Sub HideObjects()
    End Sub
    Public Sub HideSelected()
    End Sub
    Public Sub ColorObject(ByVal name As String, ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByVal group As Integer)
    End Sub
    Public Sub DrawObject(ByVal name As String, ByVal group As Integer)
    End Sub
    Public Sub DrawAll()
    End Sub
    Public Sub DeleteObject(ByVal name As String, ByVal group As Integer)
    End Sub
    Public Sub DeleteAllObjects()
    End Sub
    Public Sub DisplayCAD(ByVal index As Integer)
    End Sub

End Class
