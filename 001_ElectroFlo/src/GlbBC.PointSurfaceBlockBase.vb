Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbBlk

Partial Module GlbBC

    Partial Public MustInherit Class BCwPtSurfBlk

        ''' <summary>
        ''' Values travel as numbers in commands (GType_). Old temperature commands give 1 for a
        ''' surface and 2 for a solid or block (BCTemp.getGTypeForOldTemp).
        ''' </summary>
        Public Enum PtSrfBlkTypeEnum
            Point = 0
            Region_1D = 3
            Region_2D = 1
            Region_3D = 2
            default_keyless = 4
        End Enum

        ''' <summary>
        ''' Values of PlaneSW: No = tied to geometry, Yes = own coordinates.
        ''' </summary>
        Public Enum PlaneSwEnum As Byte
            No = 0
            Yes = 1
        End Enum

        Protected Sub setBCPtSrfBkValues(ByVal Name_ As String, ByVal Include_ As String, ByVal PlaneSW_ As String, ByVal GType_ As String)
            setBCValues(Name_, Include_)
            Me.PlaneSW = CType(PlaneSW_, Byte)
            Me.GeomType = CType(CInt(GType_), PtSrfBlkTypeEnum)
        End Sub

        Protected Sub check_BCwPtSrfBk_parameters(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                                                  ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                                                  ByVal dataSW_ As String, ByVal FunctsTablesstr As String, _
                                                  ByVal Include_ As String, ByVal PlaneSW_ As String)
            If User.errorCheckInput Then
                check_BC_parameters(Name_, dataSW_, Include_)
                If Not IsNumeric(PlaneSW_) OrElse (PlaneSW_ <> "0" And PlaneSW_ <> "1") Then Throw New Exception("Spec Region / Assoc. Geom flag is invalid")
                If CInt(PlaneSW_) = 1 Then check_XYZNumeric(X1_, Y1_, Z1_, X2_, Y2_, Z2_)
            End If
        End Sub

        ''' <summary>
        ''' PlaneSW 0: the list names solids ("Solid"), blocks ("Solid.ID") and block faces
        ''' ("Solid.ID.Dir"), kept in Solids, Blocks and Surfaces. PlaneSW 1: a point at X1, Y1, Z1
        ''' (X2..Z2 unused) or a region X1..Z2. setBCPtSrfBkValues must have set PlaneSW and
        ''' GeomType before.
        ''' </summary>
        Protected Sub setPlaneInfo(ByVal GListstr As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                                   ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal Direction_ As String)
            GListstr = GListstr.TrimStart("[")
            GListstr = GListstr.TrimEnd("]")
            ClearPtSrfBlkLinks()
            If Me.PlaneSW = PlaneSwEnum.No Then
                If X1Key IsNot Nothing Then ClearKeyPlanes()
                For Each tok As String In GListstr.Split(" ")
                    If tok = "" Then Continue For
                    Dim parts() As String = tok.Split(".")
                    If parts.Length = 1 Then
                        Dim sol As Solid = EMod.Solid_GetByName(parts(0))
                        If Not sol.BCList.Contains(Me) Then
                            Solids.Add(sol)
                            sol.BCList.Add(Me)
                        End If
                    ElseIf parts.Length = 2 Then
                        Dim blk As Block = User.getBlockFromName(tok)
                        If Not blk.BCList.Contains(Me) Then
                            Blocks.Add(blk)
                            blk.BCList.Add(Me)
                        End If
                    ElseIf parts.Length = 3 Then
                        Dim surf As Surface = User.getSurfFromName(tok)
                        If Not surf.BCList.Contains(Me) Then
                            Surfaces.Add(surf)
                            surf.BCList.Add(Me)
                        End If
                    Else
                        Throw New Exception("Invalid Geometry syntax (syntax = SolidName or SolidName.BlockNumber or SolidName.BlockNumber.SurfaceNumber)")
                    End If
                Next
            Else
                If Direction_ <> "" Then Me.Direction = CType(Direction_, PlnDirEnum)
                Dim X1, X2, Y1, Y2, Z1, Z2 As Double
                X1 = CDbl(X1_) : X2 = CDbl(X2_) : Y1 = CDbl(Y1_) : Y2 = CDbl(Y2_) : Z1 = CDbl(Z1_) : Z2 = CDbl(Z2_)
                Select Case Me.GeomType
                    Case PtSrfBlkTypeEnum.default_keyless
                        Me.X1 = X1 : Me.Y1 = Y1 : Me.Z1 = Z1
                    Case PtSrfBlkTypeEnum.Point
                        ' A point is a zero-size region, so its second corner is the point too.
                        setGlobalBCDimensions(X1, Y1, Z1, X1, Y1, Z1)
                    Case Else
                        User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                        setGlobalBCDimensions(X1, Y1, Z1, X2, Y2, Z2)
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Unlinks the condition from every solid, block and surface on both sides.
        ''' </summary>
        Protected Sub ClearPtSrfBlkLinks()
            For Each surf As Surface In Surfaces
                surf.BCList.Remove(Me)
            Next
            Surfaces.Clear()
            For Each blk As Block In Blocks
                blk.BCList.Remove(Me)
            Next
            Blocks.Clear()
            For Each sol As Solid In Solids
                sol.BCList.Remove(Me)
            Next
            Solids.Clear()
        End Sub

        ''' <summary>
        ''' The blocks the condition covers: the listed blocks and every block of the listed solids,
        ''' each once.
        ''' </summary>
        Public Function getAllBlocks() As List(Of Block)
            Dim lst As New List(Of Block)(Blocks)
            For Each sol As Solid In Solids
                For Each blk As Block In sol.Components.Values
                    If Not lst.Contains(blk) Then lst.Add(blk)
                Next
            Next
            Return lst
        End Function

        ''' <summary>
        ''' The faces the condition covers: the listed faces and all faces of getAllBlocks, each
        ''' once.
        ''' </summary>
        Public Function getAllSurfaces() As List(Of Surface)
            Dim lst As New List(Of Surface)(Surfaces)
            For Each blk As Block In getAllBlocks()
                For j As Integer = 1 To 6
                    If Not lst.Contains(blk.BSurfaces_array(j)) Then lst.Add(blk.BSurfaces_array(j))
                Next
            Next
            Return lst
        End Function

        ''' <summary>
        ''' The points of a point condition: its own point with PlaneSW 1, otherwise one point per
        ''' listed face and per block of getAllBlocks. With blnMeshPoint the point is the one the
        ''' mesh places in the face's or block's own material (getSurfacePointLocation,
        ''' getBlockPointLocation); otherwise it is the geometric centre (for drawing).
        ''' </summary>
        Public Function getAllPoints(Optional ByVal blnMeshPoint As Boolean = False) As List(Of Point_XYZ)
            Dim lst As New List(Of Point_XYZ)
            If Me.PlaneSW = PlaneSwEnum.Yes Then
                lst.Add(New Point_XYZ(Me.X1, Me.Y1, Me.Z1))
                Return lst
            End If
            Dim x, y, z As Double
            For Each surf As Surface In Surfaces
                If blnMeshPoint Then
                    surf.getSurfacePointLocation(surf, x, y, z)
                Else
                    x = (surf.X1 + surf.X2) / 2 : y = (surf.Y1 + surf.Y2) / 2 : z = (surf.Z1 + surf.Z2) / 2
                End If
                lst.Add(New Point_XYZ(x, y, z))
            Next
            For Each blk As Block In getAllBlocks()
                If blnMeshPoint Then
                    blk.getBlockPointLocation(blk, x, y, z)
                Else
                    blk.getBlockCenterLocation(blk, x, y, z)
                End If
                lst.Add(New Point_XYZ(x, y, z))
            Next
            Return lst
        End Function

    End Class

End Module
