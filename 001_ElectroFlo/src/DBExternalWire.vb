' Captures an external wire boundary condition as plain public fields for XML storage. The
' constructor that takes an ExternalWire copies its name, flags, plane and direction settings, box
' coordinates and terminal data field by field. Only when the wire's PlaneSW equals PlaneSwEnum.No
' does it also record the wire's surfaces, blocks and solids, and it stores them by name rather
' than by reference.
Imports System.Xml.Serialization

Partial Public Module GlbXML
    Public Enum ImportType
        All = 0
        Part = 1
        Assembly = 2
    End Enum
    Partial Public Class DBModel
        <Serializable()> _
         Public Class DBExternalWire
            Public ambient As Single
            Public current As Single 'amps/wire
            Public MakeCurrentBC As Boolean
            Public term_type As Short
            Public Crimp_flag As Boolean
            Public Data_file As String
            Public term_area_inp As Double
            Public cont_res As Double
            Public name As String
            ''' <summary>
            ''' Enum values such as direction, planeSW and geomType are kept as their Byte numbers,
            ''' so the stored numbers depend on those enum definitions staying the same.
            ''' </summary>
            Public direction As Byte 'GlbEwire.EWireSWDirENum
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte 'GlbFence.FenceSWPlnENUM
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public geomType As Byte 'GlbEwire.EwCategoryENum

            ''' <summary>
            ''' These three lists stay Nothing unless the wire's PlaneSW is No, so code reading a
            ''' stored wire must check for Nothing before iterating them.
            ''' </summary>
            Public surfNames As List(Of String)
            Public blkNames As List(Of String)
            Public solNames As List(Of String)


            Public Sub New()
            End Sub

            Friend Sub New(ByVal extWire As BCExternalWire.ExternalWire)
                Dim ex = extWire
                Me.name = ex.Name
                Me.direction = ex.Direction
                Me.hidden = ex.Hidden
                Me.include = ex.Include
                Me.planeSW = ex.PlaneSW
                Me.x1 = ex.X1
                Me.x2 = ex.X2
                Me.y1 = ex.Y1
                Me.y2 = ex.Y2
                Me.z1 = ex.Z1
                Me.z2 = ex.Z2
                Me.geomType = ex.GeomType
                Me.ambient = ex.ambient
                Me.current = ex.current
                Me.MakeCurrentBC = ex.MakeCurrBC
                Me.term_type = ex.term_type
                Me.Crimp_flag = ex.Crimp_flag
                Me.Data_file = ex.Data_file
                Me.term_area_inp = ex.term_area_inp
                Me.cont_res = ex.cont_res
                If ex.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                    surfNames = New List(Of String)
                    blkNames = New List(Of String)
                    solNames = New List(Of String)
                    ' Surfaces and blocks are stored through ToString while solids use Name; a
                    ' reader has to resolve each kind the same way to find the object again.
                    For Each surf In ex.Surfaces
                        surfNames.Add(surf.ToString)
                    Next
                    For Each blk In ex.Blocks
                        blkNames.Add(blk.ToString)
                    Next
                    For Each sol In ex.Solids
                        solNames.Add(sol.Name)
                    Next
                End If
                ex = Nothing

            End Sub
        End Class
    End Class
End Module
