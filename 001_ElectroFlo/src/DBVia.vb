' Turns a via into serializable data: its part, assembly and material by name, its settings and
' resistances, a list of points and a list of exception entries. DBViaPoint keeps coordinates with
' an integer id, and DBViaExc keeps one exception's range and resistances; the Via constructor
' builds both. How the points are collected depends on whether the first application region is a
' surface.
Partial Public Module GlbXML
    Partial Public Class DBModel
        Partial Public Class DBVia


            <Serializable()>
            Public Class DBViaPoint
                Public id As Integer
                Public x As Double
                Public y As Double
                Public z As Double
                Public Sub New()
                End Sub
                Friend Sub New(ByVal pt As GlbGeom.Point_XYZ, ByVal id_ As Integer)
                    id = id_
                    x = pt.X
                    y = pt.Y
                    z = pt.Z
                End Sub
            End Class

            <Serializable()>
            Public Class DBViaExc
                Public cMin As Double
                Public cMax As Double
                Public elecRes As Single
                Public thermRes As Single
                Public Sub New()
                End Sub
                Friend Sub New(ByVal viae As GlbVia.Via.ViaExc)
                    cMin = viae.Cmin
                    cMax = viae.Cmax
                    elecRes = viae.ElecRes
                    thermRes = viae.ThermRes
                End Sub
            End Class
            Public name As String
            Public appReg1 As Byte 
            Public appReg2 As Byte 
            Public areaCS As Double
            Public asmName As String 
            Public direction As Byte 
            Public hidden As Boolean 
            Public include As Boolean 
            Public isolated As Boolean 
            Public matName As String 
            Public partName As String
            Public point2 As Double 
            Public thermRes As Single 
            Public elecRes As Single 
            Public surf1Name As String 
            Public surf2Name As String
            Public viPoints As List(Of DBViaPoint)
            Public viExcs As List(Of DBViaExc)

            Public Sub New()

            End Sub
            ''' <summary>
            ''' The via needs a part with an assembly and a material, since their names are read
            ''' without checks.
            ''' </summary>
            Friend Sub New(ByVal vi As GlbVia.Via)
                Me.appReg1 = vi.AppReg1
                Me.appReg2 = vi.AppReg2
                Me.areaCS = vi.Acs
                Me.asmName = vi.PartPtr.AssemblyPtr.Name
                Me.direction = vi.Dir
                Me.hidden = vi.Hidden
                Me.include = vi.Include
                Me.isolated = vi.Isolated
                Me.matName = vi.mat.Name
                Me.name = vi.Name
                Me.partName = vi.PartPtr.Name
                Me.point2 = vi.Cpt2

                Me.thermRes = vi.ThermRes
                Me.elecRes = vi.ElecRes
                viPoints = New List(Of DBViaPoint)
                ' For a surface start, every via point is stored with its index in vi.Points as
                ' id; IndexOf gives the first match, so a repeated point gets the id of its first
                ' occurrence.
                If vi.AppReg1 = GlbVia.ViaAREnum.Surface Then
                    Me.surf1Name = vi.Surface1.ToString
                    For Each pt In vi.Points
                        Dim dbPt = New DBViaPoint(pt, vi.Points.IndexOf(pt))
                        viPoints.Add(dbPt)
                    Next
                Else
                    ' Otherwise surf1Name is empty, and the via's single location from getXYZ is
                    ' stored as one point with id 0, so viPoints is never empty in this branch.
                    Me.surf1Name = ""
                    Dim x As Double = 0.0
                    Dim y As Double = 0.0
                    Dim z As Double = 0.0
                    vi.getXYZ(x, y, z)
                    viPoints.Add(New DBViaPoint(New GlbGeom.Point_XYZ(x, y, z), 0))
                End If
                ' The second end is handled independently of the first, so one end can name a
                ' surface while the other is empty.
                If vi.AppReg2 = GlbVia.ViaAREnum.Surface Then
                    Me.surf2Name = vi.Surface2.ToString
                Else
                    Me.surf2Name = ""
                End If
                viExcs = New List(Of DBViaExc)
                For Each viae In vi.lstExcs
                    Me.viExcs.Add(New DBViaExc(viae))
                Next
            End Sub
        End Class
    End Class
End Module
