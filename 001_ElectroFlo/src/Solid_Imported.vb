' Mirrors an imported solid's component blocks across a plane normal to one axis, given by a
' direction and a coordinate in the frame Coord_. With Copies = 0 each existing block is reflected
' in place. Otherwise a new Solid_Imported is created and receives a reflected copy of every
' block, with boundary conditions copied when CopyBCs_ is set. The direction is first turned into
' a global axis, and each block's user corners are reflected and reordered before being stored.
Partial Module GlbGeom
    Partial Public Class Solid_Imported
        Inherits Solid
        Public Sub Mirror(ByVal Copies As Integer, _
                          ByVal idirect As Byte, _
                          ByVal mirV As Double, _
                          ByVal Overwrite_ As Boolean, _
                          ByVal Coord_ As GlbBlk.CoordFrame, _
                          Optional ByVal CopyBCs_ As Boolean = False, _
                          Optional ByVal newPrtName As String = "", _
                          Optional ByVal newAsmName As String = "")
            Dim BLK As New GlbBlk.Block
            Dim imirDirGlbl As Byte = GlbDefinition.User.getGlobalRotationOrMirrorDirection(idirect, Coord_)
            ' mirV fills all three leading arguments and sits in the input slot of the global axis
            ' (1 first, 2 second, anything else third), so whichever of them the call assigns ends
            ' up in mirV.
            If imirDirGlbl = 1 Then
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, mirV, 0, 0)
            ElseIf imirDirGlbl = 2 Then
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, mirV, 0)
            Else
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, 0, mirV)
            End If

            Dim X1, X2 As Double
            Dim Y1, Y2 As Double
            Dim Z1, Z2 As Double

            ' Only zero means in place; any other value, negative included, yields a single new
            ' solid.
            If Copies = 0 Then
                For Each BLK In Components.Values
                    BLK.Mirror_Surfaces_Of_Block(BLK, imirDirGlbl)
                    X1 = BLK.X1user : Y1 = BLK.Y1user : Z1 = BLK.Z1user
                    X2 = BLK.X2user : Y2 = BLK.Y2user : Z2 = BLK.Z2user
                    Call GlbDefinition.User.Mirror_Point(imirDirGlbl, X1, Y1, Z1, mirV)
                    Call GlbDefinition.User.Mirror_Point(imirDirGlbl, X2, Y2, Z2, mirV)
                    ' Reflecting about x = 10 turns X1 = 2 and X2 = 5 into 18 and 15, which
                    ' reverses the pair, so FixLeftRight runs before the values are stored.
                    Call GlbDefinition.User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                    BLK.setGlobalBlockDimensions(X1, X2, Y1, Y2, Z1, Z2, True)
                Next
            Else
                Dim newPrtName2 As String = ""
                Dim newAsmName2 As String = ""
                ' An explicit part name also takes newAsmName as given, even if it is empty;
                ' otherwise the copy goes into this solid's own part and assembly.
                If newPrtName <> "" Then
                    newPrtName2 = newPrtName
                    newAsmName2 = newAsmName
                Else
                    newPrtName2 = Me.PartPtr.Name
                    newAsmName2 = Me.PartPtr.AssemblyPtr.Name
                End If
                Dim SLD As New Solid_Imported
                SLD.Create_solid_helper(Name & "_" & GlbDefinition.User.getNextNameIndexDict(Name & "_", GlbModelE.EMod.Solids_Dict), _
                                        Coord, mat.Name, newPrtName2, GlbDefinition.User.getColorName(Me.Color), _
                                        newAsmName2, Me.Include, Me.Hidden, 0, 0, 0, Overwrite_, "", "", False)
                ' Solid-level BCs are copied before any blocks exist on the copy.
                If CopyBCs_ Then
                    CopySolidBCs(Me, SLD)
                End If
                For Each BLK In Components.Values
                    X1 = BLK.X1user : Y1 = BLK.Y1user : Z1 = BLK.Z1user
                    X2 = BLK.X2user : Y2 = BLK.Y2user : Z2 = BLK.Z2user
                    Call GlbDefinition.User.Mirror_Point(imirDirGlbl, X1, Y1, Z1, mirV)
                    Call GlbDefinition.User.Mirror_Point(imirDirGlbl, X2, Y2, Z2, mirV)
                    Call GlbDefinition.User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)

                    Dim newBLK As New GlbBlk.Block
                    newBLK.create_block(SLD.Name, BLK.ID, X1, Y1, Z1, X2, Y2, Z2, BLK.CutOut, _
                                        "Global", "", BLK.direction2D, BLK.thickness, True)
                    ' The copy's surfaces are mirrored only on this path, right after its BCs
                    ' arrive from the source block.
                    If CopyBCs_ Then
                        CopyBlockAndSurfaceBCs(BLK, newBLK)
                        newBLK.Mirror_Surfaces_Of_Block(newBLK, imirDirGlbl)
                    End If
                Next
            End If
        End Sub
    End Class
End Module
