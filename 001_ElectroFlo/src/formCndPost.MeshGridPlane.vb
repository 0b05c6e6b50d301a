' Marks the mesh cells lying on one face of an axis-aligned box by forcing their MeshGrid values
' negative. The direction picks which axis the face is normal to. Each box coordinate is turned
' into a mesh index with getMeshIJKOfLocation_new, using that axis's face array and cell count,
' and the result is shifted down by one. The two in-plane axes give an index range, and every cell
' in that rectangle on the fixed plane index is flipped.
Partial Public Class formCndPost
	Inherits ControlTemplate
	
	Private Sub setMeshGridWithPlane(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal z1 As Double, ByVal z2 As Double, ByVal dir As GlbGeom.PlnDirEnum)
		Dim i, j, k As Integer

		Dim i1, i2, j1, j2, k1, k2 As Integer
		
		' Only the first coordinate on the normal axis (x1, y1 or z1) places the plane, so x2, y2
		' or z2 is ignored there. A dir value outside these six cases marks nothing.
		Select Case dir
			Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
				' Neg faces pass True and Pos faces pass False. These are the same flags used
				' below for the lower and upper ends of each span.
				If dir = GlbGeom.PlnDirEnum.Xneg Then
                    i = GlbDefinition.User.getMeshIJKOfLocation_new(x1, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax, True) - 1
				Else
                    i = GlbDefinition.User.getMeshIJKOfLocation_new(x1, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax, False) - 1
				End If
				
                ' The span's lower end is looked up with True and its upper end with False, and
                ' both indices are inclusive in the loops.
                j1 = GlbDefinition.User.getMeshIJKOfLocation_new(y1, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax, True) - 1
                j2 = GlbDefinition.User.getMeshIJKOfLocation_new(y2, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax, False) - 1
				
                k1 = GlbDefinition.User.getMeshIJKOfLocation_new(z1, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax, True) - 1
                k2 = GlbDefinition.User.getMeshIJKOfLocation_new(z2, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax, False) - 1
				
				For j = j1 To j2
					For k = k1 To k2
                        ' Negating the absolute value makes marking repeatable and keeps the
                        ' magnitude. For example, 5 and -5 both become -5, and a zero cell keeps
                        ' the value zero.
                        MeshGrid(i, j, k) = -System.Math.Abs(MeshGrid(i, j, k))
					Next k
				Next j
				
			Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
				If dir = GlbGeom.PlnDirEnum.Yneg Then
                    j = GlbDefinition.User.getMeshIJKOfLocation_new(y1, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax, True) - 1
				Else
                    j = GlbDefinition.User.getMeshIJKOfLocation_new(y1, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax, False) - 1
				End If
				
                i1 = GlbDefinition.User.getMeshIJKOfLocation_new(x1, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax, True) - 1
                i2 = GlbDefinition.User.getMeshIJKOfLocation_new(x2, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax, False) - 1
				
                k1 = GlbDefinition.User.getMeshIJKOfLocation_new(z1, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax, True) - 1
                k2 = GlbDefinition.User.getMeshIJKOfLocation_new(z2, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax, False) - 1
				
				For i = i1 To i2
					For k = k1 To k2
                        MeshGrid(i, j, k) = -System.Math.Abs(MeshGrid(i, j, k))
					Next k
				Next i
				
			Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
				If dir = GlbGeom.PlnDirEnum.Zneg Then
                    k = GlbDefinition.User.getMeshIJKOfLocation_new(z1, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax, True) - 1
				Else
                    k = GlbDefinition.User.getMeshIJKOfLocation_new(z1, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax, False) - 1
				End If
				
                i1 = GlbDefinition.User.getMeshIJKOfLocation_new(x1, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax, True) - 1
                i2 = GlbDefinition.User.getMeshIJKOfLocation_new(x2, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax, False) - 1
				
                j1 = GlbDefinition.User.getMeshIJKOfLocation_new(y1, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax, True) - 1
                j2 = GlbDefinition.User.getMeshIJKOfLocation_new(y2, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax, False) - 1
				
				' These are warnings only. If a range is inverted, the loops below run zero times
				' and nothing is marked, as also happens silently in the X and Y cases.
				If j1 > j2 Then GlbDefinition.User.PrintWarn("j1 > j2")
				If i1 > i2 Then GlbDefinition.User.PrintWarn("i1 > i2")
				
				For i = i1 To i2
					For j = j1 To j2
                        MeshGrid(i, j, k) = -System.Math.Abs(MeshGrid(i, j, k))
					Next j
				Next i
				
		End Select
	End Sub
End Class
