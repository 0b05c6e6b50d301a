' Builds and rebuilds the wall blocks of a box-shaped enclosure solid, and provides its public
' create, delete and modify commands. Create_Enclosure stores the parameters; set_enclosure_blocks
' then clears the enclosure's components and adds six walls. In 3D each wall is a slab of
' EncThick_ inside the box; in 2D each wall is a zero-width face that carries the thickness
' separately. modify_enclosure_coords validates and stores new bounds, and modify_enclosure_blocks
' finds the existing walls by comparing them with the old box midpoints and resizes them in place.
' Each command wraps its model changes between User.incMultiFuncLevel and decMultiFuncLevel,
' redraws the geometry and logs a replayable command string.
Option Explicit On
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbEnumsProps
Imports Kitware.VTK
Imports System.Math

Partial Module GlbGeom


#Region "Helper Classes"

    Partial Public Class Enclosure
        Inherits Solid_Basic

#Region "Members"
#End Region

#Region "Helpers"

        ''' <summary>
        ''' Replaces every component of the named enclosure with six wall blocks built from the
        ''' string bounds, after Create_Enclosure has stored the parameters. The second argument of
        ''' each create_block call numbers the walls: 0 x-min, 1 y-min, 2 z-min, 3 x-max, 4 y-max, 5
        ''' z-max. Each 3D wall spans the full extent of the other two axes, so neighbouring walls
        ''' overlap along the box edges.
        ''' </summary>
        Private Sub set_enclosure_blocks(ByVal Name_ As String _
                                     , ByVal X1_ As String _
                                     , ByVal Y1_ As String _
                                     , ByVal Z1_ As String _
                                     , ByVal X2_ As String _
                                     , ByVal Y2_ As String _
                                     , ByVal Z2_ As String _
                                     , ByVal Coord_ As String _
                                     , ByVal EncThick_ As String)
            ' If no enclosure has this name, encl is Nothing and the Components access below
            ' throws NullReferenceException.
            Dim encl As Enclosure = EMod.Solid_GetByName(Name_)

            '   DELETE ALL BLOCKS
            If (encl.Components.Count > 0) Then
                ' The blocks are first copied into a separate list because deleting a block may
                ' alter encl.Components, and changing a collection during its own For Each raises
                ' an exception.
                Dim temp_list2 As New List(Of Block)
                For Each v2 As Block In encl.Components.Values
                    temp_list2.Add(v2)
                Next
                For i2 As Integer = temp_list2.Count - 1 To 0 Step -1
                    temp_list2(i2).Delete()
                Next
            End If

            ' The wall shape follows this object's is2D value. In the 2D branch each wall has zero
            ' extent across its face, and the axis number and EncThick_ are passed where the 3D
            ' branch passes "0", "0".
            If is2D = False Then
                Dim xMinY1Z1 As New Block
                ' Worked example with X1 = "0", X2 = "10" and EncThick_ = "1": this x-min wall
                ' runs from X 0 to 1 over the whole Y1..Y2 and Z1..Z2 range. CSng turns the
                ' strings into Single values for the addition.
                xMinY1Z1.create_block(Name_ _
                                , 0 _
                                , X1_ _
                                , Y1_ _
                                , Z1_ _
                                , CSng(X1_) + CSng(EncThick_) _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , "0" _
                                , "0" _
                                , True _
                                )

                Dim xMaxY1Z1 As New Block
                ' Mirror of the x-min wall at the upper face. With X2 = "10" and EncThick_ = "1"
                ' it spans X 9 to 10.
                xMaxY1Z1.create_block(Name_ _
                                , 3 _
                                , CSng(X2_) - CSng(EncThick_) _
                                , Y1_ _
                                , Z1_ _
                                , X2_ _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , "0" _
                                , "0" _
                                , True _
                                )

                Dim xY1MinZ1 As New Block
                ' The y-min wall runs from Y1 to Y1 + EncThick_ and covers the full X and Z range.
                xY1MinZ1.create_block(Name_ _
                                , 1 _
                                , X1_ _
                                , Y1_ _
                                , Z1_ _
                                , X2_ _
                                , CSng(Y1_) + CSng(EncThick_) _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , "0" _
                                , "0" _
                                , True _
                                )

                Dim xY2MinZ1 As New Block
                ' The y-max wall runs from Y2 - EncThick_ to Y2.
                xY2MinZ1.create_block(Name_ _
                                , 4 _
                                , X1_ _
                                , CSng(Y2_) - CSng(EncThick_) _
                                , Z1_ _
                                , X2_ _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , "0" _
                                , "0" _
                                , True _
                                )
                Dim xY1Z1MinX As New Block
                ' The z-min wall runs from Z1 to Z1 + EncThick_ and covers the full X and Y range.
                xY1Z1MinX.create_block(Name_ _
                                , 2 _
                                , X1_ _
                                , Y1_ _
                                , Z1_ _
                                , X2_ _
                                , Y2_ _
                                , CSng(Z1_) + CSng(EncThick_) _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , "0" _
                                , "0" _
                                , True _
                                )

                Dim xY2Z1MinX As New Block
                ' The z-max wall runs from Z2 - EncThick_ to Z2.
                xY2Z1MinX.create_block(Name_ _
                                , 5 _
                                , X1_ _
                                , Y1_ _
                                , CSng(Z2_) - CSng(EncThick_) _
                                , X2_ _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , "0" _
                                , "0" _
                                , True _
                                )
            Else
                '   X-Dir Faces
                Dim xMinY1Z1 As New Block
                ' Both X bounds are X1, so this block is a flat face at the lower X bound. The 1
                ' marks the X axis, matching the TwoDX direction and thickness that
                ' modify_enclosure_blocks later gives this wall.
                xMinY1Z1.create_block(Name_ _
                                , 0 _
                                , X1_ _
                                , Y1_ _
                                , Z1_ _
                                , X1_ _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , 1 _
                                , EncThick_ _
                                , True _
                                )

                Dim xMaxY1Z1 As New Block
                ' Flat face at the upper X bound, X2 to X2.
                xMaxY1Z1.create_block(Name_ _
                                , 3 _
                                , X2_ _
                                , Y1_ _
                                , Z1_ _
                                , X2_ _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , 1 _
                                , EncThick_ _
                                , True _
                                )
                '   Y-Dir Faces
                Dim xY1MinZ1 As New Block
                ' The Y faces pass 2 as their axis number, with Y1 as both Y bounds here and Y2 as
                ' both in the next block.
                xY1MinZ1.create_block(Name_ _
                                , 1 _
                                , X1_ _
                                , Y1_ _
                                , Z1_ _
                                , X2_ _
                                , Y1_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , 2 _
                                , EncThick_ _
                                , True _
                                )

                Dim xY2MinZ1 As New Block
                xY2MinZ1.create_block(Name_ _
                                , 4 _
                                , X1_ _
                                , Y2_ _
                                , Z1_ _
                                , X2_ _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , 2 _
                                , EncThick_ _
                                , True _
                                )

                '   Z-Dir Faces
                Dim xY1Z1MinX As New Block
                ' The Z faces pass 3 as their axis number, with Z1 as both Z bounds here and Z2 as
                ' both in the next block.
                xY1Z1MinX.create_block(Name_ _
                                , 2 _
                                , X1_ _
                                , Y1_ _
                                , Z1_ _
                                , X2_ _
                                , Y2_ _
                                , Z1_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , 3 _
                                , EncThick_ _
                                , True _
                                )

                Dim xY2Z1MinX As New Block
                xY2Z1MinX.create_block(Name_ _
                                , 5 _
                                , X1_ _
                                , Y1_ _
                                , Z2_ _
                                , X2_ _
                                , Y2_ _
                                , Z2_ _
                                , "False" _
                                , Coord_ _
                                , "" _
                                , 3 _
                                , EncThick_ _
                                , True _
                                )

            End If
        End Sub

        ''' <summary>
        ''' Resizes the existing walls of the named enclosure in place to new bounds, using the
        ''' midpoints of the old bounds to recognise them. Each component goes into at most one wall
        ''' slot, and only the first component that matches a slot is kept. Components that match no
        ''' slot, and slots that find no component, are left as they are, so walls are never added
        ''' or removed here.
        ''' </summary>
        Private Sub modify_enclosure_blocks(ByVal Name_ As String _
                                            , ByVal X1_ As String _
                                            , ByVal Y1_ As String _
                                            , ByVal Z1_ As String _
                                            , ByVal X2_ As String _
                                            , ByVal Y2_ As String _
                                            , ByVal Z2_ As String _
                                            , ByVal Coord_ As String _
                                            , ByVal EncThick_ As String _
                                            , ByVal midX As Double _
                                            , ByVal midY As Double _
                                            , ByVal midZ As Double _
                                            , ByVal is2d_ As String _
                                                )

            Dim encl As Enclosure = EMod.Solid_GetByName(Name_)

            ' Initially, we do not know if coords have changed.
            ' Primary one or Secondary one ( Automatic updating of Aux blocks)
            Dim FoundXMinSy1z1 As Boolean = False
            Dim FoundXMaxSy1z1 As Boolean = False

            Dim FoundY1MinSxz1 As Boolean = False
            Dim FoundY2MinSxz1 As Boolean = False

            Dim FoundZ1Minsxy2 As Boolean = False
            Dim FoundZ2Minsxy2 As Boolean = False

            ' Each reference stays Nothing until its matching Found flag turns True, and the flags
            ' are what guard every later use.
            Dim X_MIN_F As Block = Nothing
            Dim X_MAX_F As Block = Nothing
            Dim Y_MIN_F As Block = Nothing
            Dim Y_MAX_F As Block = Nothing
            Dim Z_MIN_F As Block = Nothing
            Dim Z_MAX_F As Block = Nothing

            '   firstly find X_MIN_F
            If encl.Components.Count > 0 Then
                Dim temp_list As New List(Of Block)
                For Each v As Block In encl.Components.Values
                    temp_list.Add(v)
                Next

                ' The tests run in a fixed order, X then Y then Z, and the first true test decides
                ' the slot. Example: for an old box from 0 to 10 on every axis with thickness 1,
                ' all midpoints are 5. The x-min wall has X2 = 1 <= 5 and goes to X_MIN_F. The
                ' y-min wall has X1 = 0 and X2 = 10, so both X tests fail, and its Y2 = 1 <= 5
                ' places it in Y_MIN_F. Zero-width 2D faces sort the same way.
                For Each CmptBlock As Block In temp_list
                    ' X_MIN_F
                    If CmptBlock.X2 <= midX Then
                        ' A later block that also falls below midX is skipped, so the slot keeps
                        ' the first match.
                        If FoundXMinSy1z1 = False Then
                            X_MIN_F = CmptBlock
                            FoundXMinSy1z1 = True
                        End If

                        ' X_MAX_F
                    ElseIf CmptBlock.X1 >= midX Then
                        If FoundXMaxSy1z1 = False Then
                            X_MAX_F = CmptBlock
                            FoundXMaxSy1z1 = True
                        End If

                        ' Not found in X direction
                    ElseIf CmptBlock.Y2 <= midY Then
                        If (FoundY1MinSxz1 = False) Then
                            Y_MIN_F = CmptBlock
                            FoundY1MinSxz1 = True
                        End If

                    ElseIf CmptBlock.Y1 >= midY Then
                        If FoundY2MinSxz1 = False Then
                            Y_MAX_F = CmptBlock
                            FoundY2MinSxz1 = True
                        End If

                        ' not found in Y direction
                    ElseIf CmptBlock.Z2 <= midZ Then
                        If (FoundZ1Minsxy2 = False) Then
                            Z_MIN_F = CmptBlock
                            FoundZ1Minsxy2 = True
                        End If

                    ElseIf CmptBlock.Z1 >= midZ Then
                        If FoundZ2Minsxy2 = False Then
                            Z_MAX_F = CmptBlock
                            FoundZ2Minsxy2 = True
                        End If
                    End If

                Next

            End If

            ' Looks up the frame named by Coord_ in EMod.CoordFrames; every setBlockDimensions
            ' call below uses it.
            Dim coordF As CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            ' The branch follows encl.is2D, which modify_enclosure_coords assigns from its is2d_
            ' argument just before calling here. The same wall can therefore switch between a 2D
            ' face and a 3D slab.
            If encl.is2D = True Then
                ' The thickness string converts implicitly to Double, and a non-numeric value
                ' throws InvalidCastException here.
                Dim enclThick As Double = EncThick_
                If FoundXMinSy1z1 Then
                    X_MIN_F.direction2D = Direction2DEnum.TwoDX
                    X_MIN_F.thickness = enclThick
                    ' The x-min face runs from X1_ to X1_ over the full Y and Z range. Its
                    ' thickness is stored on the block, not in its bounds.
                    X_MIN_F.setBlockDimensions(X1_, X1_, Y1_, Y2_, Z1_, Z2_, coordF, True)
                End If
                If FoundXMaxSy1z1 Then
                    X_MAX_F.direction2D = Direction2DEnum.TwoDX
                    X_MAX_F.thickness = enclThick
                    X_MAX_F.setBlockDimensions(X2_, X2_, Y1_, Y2_, Z1_, Z2_, coordF, True)
                End If

                If FoundY1MinSxz1 Then
                    Y_MIN_F.direction2D = Direction2DEnum.TwoDY
                    Y_MIN_F.thickness = enclThick
                    Y_MIN_F.setBlockDimensions(X1_, X2_, Y1_, Y1_, Z1_, Z2_, coordF, True)
                End If
                If FoundY2MinSxz1 Then
                    Y_MAX_F.direction2D = Direction2DEnum.TwoDY
                    Y_MAX_F.thickness = enclThick
                    Y_MAX_F.setBlockDimensions(X1_, X2_, Y2_, Y2_, Z1_, Z2_, coordF, True)
                End If

                If FoundZ1Minsxy2 Then
                    Z_MIN_F.direction2D = Direction2DEnum.TwoDZ
                    Z_MIN_F.thickness = enclThick
                    Z_MIN_F.setBlockDimensions(X1_, X2_, Y1_, Y2_, Z1_, Z1_, coordF, True)
                End If
                If FoundZ2Minsxy2 Then
                    Z_MAX_F.direction2D = Direction2DEnum.TwoDZ
                    Z_MAX_F.thickness = enclThick
                    Z_MAX_F.setBlockDimensions(X1_, X2_, Y1_, Y2_, Z2_, Z2_, coordF, True)
                End If
            Else
                If FoundXMinSy1z1 Then
                    X_MIN_F.direction2D = Direction2DEnum.ThreeD
                    ' In Visual Basic, String + Double adds numerically, so X1_ = "0" and
                    ' EncThick_ = "1" give a wall from X 0 to 1. direction2D is set back to ThreeD
                    ' because the wall may previously have been a 2D face.
                    X_MIN_F.setBlockDimensions(X1_, X1_ + CDbl(EncThick_), Y1_, Y2_, Z1_, Z2_, coordF, True)
                End If
                If FoundXMaxSy1z1 Then
                    X_MAX_F.direction2D = Direction2DEnum.ThreeD
                    ' With X2_ = "10" and EncThick_ = "1" this wall spans X 9 to 10.
                    X_MAX_F.setBlockDimensions(X2_ - CDbl(EncThick_), X2_, Y1_, Y2_, Z1_, Z2_, coordF, True)
                End If

                If FoundY1MinSxz1 Then
                    Y_MIN_F.direction2D = Direction2DEnum.ThreeD
                    Y_MIN_F.setBlockDimensions(X1_, X2_, Y1_, Y1_ + CDbl(EncThick_), Z1_, Z2_, coordF, True)
                End If
                If FoundY2MinSxz1 Then
                    Y_MAX_F.direction2D = Direction2DEnum.ThreeD
                    Y_MAX_F.setBlockDimensions(X1_, X2_, Y2_ - CDbl(EncThick_), Y2_, Z1_, Z2_, coordF, True)
                End If

                If FoundZ1Minsxy2 Then
                    Z_MIN_F.direction2D = Direction2DEnum.ThreeD
                    Z_MIN_F.setBlockDimensions(X1_, X2_, Y1_, Y2_, Z1_, Z1_ + CDbl(EncThick_), coordF, True)
                End If
                If FoundZ2Minsxy2 Then
                    Z_MAX_F.direction2D = Direction2DEnum.ThreeD
                    Z_MAX_F.setBlockDimensions(X1_, X2_, Y1_, Y2_, Z2_ - CDbl(EncThick_), Z2_, coordF, True)
                End If
            End If

        End Sub

#End Region

#Region "BASIC"

        ''' <summary>
        ''' Creates an enclosure solid and its six walls as one command, then records how to undo it
        ''' and logs the call.
        ''' </summary>
        Public Sub Create_Enclosure(ByVal Name_ As String _
                                , ByVal Coord_ As String _
                                , ByVal SolidMat_ As String _
                                , ByVal dimType_ As String _
                                , ByVal X1_ As String _
                                , ByVal X2_ As String _
                                , ByVal Y1_ As String _
                                , ByVal Y2_ As String _
                                , ByVal Z1_ As String _
                                , ByVal Z2_ As String _
                                , ByVal Hidden_ As String _
                                , ByVal Overwrite_ As String _
                                , ByVal EncThick_ As String _
                                , ByVal AsmName_ As String _
                                , ByVal PartName_ As String _
                                , ByVal ColorName_ As String _
                                , ByVal Include_ As String _
                                , ByVal Priority_ As String _
                                , ByVal is2D_ As String _
                                )

            ' The undo text is built before anything changes; replaying it deletes the enclosure
            ' this call creates.
            Dim mR As String = "enclosure.delete_enclosure(" + Name_ + ")"

            ' Runs before set_enclosure_blocks, which looks the enclosure up by Name_ and expects
            ' to find it.
            create_parameters(Name_, Coord_, SolidMat_, dimType_ _
                              , X1_, X2_, Y1_, Y2_, Z1_, Z2_, Hidden_, Overwrite_, EncThick_ _
                              , AsmName_, PartName_, ColorName_ _
                              , Include_, Priority_, is2D_ _
                              )

            ' lock user so only this function can send commands to model
            User.incMultiFuncLevel()

            ' The bounds are passed in X1, Y1, Z1, X2, Y2, Z2 order, unlike this method's X1, X2,
            ' Y1, Y2, Z1, Z2 order.
            set_enclosure_blocks(Name_ _
                            , X1_ _
                            , Y1_ _
                            , Z1_ _
                            , X2_ _
                            , Y2_ _
                            , Z2_ _
                            , Coord_ _
                            , EncThick_ _
                            )

            ' The redraw happens while the lock is still held, before the undo text and the
            ' command are printed.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)


            User.PrintUndoRedo(mR)

            ' unlock user
            User.decMultiFuncLevel()


            ' The logged command lists the arguments in this method's parameter order, so it can
            ' be replayed as a create_enclosure call.
            User.PrintCmd("enclosure.create_enclosure(" + Name_ + ", " + Coord_ + ", " + SolidMat_ + ", " + dimType_ _
                          + ", " + X1_ + ", " + X2_ + ", " + Y1_ + ", " + Y2_ + ", " + Z1_ + ", " + Z2_ _
                          + ", " + Hidden_ + ", " + Overwrite_ + ", " + EncThick_ _
                          + ", " + AsmName_ + ", " + PartName_ + ", " + ColorName_ + ", " + Include_ + ", " + Priority_ + ", " + is2D_ _
                          + ")", True)


            User.PrintComment("Enclosure < " + Name + " > created successfully.", False)

        End Sub

        ''' <summary>
        ''' Deletes the named enclosure inside the multi-function lock, then logs the command. If no
        ''' enclosure has this name, encl is Nothing and the Delete call throws
        ''' NullReferenceException before anything is logged.
        ''' </summary>
        Public Sub delete_enclosure(ByVal Name_ As String)

            Dim encl As Enclosure = EMod.Solid_GetByName(Name_)
            User.incMultiFuncLevel()
            encl.Delete()
            User.decMultiFuncLevel()

            User.PrintCmd("enclosure.delete_enclosure(" + Name_ + ")", True)
            User.PrintComment("Enclosure < " + Name_ + " > deleted successfully.", False)
        End Sub

#End Region

#Region "MODIFY"

        ''' <summary>
        ''' Validates and applies new bounds, thickness and 2D flag to an existing enclosure, then
        ''' reshapes its walls. An empty bound keeps its current value, so callers only need to give
        ''' the sides that change. EncThick_ gets no such default and must be numeric for its Double
        ''' conversion below.
        ''' </summary>
        Public Sub modify_enclosure_coords(ByVal Name_ As String _
                                       , ByVal X1_ As String _
                                       , ByVal X2_ As String _
                                       , ByVal Y1_ As String _
                                       , ByVal Y2_ As String _
                                       , ByVal Z1_ As String _
                                       , ByVal Z2_ As String _
                                       , ByVal EncThick_ As String _
                                       , ByVal is2d_ As String _
                                       )


            ' check...

            Dim invalidString As String = "Invalid Parameter Value "

            ' Name must exist
            Dim encl As Enclosure = Nothing
            encl = EMod.Solid_GetByName(Name_)
            If encl Is Nothing Then
                Throw New System.Exception("Name Doesn't exist")
            End If

            ' A blank argument is replaced by the stored coordinate, so both the numeric checks
            ' and the logged command see concrete values.
            If X1_ = "" Then X1_ = encl.X1
            If X2_ = "" Then X2_ = encl.X2
            If Y1_ = "" Then Y1_ = encl.Y1
            If Y2_ = "" Then Y2_ = encl.Y2
            If Z1_ = "" Then Z1_ = encl.Z1
            If Z2_ = "" Then Z2_ = encl.Z2

            ' X1_
            If Not IsNumeric(X1_) Then
                Throw New System.Exception(invalidString + "X1 = " + X1_)
            End If

            ' X2_
            If Not IsNumeric(X2_) Then
                Throw New System.Exception(invalidString + "X2 = " + X2_)
            End If

            ' Y1_
            If Not IsNumeric(Y1_) Then
                Throw New System.Exception(invalidString + "Y1 = " + Y1_)
            End If

            ' Y2_
            If Not IsNumeric(Y2_) Then
                Throw New System.Exception(invalidString + "Y2 = " + Y2_)
            End If

            ' Z1_
            If Not IsNumeric(Z1_) Then
                Throw New System.Exception(invalidString + "Z1 = " + Z1_)
            End If

            ' Z2_
            If Not IsNumeric(Z2_) Then
                Throw New System.Exception(invalidString + "Z2 = " + Z2_)
            End If
            ' FixLeftRight is reached only once all six values have passed IsNumeric.
            User.FixLeftRight(X1_, X2_, Y1_, Y2_, Z1_, Z2_)

            ' stored old midpoints
            Dim midX As Double = (encl.X1 + encl.X2) / 2
            ' The old midpoints must be read before the encl coordinates are overwritten below,
            ' because the walls still have their old geometry and are sorted against these values.
            ' Example: if a 0 to 10 box moves to 20 to 30, sorting against the new X midpoint 25
            ' would put every old wall at or below 25, so only one wall would be found. The old
            ' midpoint 5 separates them correctly.
            Dim midY As Double = (encl.Y1 + encl.Y2) / 2
            Dim midZ As Double = (encl.Z1 + encl.Z2) / 2

            '   Get new dimensions and ensure that EncThick_ is less than
            '   half of each span
            Dim newX1 As Double = X1_
            Dim newX2 As Double = X2_
            Dim newY1 As Double = Y1_
            Dim newY2 As Double = Y2_
            Dim newZ1 As Double = Z1_
            Dim newZ2 As Double = Z2_
            Dim newEncThick As Double = EncThick_

            ' The thickness must stay below half of every span so that opposite walls cannot meet
            ' or cross. For X from 0 to 10 the limit is 5, so 4.9 passes and 5 throws. The same
            ' limits apply in 2D mode.
            If newEncThick >= ((newX2 - newX1) / 2) Then
                Throw New System.Exception("Enclosure thickness must be less than half dX")
            End If

            If newEncThick >= ((newY2 - newY1) / 2) Then
                Throw New System.Exception("Enclosure thickness must be less than half dY")
            End If

            If newEncThick >= ((newZ2 - newZ1) / 2) Then
                Throw New System.Exception("Enclosure thickness must be less than half dZ")
            End If

            ' Nothing on encl changes until all the checks above have passed.
            encl.EncThick = newEncThick

            ' Update the Enclosure coords
            encl.X1 = newX1
            encl.X2 = newX2
            encl.Y1 = newY1
            encl.Y2 = newY2
            encl.Z1 = newZ1
            encl.Z2 = newZ2
            ' is2d_ converts implicitly from its string, such as "True" or "False".
            ' modify_enclosure_blocks reads the flag back from encl.is2D.
            encl.is2D = is2d_

            ' modify cmpts of enclosure
            User.incMultiFuncLevel()
            ' The bounds go in the helper's X1, Y1, Z1, X2, Y2, Z2 order, together with the
            ' enclosure's stored name and coordinate frame.
            encl.modify_enclosure_blocks(encl.Name _
                                         , X1_ _
                                         , Y1_ _
                                         , Z1_ _
                                         , X2_ _
                                         , Y2_ _
                                         , Z2_ _
                                         , encl.Coord _
                                         , EncThick_ _
                                         , midX _
                                         , midY _
                                         , midZ _
                                         , is2d_ _
                                         )
            User.decMultiFuncLevel()

            ' Unlike Create_Enclosure, the redraw here happens after the lock is released.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)


            ' The command is logged with the filled-in bounds rather than any blanks the caller
            ' sent.
            User.PrintCmd("enclosure.modify_enclosure_coords(" + Name_ _
                          + ", " + X1_ + ", " + X2_ + ", " + Y1_ + ", " + Y2_ + ", " + Z1_ + ", " + Z2_ _
                          + ", " + EncThick_ + ", " + is2d_ + ")", True)
            User.PrintComment("Enclosure < " + Name_ + " > modified successfully.", False)

        End Sub

#End Region

    End Class

#End Region
End Module
