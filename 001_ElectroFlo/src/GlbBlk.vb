''' <summary>
''' Holds the block geometry layer. BlockBase ties six bounds to Key objects shared through the
''' mesh's X, Y and Z key lists. Block adds solid membership, six surfaces, boundary conditions,
''' links, an optional 2D collapse and OpenGL drawing. ShadowBlock is a bare named box on the same
''' keys. CoordFrame maps frame-local coordinates to global ones from an origin and two axis
''' strings, and Block's create and frame-change methods pass bounds through that mapping before
''' storing them. SensorE registers sensors either as spatial boxes or as references to model
''' objects in EMod lists, and every script command logs itself through PrintCmd and PrintComment
''' after changing the model.
''' </summary>
Module GlbBlk
    ''' <summary>
    ''' Name of the frame that delete_coord_frame and delete_coord_frames refuse to remove.
    ''' SubtractInnerRegion also hands this name to create_block for the pieces it cuts, whose
    ''' bounds it reads straight from this block's key-based coordinates.
    ''' </summary>
    Public Const GLOBAL_COORD_NAME As String = "Global"

#Region " Block "

    ''' <summary>
    ''' Base for boxes whose six bounds are Key objects shared with the mesh's key lists. Reading a
    ''' bound returns the key's XK. Writing one snaps the value and re-points the field at a
    ''' matching or new key. Several blocks can share one Key, and Key.Blocks lists them back, so
    ''' change bounds only through the properties or setKeyLocation to keep both sides in step.
    ''' </summary>
    <System.Serializable()>
    Public MustInherit Class BlockBase
        ''' <summary>
        ''' These are public fields rather than properties so that setKeyLocation and remove_keypt
        ''' can take them ByRef and swap the reference in place. A field that is Nothing means that
        ''' bound has not been placed yet, which is the state includeBlock creates on purpose.
        ''' </summary>
        Public X1key As Key
        Public Y1key As Key
        Public Z1key As Key
        Public X2key As Key
        Public Y2key As Key
        Public Z2key As Key

        ' these are values without offset from bounding key points
        ' mostly used for exporting
        Protected X1user_ As Double
        ''' <summary>
        ''' Written only by the coordinate setters and scaled by convertBlockUserValues. The
        ''' read-only *user properties below read the key values instead, so these fields are not
        ''' what those properties return.
        ''' </summary>
        Protected X2user_ As Double
        Protected Y1user_ As Double
        Protected Y2user_ As Double
        Protected Z1user_ As Double
        Protected Z2user_ As Double

        Public bResult As GlbResultsE.BlockResult

        ''' <summary>
        ''' Returns X1, which reads the shared key, so the result is the snapped global position.
        ''' changeBlockCoordFrame and move_blocks_to_solid read bounds through these properties; the
        ''' other five follow the same pattern.
        ''' </summary>
        Public ReadOnly Property X1user() As Double
            Get
                Return Me.X1
            End Get
        End Property
        Public ReadOnly Property X2user() As Double
            Get
                Return Me.X2
            End Get
        End Property
        Public ReadOnly Property Y1user() As Double
            Get
                Return Me.Y1
            End Get
        End Property
        Public ReadOnly Property Y2user() As Double
            Get
                Return Me.Y2
            End Get
        End Property
        Public ReadOnly Property Z1user() As Double
            Get
                Return Me.Z1
            End Get
        End Property
        Public ReadOnly Property Z2user() As Double
            Get
                Return Me.Z2
            End Get
        End Property

        ''' <summary>
        ''' Reading returns the key's XK. Writing first records the raw value in X1user_ and then
        ''' lets setKeyLocation snap it with getKeyValueWithTolerance and attach this block to a key
        ''' at that position. What a later read returns is the snapped value, which need not equal
        ''' what was written. The other five coordinate properties work the same way on their own
        ''' key and list.
        ''' </summary>
        Public Property X1() As Double
            Get
                Return Me.X1key.XK
            End Get
            Set(ByVal value As Double)
                Me.X1user_ = value
                setKeyLocation(EMod.MeshProperties.KeyPntsX, X1key, value)
            End Set
        End Property
        Public Property Y1() As Double
            Get
                Return Me.Y1key.XK
            End Get
            Set(ByVal value As Double)
                Me.Y1user_ = value
                setKeyLocation(EMod.MeshProperties.KeyPntsY, Y1key, value)
            End Set
        End Property
        Public Property Z1() As Double
            Get
                Return Me.Z1key.XK
            End Get
            Set(ByVal value As Double)
                Me.Z1user_ = value
                setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z1key, value)

            End Set
        End Property
        Public Property X2() As Double
            Get
                Return Me.X2key.XK
            End Get
            Set(ByVal value As Double)
                Me.X2user_ = value
                setKeyLocation(EMod.MeshProperties.KeyPntsX, X2key, value)

            End Set
        End Property
        Public Property Y2() As Double
            Get
                Return Me.Y2key.XK
            End Get
            Set(ByVal value As Double)
                Me.Y2user_ = value
                setKeyLocation(EMod.MeshProperties.KeyPntsY, Y2key, value)
            End Set
        End Property
        Public Property Z2() As Double
            Get
                Return Me.Z2key.XK
            End Get
            Set(ByVal value As Double)
                Me.Z2user_ = value
                setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z2key, value)
            End Set
        End Property

        ''' <summary>
        ''' Position of this bound's key in the shared X key list. List.IndexOf gives -1 when the
        ''' key is not in the list, as for a block after unincludeBlock, whose keys are detached
        ''' copies. getBlockPointLocation uses these indices as mesh cell bounds, reading KeyPnts(i)
        ''' and KeyPnts(i + 1) around them.
        ''' </summary>
        Public ReadOnly Property getX1KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsX.IndexOf(X1key)
            End Get
        End Property
        Public ReadOnly Property getX2KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsX.IndexOf(X2key)
            End Get
        End Property
        Public ReadOnly Property getY1KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsY.IndexOf(Y1key)
            End Get
        End Property
        Public ReadOnly Property getY2KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsY.IndexOf(Y2key)
            End Get
        End Property
        Public ReadOnly Property getZ1KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsZ.IndexOf(Z1key)
            End Get
        End Property
        Public ReadOnly Property getZ2KeyIndex() As Integer
            Get
                Return EMod.MeshProperties.KeyPntsZ.IndexOf(Z2key)
            End Get
        End Property

        ''' <summary>
        ''' Builds a new Region from the current key positions on each read. Later bound changes do
        ''' not reach a Region already handed out, because the six Doubles are passed by value.
        ''' </summary>
        Public ReadOnly Property getRegion() As GlbGeom.Region
            Get
                Return New GlbGeom.Region(Me.X1, Me.Y1, Me.Z1, Me.X2, Me.Y2, Me.Z2)
            End Get
        End Property

        ''' <summary>
        ''' Plain box volume from the key positions; for example X 0..2, Y 0..3 and Z 0..4 give
        ''' 2*3*4 = 24. The setters do not order the bounds themselves, so a positive result depends
        ''' on callers such as setBlockDimensions running FixLeftRight first. Block overrides this
        ''' to account for 2D collapse.
        ''' </summary>
        Public Overridable ReadOnly Property getVolume() As Double
            Get
                Dim dx As Double = Me.X2 - Me.X1
                Dim dy As Double = Me.Y2 - Me.Y1
                Dim dz As Double = Me.Z2 - Me.Z1
                Return dx * dy * dz
            End Get
        End Property


        ''' <summary>
        ''' Re-attaches the block to the shared key lists, reversing unincludeBlock. The current
        ''' positions are read first because the key fields are then set to Nothing. With a null
        ''' key, setKeyLocation takes its first-time path: it joins an existing key at that position
        ''' or inserts a new one, and never tries to detach from an old key.
        ''' </summary>
        Public Sub includeBlock()
            Dim oldx1, oldx2 As Double
            oldx1 = Me.X1
            oldx2 = Me.X2

            Dim oldy1, oldy2 As Double
            oldy1 = Me.Y1
            oldy2 = Me.Y2

            Dim oldz1, oldz2 As Double
            oldz1 = Me.Z1
            oldz2 = Me.Z2

            Me.X1key = Nothing
            Me.X2key = Nothing
            Me.Y1key = Nothing
            Me.Y2key = Nothing
            Me.Z1key = Nothing
            Me.Z2key = Nothing

            setKeyLocation(EMod.MeshProperties.KeyPntsX, X1key, oldx1)
            setKeyLocation(EMod.MeshProperties.KeyPntsX, X2key, oldx2)
            setKeyLocation(EMod.MeshProperties.KeyPntsY, Y1key, oldy1)
            setKeyLocation(EMod.MeshProperties.KeyPntsY, Y2key, oldy2)
            setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z1key, oldz1)
            setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z2key, oldz2)

        End Sub

        ''' <summary>
        ''' Detaches the block from the shared key lists but keeps its bounds. Each key is replaced
        ''' by a new Key with the same XK that belongs to no list and does not list this block.
        ''' remove_keypt takes the block off the shared key and drops that key from its list once no
        ''' block, BC or user key still uses it. create_block and Create call this when the solid's
        ''' Include flag is off, after the bounds were first placed in the lists.
        ''' </summary>
        Public Sub unincludeBlock()

            Dim x1k_, x2k_ As Key
            x1k_ = New Key
            x1k_.XK = X1key.XK
            remove_keypt(X1key, EMod.MeshProperties.KeyPntsX)
            X1key = x1k_
            x2k_ = New Key
            x2k_.XK = Me.X2key.XK
            remove_keypt(X2key, EMod.MeshProperties.KeyPntsX)
            X2key = x2k_

            Dim y1k_, y2k_ As Key
            y1k_ = New Key
            y1k_.XK = Me.Y1key.XK
            remove_keypt(Y1key, EMod.MeshProperties.KeyPntsY)
            Y1key = y1k_
            y2k_ = New Key
            y2k_.XK = Me.Y2key.XK
            remove_keypt(Y2key, EMod.MeshProperties.KeyPntsY)
            Y2key = y2k_

            Dim z1k_, z2k_ As Key
            z1k_ = New Key
            z1k_.XK = Me.Z1key.XK
            remove_keypt(Z1key, EMod.MeshProperties.KeyPntsZ)
            Z1key = z1k_
            z2k_ = New Key
            z2k_.XK = Me.Z2key.XK
            remove_keypt(Z2key, EMod.MeshProperties.KeyPntsZ)
            Z2key = z2k_

        End Sub

        'sets key location makes association to block and adds key to list if it doesn't exist
        Private Sub setKeyLocation(ByRef list As List(Of Key), ByRef ky_ As Key, ByVal val As Double)
            ' Snaps val, then looks for a key at that value in list. With no match, the block gets
            ' a new key inserted into the list, first leaving any key it held. With a match, the
            ' block joins that key, first leaving a different key it held. If the held key already
            ' is the match (Is compares references), nothing changes. Leaving means only removing
            ' this block when the key has other members, or removing the whole key from the list
            ' otherwise. Both parameters are ByRef, so the caller's key field is re-pointed.
            val = GlbDefinition.User.getKeyValueWithTolerance(val)
            Dim existingKey As Key = GlbDefinition.User.getKeyFromKeyPntsList(list, val)

            If existingKey Is Nothing Then 'new key added
                If ky_ Is Nothing Then ' no key assigned to this block before
                    ky_ = New Key
                    ky_.XK = val
                    ky_.Blocks.Add(Me)
                    GlbDefinition.User.insertKeyIntoKeyPntsList(list, ky_)
                Else ' some other key was assigned before
                    ' Example: blocks A and B share an X key at 5.0, and A's X2 is set to 7.0 with
                    ' no key there. The 5.0 key has B as another member, so only A leaves it, and
                    ' a new 7.0 key holding A is inserted.
                    If ky_.hasOtherMembers Then ' other members are using this key
                        ky_.Blocks.Remove(Me)
                    Else
                        list.Remove(ky_)
                    End If
                    Dim newKey As New Key
                    newKey.XK = val
                    newKey.Blocks.Add(Me)
                    ky_ = newKey
                    GlbDefinition.User.insertKeyIntoKeyPntsList(list, newKey)
                End If
            ElseIf Not ky_ Is Nothing Then ' a key was found but other key already assigned to this block before
                ' This is false when the bound is set to a value that snaps onto the key it
                ' already holds, such as reassigning the current value. In that case the block
                ' stays where it is and no list changes.
                If Not ky_ Is existingKey Then
                    If ky_.hasOtherMembers Then
                        ky_.Blocks.Remove(Me)
                    Else
                        ky_.Blocks.Remove(Me)
                        list.Remove(ky_)
                    End If
                    existingKey.Blocks.Add(Me)
                    ky_ = existingKey
                End If
            Else ' existing key found and no key attached to this block previously
                existingKey.Blocks.Add(Me)
                ky_ = existingKey
            End If
        End Sub

        ''' <summary>
        ''' Detaches this block from ky_. The key is removed from list only when its Blocks, BCs and
        ''' UserKeys are all empty, so a key still used by a boundary condition or a user key stays
        ''' in the mesh list. ky_ itself is not cleared, so the caller still holds the detached key.
        ''' </summary>
        Protected Sub remove_keypt(ByRef ky_ As Key, ByRef list As List(Of Key))
            ky_.Blocks.Remove(Me)
            If ky_.Blocks.Count = 0 And ky_.BCs.Count = 0 And ky_.UserKeys.Count = 0 Then
                list.Remove(ky_)
            End If
        End Sub

        ''' <summary>
        ''' Draws the block in the OpenGL control under the handle ToString, which is "Solid.ID" for
        ''' a Block. Selection mode is set to SOLID before drawing. A ThreeD block becomes a box;
        ''' any 2D direction becomes a surface from the same two corners. Colour, fill (not
        ''' wireframe), transparency and visibility (not Hidden) come from the block and its solid.
        ''' Any other BlockBase is drawn as a filled, transparent, visible blue box.
        ''' </summary>
        Public Sub MakeIn3D()
            frmDraw3D.OGLControl.SelectionMode("SOLID")

            If TypeOf Me Is Block Then
                With CType(Me, Block)
                    Select Case .direction2D
                        Case GlbGeom.Direction2DEnum.ThreeD
                            frmDraw3D.OGLControl.makebox(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, Not .wireframe, .transparent, Not .Solid.Hidden, .ToString)
                        Case GlbGeom.Direction2DEnum.TwoDX
                            frmDraw3D.OGLControl.makeSurface(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, Not .wireframe, .transparent, Not .Solid.Hidden, .ToString)
                        Case GlbGeom.Direction2DEnum.TwoDY
                            frmDraw3D.OGLControl.makeSurface(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, Not .wireframe, .transparent, Not .Solid.Hidden, .ToString)
                        Case GlbGeom.Direction2DEnum.TwoDZ
                            frmDraw3D.OGLControl.makeSurface(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, Not .wireframe, .transparent, Not .Solid.Hidden, .ToString)
                    End Select
                End With
            Else
                frmDraw3D.OGLControl.makebox(Me.X1, Me.Y1, Me.Z1, Me.X2, Me.Y2, Me.Z2, 0, 0, 255, True, True, True, Me.ToString)
            End If


            ' Default to surface selection mode
            If MDI3D.SurfaceRadioButton.Checked Then frmDraw3D.OGLControl.SelectionMode("FACE")
        End Sub
        ''' <summary>
        ''' Removes the drawn object by the same ToString handle, using the 2D call for collapsed
        ''' blocks. Both the handle and the choice of call depend on the current Solid, ID and
        ''' direction2D, so this must run before any of those change, as modify_block and
        ''' move_blocks_to_solid do.
        ''' </summary>
        Public Sub DeleteFrom3D()
            If TypeOf Me Is Block Then
                If CType(Me, Block).direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    frmDraw3D.OGLControl.Delete3DObject(Me.ToString)
                Else
                    frmDraw3D.OGLControl.Delete2DObject(Me.ToString)
                End If
            Else
                frmDraw3D.OGLControl.Delete3DObject(Me.ToString)
            End If

        End Sub

        ''' <summary>
        ''' Sets all six bounds, already in global coordinates, through the snapping setters in the
        ''' order X1, X2, Y1, Y2, Z1, Z2, then redraws when Remake3D is true. For a Block, the
        ''' redraw of the block and its links is skipped when its solid is hidden or DontDraw3D is
        ''' on. The old object is deleted before drawing because the handle is reused.
        ''' </summary>
        Public Sub setGlobalBlockDimensions(ByVal X1_ As Double, ByVal X2_ As Double, ByVal Y1_ As Double, ByVal Y2_ As Double, ByVal Z1_ As Double, ByVal Z2_ As Double, Optional ByVal Remake3D As Boolean = True)
            Me.X1 = X1_
            Me.X2 = X2_
            Me.Y1 = Y1_
            Me.Y2 = Y2_
            Me.Z1 = Z1_
            Me.Z2 = Z2_

            If TypeOf Me Is GlbBlk.Block Then
                ' Added the user global option :G: allowing a user to turn off the OGL window for faster macro run times.
                ' loses visual validation but you get a speed increase.
                ' By turning this on a Delete3D will not even be done or checked in the OGLWindow using case :G:
                ' basically no object handle exceptions will be outputed and unnoticible speed increases will occur.
                If Remake3D AndAlso Not DirectCast(Me, GlbBlk.Block).Solid.Hidden AndAlso Not GlbDefinition.User.DontDraw3D Then
                    Me.DeleteFrom3D()
                    Me.MakeIn3D()
                    DirectCast(Me, GlbBlk.Block).Remake3DAssociations()
                End If
            ElseIf Remake3D Then
                DeleteFrom3D()
                MakeIn3D()
                If TypeOf Me Is Block Then DirectCast(Me, Block).Remake3DAssociations()
            End If
        End Sub

        ''' <summary>
        ''' Scales only the recorded raw values; for example, conversion 0.001 turns an X1user_ of
        ''' 2500 into 2.5. The keys, and therefore X1 and the drawing, keep their current values.
        ''' </summary>
        Public Sub convertBlockUserValues(ByVal conversion As Double)
            Me.X1user_ *= conversion
            Me.X2user_ *= conversion
            Me.Y1user_ *= conversion
            Me.Y2user_ *= conversion
            Me.Z1user_ *= conversion
            Me.Z2user_ *= conversion
        End Sub

        Public ReadOnly Property getCondRegion() As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A block of a solid, stored in Solid.Components under ID, with six surfaces, the boundary
    ''' conditions and links attached to it, and an optional collapse onto a plane given by
    ''' direction2D, where thickness stands in for the collapsed extent. ToString, "SolidName.ID",
    ''' is both its script name and its 3D handle.
    ''' </summary>
    <System.Serializable()> Public Class Block
        Inherits GlbBlk.BlockBase

        Public Solid As Solid
        Public ID As Integer
        Public CutOut As Boolean
        ''' <summary>
        ''' Declared with upper bound 6, so the array has seven slots. Every loop over it in this
        ''' module runs from 1 to 6, so slot 0 stays empty.
        ''' </summary>
        Public BSurfaces_array(6) As GlbSurface.Surface
        ''' <summary>
        ''' Block-level boundary conditions. Each BC listed here also lists this block (or its
        ''' solid), and Delete removes that back-reference before clearing this list.
        ''' </summary>
        Public BCList As List(Of BC)
        ''' <summary>
        ''' Links touching this block. Remake3DAssociations redraws them, and Delete either detaches
        ''' the block from them or deletes them.
        ''' </summary>
        Public Links As List(Of Link)
        Public Color As Color
        Public strInitTemp As String
        ''' <summary>
        ''' ThreeD for a full box; otherwise the axis the block is collapsed along. It selects box
        ''' or surface drawing, the 2D or 3D delete and colour calls, and which extent getVolume
        ''' replaces with thickness.
        ''' </summary>
        Public direction2D As GlbGeom.Direction2DEnum
        ''' <summary>
        ''' Extent used for the collapsed axis by getVolume and GetScaledThickness. SwitchTo2D
        ''' stores the block's old extent here before flattening it.
        ''' </summary>
        Public thickness As Double
        Public transparent As Boolean
        Public wireframe As Boolean


        ''' <summary>
        ''' Creates only the lists and the empty initial temperature. Surfaces are made by
        ''' Set_Surfaces_Of_Block and bounds by create_block or Create, so a bare New Block has
        ''' neither surfaces nor keys.
        ''' </summary>
        Public Sub New()
            BCList = New List(Of BC)
            Links = New List(Of Link)
            strInitTemp = ""
        End Sub

        ''' <summary>
        ''' Scans slots 1 to 6 for the surface whose GetGlobalDirection is X1 and returns Nothing if
        ''' none matches. getSurfofGlobalDir does a similar scan through GetGlobalSurfDir but throws
        ''' instead. The other five *Surf properties follow this pattern.
        ''' </summary>
        Public ReadOnly Property X1Surf() As GlbSurface.Surface
            Get
                For i As Integer = 1 To 6
                    If Me.BSurfaces_array(i).GetGlobalDirection = GlbGeom.SurfDirEnum.X1 Then Return Me.BSurfaces_array(i)
                Next i
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property X2Surf() As GlbSurface.Surface
            Get
                For i As Integer = 1 To 6
                    If Me.BSurfaces_array(i).GetGlobalDirection = GlbGeom.SurfDirEnum.X2 Then Return Me.BSurfaces_array(i)
                Next i
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Y1Surf() As GlbSurface.Surface
            Get
                For i As Integer = 1 To 6
                    If Me.BSurfaces_array(i).GetGlobalDirection = GlbGeom.SurfDirEnum.Y1 Then Return Me.BSurfaces_array(i)
                Next i
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Y2Surf() As GlbSurface.Surface
            Get
                For i As Integer = 1 To 6
                    If Me.BSurfaces_array(i).GetGlobalDirection = GlbGeom.SurfDirEnum.Y2 Then Return Me.BSurfaces_array(i)
                Next i
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Z1Surf() As GlbSurface.Surface
            Get
                For i As Integer = 1 To 6
                    If Me.BSurfaces_array(i).GetGlobalDirection = GlbGeom.SurfDirEnum.Z1 Then Return Me.BSurfaces_array(i)
                Next i
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Z2Surf() As GlbSurface.Surface
            Get
                For i As Integer = 1 To 6
                    If Me.BSurfaces_array(i).GetGlobalDirection = GlbGeom.SurfDirEnum.Z2 Then Return Me.BSurfaces_array(i)
                Next i
                Return Nothing
            End Get
        End Property
#Region " Methods "

        ''' <summary>
        ''' Copies the colour from the assembly, part, material or solid, as chosen by Color_Type.
        ''' With any other setting, Color keeps its current value. Solid must be set first, so
        ''' create_block calls this only after resolving the solid.
        ''' </summary>
        Public Sub SetColor()
            If Color_Type() = formColor.ColorByEnum.Assembly Then
                Me.Color = Me.Solid.PartPtr.AssemblyPtr.Color
            ElseIf Color_Type() = formColor.ColorByEnum.Part Then
                Me.Color = Me.Solid.PartPtr.Color
            ElseIf Color_Type() = formColor.ColorByEnum.Material Then
                Me.Color = Me.Solid.mat.Color
            ElseIf Color_Type() = formColor.ColorByEnum.Solid Then
                Me.Color = Me.Solid.Color
            End If
        End Sub
        ''' <summary>
        ''' Pushes Color to the already drawn object through its ToString handle, choosing the 3D or
        ''' 2D call by direction2D. It draws nothing new.
        ''' </summary>
        Public Sub ColorIn3DWin()
            If Me.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                frmDraw3D.OGLControl.Color3DObject(Me.ToString, Color)
            Else
                frmDraw3D.OGLControl.Color2DObject(Me.ToString, Color)
            End If
        End Sub

        ''' <summary>
        ''' Links attached to the block, and links attached to any of its six surfaces, are deleted
        ''' and drawn again, because their drawn geometry follows the block's bounds.
        ''' setGlobalBlockDimensions calls this right after redrawing the block, so the surfaces
        ''' must already exist.
        ''' </summary>
        Public Sub Remake3DAssociations()

            For Each Lnk As Link In Me.Links
                Lnk.DeleteFrom3D()
                Lnk.MakeIn3D()
            Next
            For s_i As Integer = 1 To 6
                Dim sf_ As GlbSurface.Surface = BSurfaces_array(s_i)
                For Each Lnk As Link In sf_.Links
                    Lnk.DeleteFrom3D()
                    Lnk.MakeIn3D()
                Next
            Next


        End Sub

        ''' <summary>
        ''' The collapsed axis uses thickness because its two bounds are equal. For example, TwoDZ
        ''' with X 0..2, Y 0..3 and thickness 0.1 gives 2*3*0.1 = 0.6. If direction2D matches none
        ''' of the four cases, the extents stay 0 and so does the result.
        ''' </summary>
        Overloads Overrides ReadOnly Property getVolume() As Double
            Get
                Dim dx, dy, dz As Double

                Select Case Me.direction2D
                    Case GlbGeom.Direction2DEnum.ThreeD
                        dx = Me.X2 - Me.X1
                        dy = Me.Y2 - Me.Y1
                        dz = Me.Z2 - Me.Z1
                    Case GlbGeom.Direction2DEnum.TwoDX
                        dx = Me.thickness
                        dy = Me.Y2 - Me.Y1
                        dz = Me.Z2 - Me.Z1
                    Case GlbGeom.Direction2DEnum.TwoDY
                        dx = Me.X2 - Me.X1
                        dy = Me.thickness
                        dz = Me.Z2 - Me.Z1
                    Case GlbGeom.Direction2DEnum.TwoDZ
                        dx = Me.X2 - Me.X1
                        dy = Me.Y2 - Me.Y1
                        dz = Me.thickness
                End Select

                Return dx * dy * dz
            End Get
        End Property

        ''' <summary>
        ''' Scales thickness by the factor of the collapsed axis only; for example, thickness 0.5 on
        ''' TwoDY with yScale 2 gives 1.0. A ThreeD block gets thickness back unscaled.
        ''' </summary>
        Public Function GetScaledThickness(ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double) As Double
            Dim scaledThickness As Double = Me.thickness

            Select Case Me.direction2D
                Case GlbGeom.Direction2DEnum.TwoDX
                    scaledThickness *= xScale
                Case GlbGeom.Direction2DEnum.TwoDY
                    scaledThickness *= yScale
                Case GlbGeom.Direction2DEnum.TwoDZ
                    scaledThickness *= zScale
            End Select

            Return scaledThickness
        End Function

        ''' <summary>
        ''' Returns the negative-side direction of the axis with the smallest absolute extent. The
        ''' comparisons are strict and start from Z, so ties go to Z, then Y. Extents X 2, Y 2, Z 2
        ''' give Zneg; extents X 1, Y 1, Z 3 give Yneg. SwitchTo2D uses this when asked to pick the
        ''' axis itself.
        ''' </summary>
        Public ReadOnly Property SmallestDir() As GlbGeom.PlnDirEnum
            Get
                Dim dir As GlbGeom.PlnDirEnum = GlbGeom.PlnDirEnum.Zneg
                Dim smallestDiff As Double = Math.Abs(Me.Z2 - Me.Z1)
                Dim diff As Double = Math.Abs(Me.Y2 - Me.Y1)
                If diff < smallestDiff Then
                    smallestDiff = diff
                    dir = GlbGeom.PlnDirEnum.Yneg
                End If
                diff = Math.Abs(Me.X2 - Me.X1)
                If diff < smallestDiff Then
                    smallestDiff = diff
                    dir = GlbGeom.PlnDirEnum.Xneg
                End If

                Return dir
            End Get
        End Property

        ''' <summary>
        ''' Replaces this block with up to six new blocks in the same solid that fill the block
        ''' minus the region, then deletes the block. X slabs are cut first with full Y and Z, then
        ''' Y slabs inside the X range left over, then Z slabs inside the X and Y range left over.
        ''' Example: a block spanning 0..10 on every axis and region X 2..8, Y 3..7, Z 4..6 give X
        ''' slabs 0..2 and 8..10, Y slabs X 2..8 with Y 0..3 and 7..10, and Z slabs X 2..8, Y 3..7
        ''' with Z 0..4 and 6..10.
        ''' </summary>
        Public Sub SubtractInnerRegion(ByVal regX1 As Double, ByVal regX2 As Double,
                                       ByVal regY1 As Double, ByVal regY2 As Double,
                                       ByVal regZ1 As Double, ByVal regZ2 As Double)
            Dim blk As Block = Me
            Dim sol As Solid = blk.Solid
            ' All six Block objects are constructed up front, but only those whose side flag gets
            ' set receive create_block and are used further down.
            Dim x1Blk As New Block()
            Dim y1Blk As New Block()
            Dim z1Blk As New Block()
            Dim x2Blk As New Block()
            Dim y2Blk As New Block()
            Dim z2Blk As New Block()
            Dim xLow As Boolean
            Dim xHigh As Boolean
            Dim yLow As Boolean
            Dim yHigh As Boolean
            Dim zLow As Boolean
            Dim zHigh As Boolean

            If blk.X1 < regX1 Then
                xLow = True
                ' Each piece asks for this block's ID; since this block is still in Components,
                ' GetBlkIDinSolid gives the piece a free one. The initial temperature argument is
                ' left out, so the pieces start with an empty strInitTemp, and the final True
                ' draws each piece as it is made.
                x1Blk.create_block(sol.Name, blk.ID, blk.X1, blk.Y1, blk.Z1, regX1, blk.Y2, blk.Z2,
                                   blk.CutOut, GLOBAL_COORD_NAME, , blk.direction2D, blk.thickness, True)
            Else
                ' When the region reaches past this block's low X bound, regX1 is clamped to it so
                ' that the Y and Z slabs built next stay inside the block. The same clamping
                ' follows for X2, Y1 and Y2.
                regX1 = blk.X1
            End If

            If blk.X2 > regX2 Then
                xHigh = True
                x2Blk.create_block(sol.Name, blk.ID, regX2, blk.Y1, blk.Z1, blk.X2, blk.Y2, blk.Z2,
                                   blk.CutOut, GLOBAL_COORD_NAME, , blk.direction2D, blk.thickness, True)
            Else
                regX2 = blk.X2
            End If

            If blk.Y1 < regY1 Then
                yLow = True
                y1Blk.create_block(sol.Name, blk.ID, regX1, blk.Y1, blk.Z1, regX2, regY1, blk.Z2,
                                   blk.CutOut, GLOBAL_COORD_NAME, , blk.direction2D, blk.thickness, True)
            Else
                regY1 = blk.Y1
            End If

            If blk.Y2 > regY2 Then
                yHigh = True
                y2Blk.create_block(sol.Name, blk.ID, regX1, regY2, blk.Z1, regX2, blk.Y2, blk.Z2,
                                   blk.CutOut, GLOBAL_COORD_NAME, , blk.direction2D, blk.thickness, True)
            Else
                regY2 = blk.Y2
            End If

            If blk.Z1 < regZ1 Then
                zLow = True
                z1Blk.create_block(sol.Name, blk.ID, regX1, regY1, blk.Z1, regX2, regY2, regZ1,
                                   blk.CutOut, GLOBAL_COORD_NAME, , blk.direction2D, blk.thickness, True)
            End If

            If blk.Z2 > regZ2 Then
                zHigh = True
                z2Blk.create_block(sol.Name, blk.ID, regX1, regY1, regZ2, regX2, regY2, blk.Z2,
                                   blk.CutOut, GLOBAL_COORD_NAME, , blk.direction2D, blk.thickness, True)
            End If
            ' assumes the new block connects to this block somehow
            For Each b As BC In blk.BCList
                ' Each block-level BC is copied onto every piece in both directions: the BC lists
                ' the piece and the piece lists the BC. A BCwSolsBlks that is bound to solids gets
                ' the piece's Solid instead, which is this block's solid because create_block
                ' looked it up by the same name, and that solid lists the BC.
                If TypeOf b Is BCwBlocks Then
                    With DirectCast(b, BCwBlocks)
                        If xLow Then
                            .Blocks.Add(x1Blk)
                            x1Blk.BCList.Add(b)
                        End If
                        If xHigh Then
                            .Blocks.Add(x2Blk)
                            x2Blk.BCList.Add(b)
                        End If
                        If yLow Then
                            .Blocks.Add(y1Blk)
                            y1Blk.BCList.Add(b)
                        End If
                        If yHigh Then
                            .Blocks.Add(y2Blk)
                            y2Blk.BCList.Add(b)
                        End If
                        If zLow Then
                            .Blocks.Add(z1Blk)
                            z1Blk.BCList.Add(b)
                        End If
                        If zHigh Then
                            .Blocks.Add(z2Blk)
                            z2Blk.BCList.Add(b)
                        End If
                    End With
                ElseIf TypeOf b Is BCwSolsBlks Then
                    With DirectCast(b, BCwSolsBlks)
                        If .blnBlocks Then
                            If xLow Then
                                .Blocks.Add(x1Blk)
                                x1Blk.BCList.Add(b)
                            End If
                            If xHigh Then
                                .Blocks.Add(x2Blk)
                                x2Blk.BCList.Add(b)
                            End If
                            If yLow Then
                                .Blocks.Add(y1Blk)
                                y1Blk.BCList.Add(b)
                            End If
                            If yHigh Then
                                .Blocks.Add(y2Blk)
                                y2Blk.BCList.Add(b)
                            End If
                            If zLow Then
                                .Blocks.Add(z1Blk)
                                z1Blk.BCList.Add(b)
                            End If
                            If zHigh Then
                                .Blocks.Add(z2Blk)
                                z2Blk.BCList.Add(b)
                            End If
                        Else
                            If xLow Then
                                .Solids.Add(x1Blk.Solid)
                                x1Blk.Solid.BCList.Add(b)
                            End If
                            If xHigh Then
                                .Solids.Add(x2Blk.Solid)
                                x2Blk.Solid.BCList.Add(b)
                            End If
                            If yLow Then
                                .Solids.Add(y1Blk.Solid)
                                y1Blk.Solid.BCList.Add(b)
                            End If
                            If yHigh Then
                                .Solids.Add(y2Blk.Solid)
                                y2Blk.Solid.BCList.Add(b)
                            End If
                            If zLow Then
                                .Solids.Add(z1Blk.Solid)
                                z1Blk.Solid.BCList.Add(b)
                            End If
                            If zHigh Then
                                .Solids.Add(z2Blk.Solid)
                                z2Blk.Solid.BCList.Add(b)
                            End If
                        End If
                    End With
                ElseIf TypeOf b Is BCwPtSurfBlk Then
                    ' A BCwPtSurfBlk receives both the new pieces and their solid, in two separate
                    ' passes over the same flags.
                    With DirectCast(b, BCwPtSurfBlk)
                        If xLow Then
                            .Blocks.Add(x1Blk)
                            x1Blk.BCList.Add(b)
                        End If
                        If xHigh Then
                            .Blocks.Add(x2Blk)
                            x2Blk.BCList.Add(b)
                        End If
                        If yLow Then
                            .Blocks.Add(y1Blk)
                            y1Blk.BCList.Add(b)
                        End If
                        If yHigh Then
                            .Blocks.Add(y2Blk)
                            y2Blk.BCList.Add(b)
                        End If
                        If zLow Then
                            .Blocks.Add(z1Blk)
                            z1Blk.BCList.Add(b)
                        End If
                        If zHigh Then
                            .Blocks.Add(z2Blk)
                            z2Blk.BCList.Add(b)
                        End If
                        If xLow Then
                            .Solids.Add(x1Blk.Solid)
                            x1Blk.Solid.BCList.Add(b)
                        End If
                        If xHigh Then
                            .Solids.Add(x2Blk.Solid)
                            x2Blk.Solid.BCList.Add(b)
                        End If
                        If yLow Then
                            .Solids.Add(y1Blk.Solid)
                            y1Blk.Solid.BCList.Add(b)
                        End If
                        If yHigh Then
                            .Solids.Add(y2Blk.Solid)
                            y2Blk.Solid.BCList.Add(b)
                        End If
                        If zLow Then
                            .Solids.Add(z1Blk.Solid)
                            z1Blk.Solid.BCList.Add(b)
                        End If
                        If zHigh Then
                            .Solids.Add(z2Blk.Solid)
                            z2Blk.Solid.BCList.Add(b)
                        End If
                    End With
                ElseIf TypeOf b Is BCwRegion Then
                    With DirectCast(b, BCwRegion)
                        If xLow Then
                            .Blocks.Add(x1Blk)
                            x1Blk.BCList.Add(b)
                        End If
                        If xHigh Then
                            .Blocks.Add(x2Blk)
                            x2Blk.BCList.Add(b)
                        End If
                        If yLow Then
                            .Blocks.Add(y1Blk)
                            y1Blk.BCList.Add(b)
                        End If
                        If yHigh Then
                            .Blocks.Add(y2Blk)
                            y2Blk.BCList.Add(b)
                        End If
                        If zLow Then
                            .Blocks.Add(z1Blk)
                            z1Blk.BCList.Add(b)
                        End If
                        If zHigh Then
                            .Blocks.Add(z2Blk)
                            z2Blk.BCList.Add(b)
                        End If
                    End With
                End If
            Next

            Dim sf As GlbSurface.Surface
            Dim newSuf As GlbSurface.Surface
            For i As Integer = 1 To 6
                sf = blk.BSurfaces_array(i)
                ' Surface BCs move to the faces of the pieces that lie in the same plane as this
                ' block's face. For X1, x1Blk's X1 face covers the whole old face when it was cut.
                ' Otherwise the Y and Z slabs each contribute their X1 face, since their X range
                ' starts at the clamped regX1, which equals this block's X1. X2 is handled the
                ' same way with x2Blk.
                For Each b As BC In sf.BCList
                    Dim newsurfs As New List(Of GlbSurface.Surface)
                    Select Case sf.GetGlobalDirection()
                        Case GlbGeom.SurfDirEnum.X1
                            If xLow Then
                                newSuf = x1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            Else
                                If yLow Then
                                    newSuf = y1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If yHigh Then
                                    newSuf = y2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If zLow Then
                                    newSuf = z1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If zHigh Then
                                    newSuf = z2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                            End If
                        Case GlbGeom.SurfDirEnum.X2
                            If xHigh Then
                                newSuf = x2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            Else
                                If yLow Then
                                    newSuf = y1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If yHigh Then
                                    newSuf = y2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If zLow Then
                                    newSuf = z1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If zHigh Then
                                    newSuf = z2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                            End If
                        ' The X slabs span the full Y range, so their Y1 faces always lie on the
                        ' old Y1 plane. The Z slabs do so only when no Y1 slab was cut, because
                        ' regY1 was then clamped to this block's Y1. Y2 mirrors this with yHigh.
                        Case GlbGeom.SurfDirEnum.Y1
                            If xLow Then
                                newSuf = x1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If xHigh Then
                                newSuf = x2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If yLow Then
                                newSuf = y1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            Else
                                If zLow Then
                                    newSuf = z1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If zHigh Then
                                    newSuf = z2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                            End If
                        Case GlbGeom.SurfDirEnum.Y2
                            If xLow Then
                                newSuf = x1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If xHigh Then
                                newSuf = x2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If yHigh Then
                                newSuf = y2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            Else
                                If zLow Then
                                    newSuf = z1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                                If zHigh Then
                                    newSuf = z2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                                    newSuf.BCList.Add(b)
                                    newsurfs.Add(newSuf)
                                End If
                            End If
                        ' The X and Y slabs span the full Z range, so their Z1 faces always
                        ' qualify. z1Blk adds its own Z1 face when a Z1 slab exists; otherwise the
                        ' region itself reaches that face. Z2 mirrors this with z2Blk.
                        Case GlbGeom.SurfDirEnum.Z1
                            If xLow Then
                                newSuf = x1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If xHigh Then
                                newSuf = x2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If yLow Then
                                newSuf = y1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If yHigh Then
                                newSuf = y2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If zLow Then
                                newSuf = z1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                        Case GlbGeom.SurfDirEnum.Z2
                            If xLow Then
                                newSuf = x1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If xHigh Then
                                newSuf = x2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If yLow Then
                                newSuf = y1Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If yHigh Then
                                newSuf = y2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                            If zHigh Then
                                newSuf = z2Blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                                newSuf.BCList.Add(b)
                                newsurfs.Add(newSuf)
                            End If
                    End Select

                    ' Besides the face's own BCList, the BC's own surface list also receives every
                    ' new face. Which list that is depends on the BC type.
                    If TypeOf b Is BCwSurfs Then
                        Dim bSurfs As BCwSurfs = DirectCast(b, BCwSurfs)
                        For Each n As GlbSurface.Surface In newsurfs
                            bSurfs.TSurfaces.Add(n)
                        Next
                    ElseIf TypeOf b Is BCwRegion Then
                        Dim bReg As BCwRegion = DirectCast(b, BCwRegion)
                        For Each n As GlbSurface.Surface In newsurfs
                            bReg.TSurfaces.Add(n)
                        Next
                    ElseIf TypeOf b Is BCwPtSurfBlk Then
                        Dim ptblk As BCwPtSurfBlk = DirectCast(b, BCwPtSurfBlk)
                        For Each n As GlbSurface.Surface In newsurfs
                            ptblk.Surfaces.Add(n)
                        Next
                    End If
                Next
            Next

            ' Delete must run last because it clears BCList and the surfaces that the loops above
            ' read. It also releases this block's keys, its ID in Components and its drawing.
            blk.Delete()
        End Sub

        Public Sub MergeBlkSolids(ByVal sol As Solid)
            For Each b As Block In sol.Components.Values

            Next

        End Sub

        ''' <summary>
        ''' Removes the block from every structure that refers to it: its surfaces, shared keys,
        ''' block-level BCs, sensor lists, links, the solid's Components and the 3D view. Solid and
        ''' ID stay set, so ToString still works afterwards, which delete_block relies on for its
        ''' message.
        ''' </summary>
        Public Sub Delete()
            For i As Integer = 1 To 6
                Me.BSurfaces_array(i).Delete()
            Next i
            ' With the array set to Nothing, any method that loops over the six surfaces cannot be
            ' used on this block after Delete.
            BSurfaces_array = Nothing

            remove_keypt(X1key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(X2key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(Y1key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Y2key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Z1key, EMod.MeshProperties.KeyPntsZ)
            remove_keypt(Z2key, EMod.MeshProperties.KeyPntsZ)

            ' for each BC remove block and then delete BC from list
            For i As Integer = Me.BCList.Count - 1 To 0 Step -1
                ' Only the block is removed from each BC; the BC object itself stays even if it
                ' now lists no blocks. A BCwSolsBlks in solid mode refers to the solid rather than
                ' the block, so it is left as it is.
                If TypeOf Me.BCList(i) Is BCwBlocks Then
                    DirectCast(Me.BCList(i), BCwBlocks).Blocks.Remove(Me)
                ElseIf TypeOf Me.BCList(i) Is BCwRegion Then
                    DirectCast(Me.BCList(i), BCwRegion).Blocks.Remove(Me)
                ElseIf TypeOf Me.BCList(i) Is BCwSolsBlks Then
                    Dim soblk As BCwSolsBlks = DirectCast(Me.BCList(i), BCwSolsBlks)
                    If soblk.blnBlocks Then
                        soblk.Blocks.Remove(Me)
                    End If
                ElseIf TypeOf Me.BCList(i) Is BCwPtSurfBlk Then
                    Dim ptblk As BCwPtSurfBlk = DirectCast(Me.BCList(i), BCwPtSurfBlk)
                    ptblk.Blocks.Remove(Me)
                End If

            Next i
            Me.BCList.Clear()

            ' The Contains tests make these removals no-ops for blocks without a block or
            ' block-centre sensor.
            If EMod.SensorsBlocks.Contains(Me) Then EMod.SensorsBlocks.Remove(Me)
            If EMod.SensorsBlkCenters.Contains(Me) Then EMod.SensorsBlkCenters.Remove(Me)


            ' The loop runs from the end, which keeps indexes valid if entries are removed during
            ' it. A link whose second target is this block is deleted outright. A link whose first
            ' target is a set of blocks loses this block and is deleted only once that set becomes
            ' empty.
            For i As Integer = Me.Links.Count - 1 To 0 Step -1
                Dim lnk As Link = Me.Links.Item(i)
                If lnk.AppReg2 = LnkAR2Enum.Block AndAlso Object.ReferenceEquals(lnk.Block2, Me) Then
                    lnk.delete_link(lnk.Name)
                ElseIf lnk.AppReg1 = LnkAR1Enum.Block OrElse
                        lnk.AppReg1 = LnkAR1Enum.BlockCenters OrElse
                        lnk.AppReg1 = LnkAR1Enum.BlockSurfaces Then
                    lnk.Blocks1.Remove(Me)
                    If lnk.Blocks1.Count = 0 Then
                        lnk.delete_link(lnk.Name)
                    End If
                End If
            Next
            Me.Links.Clear()

            ' Components is keyed by the ID assigned in create_block or Create, so the block is
            ' removed by ID. DeleteFrom3D comes after this but still finds the drawing, because
            ' the handle is built from Solid and ID, which are unchanged.
            Me.Solid.Components.Remove(ID)

            ' remove artifact from opengl window
            Me.DeleteFrom3D()

        End Sub

        ''' <summary>
        ''' Script command that finds the block by solid name and numeric ID, deletes it and logs
        ''' the call. It does not rebuild the mesh; delete_blocks does that once after all its
        ''' deletions.
        ''' </summary>
        Public Sub delete_block(ByVal SolidName_ As String, ByVal BlockID_ As String)
            Dim blk As Block = EMod.Solid_GetByName(SolidName_).Components.Item(CInt(BlockID_))

            blk.Delete()

            ' Logged after the deletion. blk.ToString still works here because Delete leaves Solid
            ' and ID set.
            GlbDefinition.User.PrintCmd("block.delete_block(" & SolidName_ & ", " & BlockID_ & ")", True)
            GlbDefinition.User.PrintComment("Block < " & blk.ToString & " > deleted successfully", False)
        End Sub

        ''' <summary>
        ''' Takes space-separated "Solid.ID" names, such as "Base.1 Base.4". A token that does not
        ''' split on "." into exactly two parts is skipped without a message; that includes an empty
        ''' token from a double space and a solid name containing a dot. The mesh is rebuilt and the
        ''' current drawn geometry cleared once, after the loop.
        ''' </summary>
        Public Sub delete_blocks(ByVal BlockNames_ As String)
            ' incMultiFuncLevel and decMultiFuncLevel bracket the nested delete_block calls, which
            ' log themselves as they run.
            GlbDefinition.User.incMultiFuncLevel()

            Dim blkNames() As String
            blkNames = BlockNames_.Split(" "c)

            For i As Integer = 0 To blkNames.Length - 1
                Dim nameID() As String
                nameID = blkNames(i).Split("."c)
                If nameID.Length = 2 Then
                    delete_block(nameID(0), nameID(1))
                End If
            Next

            EMod.MeshProperties.mesh()
            GlbDrawE.CurrentGeometry.Clear()

            GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("block.delete_blocks(" & BlockNames_ & ")", True)
            GlbDefinition.User.PrintComment("Blocks < " & BlockNames_ & " > deleted successfully", False)
        End Sub

        ''' <summary>
        ''' Returns i_ when that ID is free in sol. Otherwise it searches upward from MaxBlkID,
        ''' advancing MaxBlkID as it goes. Example: Components {1, 2, 3}, request 2, MaxBlkID 0:
        ''' MaxBlkID becomes 3, 3 is taken, 4 is free, so 4 is returned and MaxBlkID stays 4.
        ''' </summary>
        Public Function GetBlkIDinSolid(ByVal sol As GlbGeom.Solid, ByVal i_ As Integer) As Integer
            Dim i As Integer = i_

            If sol.Components.ContainsKey(i) Then
                ' A MaxBlkID of 0 is treated as unset and seeded with the component count before
                ' the search starts.
                If sol.MaxBlkID = 0 Then sol.MaxBlkID = sol.Components.Count

                i = sol.MaxBlkID

                While sol.Components.ContainsKey(i)
                    sol.MaxBlkID += 1
                    i = sol.MaxBlkID
                End While
            End If

            Return i
        End Function
        ''' <summary>
        ''' Script command that builds a block from text arguments. The order of steps matters: the
        ''' solid is found before the ID is resolved and before SetColor reads it; surfaces exist
        ''' before setBlockDimensions draws and redraws links; the bounds, given in frame Coord_,
        ''' become global inside setBlockDimensions; the block joins Components before it may be
        ''' unincluded. The logged command carries the ID actually used, which can differ from the
        ''' one requested.
        ''' </summary>
        Public Sub create_block(ByVal SolidName_ As String, ByVal ID_ As String, ByVal X1_ As String, _
                                ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, _
                                ByVal Y2_ As String, ByVal Z2_ As String, ByVal CutOut_ As String, _
                                ByVal Coord_ As String, Optional ByVal InitTemp_ As String = "", _
                                Optional ByVal Direction2D_ As String = "0", Optional ByVal Thickness_ As String = "0", Optional ByVal MakeIn3d_ As Boolean = True)
            Solid = EMod.Solid_GetByName(SolidName_)
            ID_ = CStr(GetBlkIDinSolid(Solid, CInt(ID_)))

            ID = CInt(ID_)
            strInitTemp = InitTemp_
            thickness = CDbl(Thickness_)
            ' The direction arrives as the enum's integer value in text, "0" by default, and
            ' thickness as plain numeric text.
            direction2D = CType(CInt(Direction2D_), GlbGeom.Direction2DEnum)
            GlbDefinition.User.FixLeftRight(CDbl(X1_), CDbl(X2_), CDbl(Y1_), CDbl(Y2_), CDbl(Z1_), CDbl(Z2_))

            ' Coord_ is looked up by name in EMod.CoordFrames. The six bounds are then read as
            ' coordinates in that frame, not global ones.
            Dim crdfrm As CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, EMod.CoordFrames)

            Me.CutOut = CBool(CutOut_)

            ' SetColor runs before anything is drawn, so the first draw already uses the block's
            ' colour.
            Me.SetColor()
            ' Surfaces must exist before setBlockDimensions, because its redraw calls
            ' Remake3DAssociations, which walks all six surfaces.
            Set_Surfaces_Of_Block(Me)

            setBlockDimensions(CDbl(X1_), CDbl(X2_), CDbl(Y1_), CDbl(Y2_), CDbl(Z1_), CDbl(Z2_), crdfrm, MakeIn3d_)

            ' Add cannot collide here because GetBlkIDinSolid returned an ID that is not yet in
            ' Components.
            Solid.Components.Add(ID, Me)
            ' The keys first join the shared lists through setBlockDimensions, then are swapped
            ' here for detached copies when the solid is not included.
            If Not Solid.Include Then unincludeBlock()

            GlbDefinition.User.PrintCmd("block.create_block(" & SolidName_ & ", " & ID_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & CutOut_ & ", " & Coord_ & ", " & InitTemp_ & ", " & Direction2D_ & ", " & Thickness_ & ", " & MakeIn3d_ & ")", True)
            GlbDefinition.User.PrintComment("Block < " & Me.ToString & " > created successfully", False)

        End Sub

        ''' <summary>
        ''' Builds a block from values that are already parsed. Unlike create_block, it calls
        ''' neither SetColor nor PrintCmd, and its ID search starts at MaxBlkID even when that is
        ''' still 0. Example: IDs {0, 1} taken, 1 requested, MaxBlkID 0: i starts at 0, which is
        ''' taken, and MaxBlkID climbs to 2, which is returned.
        ''' </summary>
        Public Sub Create(ByVal Solid_ As Solid, _
                          ByVal ID_ As String, _
                          ByVal X1_ As Double, _
                          ByVal Y1_ As Double, _
                          ByVal Z1_ As Double, _
                          ByVal X2_ As Double, _
                          ByVal Y2_ As Double, _
                          ByVal Z2_ As Double, _
                          ByVal CutOut_ As String, _
                          ByVal Coord_ As String, _
                          ByVal initTemp_ As String, _
                          ByVal dir2d_ As GlbGeom.Direction2DEnum, _
                          ByVal thickness_ As Double)

            Me.Solid = Solid_
            Dim i As Integer = CInt(ID_)

            If Solid_.Components.ContainsKey(i) Then
                i = Solid_.MaxBlkID

                While Solid_.Components.ContainsKey(i)
                    Solid_.MaxBlkID += 1
                    i = Solid_.MaxBlkID
                End While
            End If
            Me.ID = i
            ' Surfaces are set before setBlockDimensions for the same reason as in create_block:
            ' its default Remake3D redraw walks the surfaces' links.
            Set_Surfaces_Of_Block(Me)

            Dim crdfrm As CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, EMod.CoordFrames)

            Me.strInitTemp = initTemp_
            Me.direction2D = dir2d_
            Me.thickness = thickness_
            setBlockDimensions(X1_, X2_, Y1_, Y2_, Z1_, Z2_, crdfrm)

            Me.CutOut = CBool(CutOut_)

            ' creating block from file
            Solid_.Components.Add(Me.ID, Me)
            If Not Solid_.Include Then unincludeBlock()

        End Sub

        ''' <summary>
        ''' Moves a block with its frame. The current global corners are read back into the old
        ''' frame's local coordinates, then placed again with the new frame. Example: old origin
        ''' (10,0,0) and new origin (20,0,0), both X+/Y+: a global X1 of 12 is local 2 and becomes
        ''' global 22.
        ''' </summary>
        Public Sub changeBlockCoordFrame(ByVal oldCoordFrame As CoordFrame, ByVal newCoordFrame As CoordFrame)
            Dim tempX1, tempX2, tempY1, tempY2, tempZ1, tempZ2 As Double
            tempX1 = 0
            tempX2 = 0
            tempY1 = 0
            tempY2 = 0
            tempZ1 = 0
            tempZ2 = 0

            getSolidValuesFromBlockValuesAndCoordFrame(X1user, Y1user, Z1user, oldCoordFrame, tempX1, tempY1, tempZ1)
            getSolidValuesFromBlockValuesAndCoordFrame(X2user, Y2user, Z2user, oldCoordFrame, tempX2, tempY2, tempZ2)

            GlbDefinition.User.FixLeftRight(tempX1, tempX2, tempY1, tempY2, tempZ1, tempZ2)
            setBlockDimensions(tempX1, tempX2, tempY1, tempY2, tempZ1, tempZ2, newCoordFrame)
        End Sub

        ''' <summary>
        ''' Turns a global point into coordinates of frame crdfrm: the origin is subtracted, then
        ''' the axis swap of getMoveValuesFromCoordFrame is undone. Example with Xdir "Y+", Ydir
        ''' "Z+" and origin (10,0,0): global (13,1,2) becomes (3,1,2) after the shift, giving local
        ''' x 1, y 2, z 3.
        ''' </summary>
        Public Shared Sub getSolidValuesFromBlockValuesAndCoordFrame(ByVal inBlockX_ As Double, _
                                                                     ByVal inBlockY_ As Double, _
                                                                     ByVal inBlockZ_ As Double, _
                                                                     ByVal crdfrm As CoordFrame, _
                                                                     ByRef outX As Double, _
                                                                     ByRef outY As Double, _
                                                                     ByRef outZ As Double)
            Dim solidX, solidY, solidZ As Double

            With crdfrm
                inBlockX_ -= .X
                inBlockY_ -= .Y
                inBlockZ_ -= .Z

                If .Xdir = "X+" Then
                    solidX = inBlockX_
                    If .Ydir = "Y+" Then
                        solidY = inBlockY_
                        solidZ = inBlockZ_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -inBlockY_
                        solidZ = -inBlockZ_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = -inBlockY_
                        solidY = inBlockZ_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = inBlockY_
                        solidY = -inBlockZ_
                    End If
                ElseIf .Xdir = "X-" Then
                    solidX = -inBlockX_
                    If .Ydir = "Y+" Then
                        solidY = inBlockY_
                        solidZ = -inBlockZ_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -inBlockY_
                        solidZ = inBlockZ_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = inBlockY_
                        solidY = inBlockZ_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -inBlockY_
                        solidY = -inBlockZ_
                    End If
                ElseIf .Xdir = "Y+" Then
                    If .Ydir = "X+" Then
                        solidY = inBlockX_
                        solidX = inBlockY_
                        solidZ = -inBlockZ_
                    ElseIf .Ydir = "X-" Then
                        solidY = -inBlockX_
                        solidX = inBlockY_
                        solidZ = inBlockZ_
                    ElseIf .Ydir = "Z+" Then
                        solidY = inBlockZ_
                        solidZ = inBlockX_
                        solidX = inBlockY_
                    ElseIf .Ydir = "Z-" Then
                        solidY = -inBlockZ_
                        solidZ = -inBlockX_
                        solidX = inBlockY_
                    End If
                ElseIf .Xdir = "Y-" Then
                    If .Ydir = "X+" Then
                        solidY = inBlockX_
                        solidX = -inBlockY_
                        solidZ = inBlockZ_
                    ElseIf .Ydir = "X-" Then
                        solidY = -inBlockX_
                        solidX = -inBlockY_
                        solidZ = -inBlockZ_
                    ElseIf .Ydir = "Z+" Then
                        solidX = -inBlockY_
                        solidY = inBlockZ_
                        solidZ = -inBlockX_
                    ElseIf .Ydir = "Z-" Then
                        solidX = -inBlockY_
                        solidY = -inBlockZ_
                        solidZ = inBlockX_
                    End If
                ElseIf .Xdir = "Z+" Then
                    If .Ydir = "X+" Then
                        solidX = inBlockZ_
                        solidY = inBlockX_
                        solidZ = inBlockY_
                    ElseIf .Ydir = "X-" Then
                        solidX = inBlockZ_
                        solidY = -inBlockX_
                        solidZ = -inBlockY_
                    ElseIf .Ydir = "Y+" Then
                        solidX = inBlockZ_
                        solidY = inBlockY_
                        solidZ = -inBlockX_
                    ElseIf .Ydir = "Y-" Then
                        solidX = inBlockZ_
                        solidY = -inBlockY_
                        solidZ = inBlockX_
                    End If
                ElseIf .Xdir = "Z-" Then
                    If .Ydir = "X+" Then
                        solidX = -inBlockZ_
                        solidY = inBlockX_
                        solidZ = -inBlockY_
                    ElseIf .Ydir = "X-" Then
                        solidX = -inBlockZ_
                        solidY = -inBlockX_
                        solidZ = inBlockY_
                    ElseIf .Ydir = "Y+" Then
                        solidX = -inBlockZ_
                        solidY = inBlockY_
                        solidZ = inBlockX_
                    ElseIf .Ydir = "Y-" Then
                        solidX = -inBlockZ_
                        solidY = -inBlockY_
                        solidZ = -inBlockX_
                    End If
                End If

            End With
            ' If Xdir and Ydir match none of the cases, solidX, solidY and solidZ keep their
            ' default 0. create_coord_frame and modify_coord_frame refuse such pairs through
            ' isValidDirection.
            outX = solidX
            outY = solidY
            outZ = solidZ
        End Sub

        ''' <summary>
        ''' Rotates a vector from frame axes to global axes in place, without shifting by the
        ''' origin, so it also serves for moves. Local x goes along Xdir, local y along Ydir, and
        ''' local z along the axis getZDir reports. Example with Xdir "X+" and Ydir "Z+": (1,2,3)
        ''' becomes (1,-3,2), since local z points along global -Y.
        ''' </summary>
        Public Shared Sub getMoveValuesFromCoordFrame(ByRef X_ As Double, ByRef Y_ As Double, ByRef Z_ As Double, ByVal crdfrm As CoordFrame)
            Dim solidX, solidY, solidZ As Double

            With crdfrm
                If .Xdir = "X+" Then
                    solidX = X_
                    If .Ydir = "Y+" Then
                        solidY = Y_
                        solidZ = Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidY = -Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidY = Z_
                    End If
                ElseIf .Xdir = "X-" Then
                    solidX = -X_
                    If .Ydir = "Y+" Then
                        solidY = Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidZ = Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidY = Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidY = -Z_
                    End If
                ElseIf .Xdir = "Y+" Then
                    solidY = X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidZ = Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidX = Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidX = -Z_
                    End If
                ElseIf .Xdir = "Y-" Then
                    solidY = -X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidZ = Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidX = -Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidX = Z_
                    End If
                ElseIf .Xdir = "Z+" Then
                    solidZ = X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidY = Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidY = -Z_
                    ElseIf .Ydir = "Y+" Then
                        solidY = Y_
                        solidX = -Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidX = Z_
                    End If
                ElseIf .Xdir = "Z-" Then
                    solidZ = -X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidY = -Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidY = Z_
                    ElseIf .Ydir = "Y+" Then
                        solidY = Y_
                        solidX = Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidX = -Z_
                    End If
                End If
            End With
            X_ = solidX
            Y_ = solidY
            Z_ = solidZ
        End Sub

        ''' <summary>
        ''' Converts a local point to global: rotate with getMoveValuesFromCoordFrame, then add the
        ''' frame origin. Example: origin (5,0,0) with X+/Z+ turns (1,2,3) into (6,-3,2).
        ''' </summary>
        Public Shared Sub getGlobalValuesFromSolidCoordsAndCrdFrm(ByVal inX As Double, _
                                                                  ByVal inY As Double, _
                                                                  ByVal inZ As Double, _
                                                                  ByVal Coord_ As CoordFrame, _
                                                                  ByRef outX As Double, _
                                                                  ByRef outY As Double, _
                                                                  ByRef outZ As Double)
            outX = inX
            outY = inY
            outZ = inZ

            getMoveValuesFromCoordFrame(outX, outY, outZ, Coord_)

            With Coord_
                outX += .X
                outY += .Y
                outZ += .Z
            End With
        End Sub

        ''' <summary>
        ''' Converts both corners from Coord_ to global coordinates and passes the six values
        ''' through FixLeftRight before storing them. This matters where a frame reverses an axis:
        ''' with Xdir "X-" and origin 0, local x 1..4 comes out as global -1..-4, so the low corner
        ''' is no longer first.
        ''' </summary>
        Public Sub setBlockDimensions(ByVal X1_ As Double, ByVal X2_ As Double, ByVal Y1_ As Double, ByVal Y2_ As Double, ByVal Z1_ As Double, ByVal Z2_ As Double, ByVal Coord_ As CoordFrame, Optional ByVal Remake3D As Boolean = True)
            Dim gX1_, gX2_, gY1_, gY2_, gZ1_, gZ2_ As Double
            getGlobalValuesFromSolidCoordsAndCrdFrm(X1_, Y1_, Z1_, Coord_, gX1_, gY1_, gZ1_)
            getGlobalValuesFromSolidCoordsAndCrdFrm(X2_, Y2_, Z2_, Coord_, gX2_, gY2_, gZ2_)

            GlbDefinition.User.FixLeftRight(gX1_, gX2_, gY1_, gY2_, gZ1_, gZ2_)

            setGlobalBlockDimensions(gX1_, gX2_, gY1_, gY2_, gZ1_, gZ2_, Remake3D)
        End Sub

        ''' <summary>
        ''' Script command that changes a block in place. Unlike create_block, the six bounds are
        ''' taken as global values, with no coordinate frame. An empty CutOut_, direction2D_ or
        ''' thickness_ leaves that setting unchanged. The bounds are always required; they are
        ''' snapped to keys again and redrawn through setGlobalBlockDimensions.
        ''' </summary>
        Public Sub modify_block(ByVal SolidName_ As String, ByVal ID_ As String, ByVal X1_ As String, _
                                ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, _
                                ByVal Z2_ As String, ByVal CutOut_ As String, _
                                Optional ByVal direction2D_ As String = "", Optional ByVal thickness_ As String = "")
            Dim blk As Block = EMod.Solid_GetByName(SolidName_).Components.Item(CInt(ID_))

            If CutOut_ <> "" Then blk.CutOut = CBool(CutOut_)
            ' The direction and thickness are set before the bounds, so the redraw below already
            ' draws a box or a surface to match. The old box or surface is deleted first, while
            ' DeleteFrom3D still picks its call by the old direction.
            If direction2D_ <> "" Then
                If Not blk.Solid.Hidden AndAlso Not GlbDefinition.User.DontDraw3D Then blk.DeleteFrom3D()
                blk.direction2D = CType(CInt(direction2D_), GlbGeom.Direction2DEnum)
            End If
            If thickness_ <> "" Then blk.thickness = CDbl(thickness_)

            ' Remake3D keeps its default of True here, so the solid's Hidden flag and DontDraw3D
            ' are the only gates on the redraw inside.
            blk.setGlobalBlockDimensions(CDbl(X1_), CDbl(X2_), CDbl(Y1_), CDbl(Y2_), CDbl(Z1_), CDbl(Z2_))

            GlbDefinition.User.PrintCmd("block.modify_block(" & SolidName_ & ", " & ID_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & CutOut_ & ", " & direction2D_ & ", " & thickness_ & ")", True)
            GlbDefinition.User.PrintComment("Block < " & blk.ToString & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Moves blocks, given as space-separated IDs in the source solid, into another solid. An
        ''' existing solid with the target name is used as it is. Otherwise a new one is made with
        ''' the source's frame, material, part, colour, assembly, Include and Hidden settings.
        ''' Several IDs produce an imported solid; a single ID produces a cuboid spanning that
        ''' block's bounds.
        ''' </summary>
        Public Sub move_blocks_to_solid(ByVal BlockSolName_ As String, ByVal BlockIDs_ As String, ByVal newSolidName_ As String)
            Dim blockIDArr As String() = BlockIDs_.Split(" "c)
            Dim srcSolid As Solid = EMod.Solid_GetByName(BlockSolName_)
            Dim newSolid As Solid = Nothing
            If EMod.Solid_Exists(newSolidName_) Then ' newSolidName_ already exists
                newSolid = EMod.Solid_GetByName(newSolidName_)
            ElseIf blockIDArr.Length > 1 Then ' multiple blocks specified
                newSolid = New Solid_Imported()
                newSolid.Create_solid_helper(newSolidName_, srcSolid.Coord, srcSolid.mat.Name, srcSolid.PartPtr.Name,
                                              GlbDefinition.User.getColorName(srcSolid.Color), srcSolid.PartPtr.AssemblyPtr.Name, srcSolid.Include, srcSolid.Hidden,
                                              srcSolid.X1, srcSolid.Y1, srcSolid.Z1, "False", EMod.Solid_IndexOf(srcSolid), "", False)
            ElseIf blockIDArr.Length = 1 Then ' single block specified
                newSolid = New Cuboid()
                Dim frontBlk As Block = srcSolid.Components.Item(CInt(blockIDArr(0)))
                newSolid.Create_solid_helper(newSolidName_, srcSolid.Coord, srcSolid.mat.Name, srcSolid.PartPtr.Name,
                                             GlbDefinition.User.getColorName(srcSolid.Color), srcSolid.PartPtr.AssemblyPtr.Name, srcSolid.Include, srcSolid.Hidden,
                                             frontBlk.X1user, frontBlk.Y1user, frontBlk.Z1user, "False",
                                             EMod.Solid_IndexOf(srcSolid), "", False)
                ' Create_solid_helper receives only the block's low corner, so the cuboid's high
                ' corner is set afterwards from the same block.
                DirectCast(newSolid, Cuboid).X2 = frontBlk.X2user
                DirectCast(newSolid, Cuboid).Y2 = frontBlk.Y2user
                DirectCast(newSolid, Cuboid).Z2 = frontBlk.Z2user
            End If

            If blockIDArr.Length >= 1 Then
                For i As Integer = 0 To blockIDArr.Length - 1
                    Dim blk As Block = GlbDefinition.User.getBlockFromName(BlockSolName_ & "." & blockIDArr(i))
                    ' The 3D handle is the solid name and ID, so the old object is deleted
                    ' before either changes and the block is drawn again under its new handle.
                    If Not blk.Solid.Hidden AndAlso Not GlbDefinition.User.DontDraw3D Then blk.DeleteFrom3D()
                    ' The block keeps its keys and bounds, but its ID in the target solid may
                    ' change: it stays the same when free there, and otherwise GetBlkIDinSolid
                    ' picks a free one. The block is drawn again under its new handle only when
                    ' the target solid is visible and DontDraw3D is off.
                    srcSolid.Components.Remove(blk.ID)
                    blk.Solid = Nothing
                    Dim newBlkID As Integer = GetBlkIDinSolid(newSolid, blk.ID)
                    blk.ID = newBlkID
                    blk.Solid = newSolid
                    newSolid.Components.Add(blk.ID, blk)
                    If Not newSolid.Hidden AndAlso Not GlbDefinition.User.DontDraw3D Then blk.MakeIn3D()
                Next
            End If

            GlbDefinition.User.PrintCmd("block.move_blocks_to_solid(" & BlockSolName_ & ", " & BlockIDs_ & ", " & newSolidName_ & ")", True)
            GlbDefinition.User.PrintComment("Blocks of Solid < " & BlockSolName_ & " > IDs < " & BlockIDs_ & " > moved to solid < " & newSolidName_ & " > successfully", False)
        End Sub

        ''' <summary>
        ''' Collapses a ThreeD block onto a plane; a block that is already 2D is left unchanged.
        ''' localDir 0, 1 and 2 pick X, Y and Z, and 3 lets SmallestDir choose the thinnest axis.
        ''' shiftDir puts the plane at the middle (0), the low bound (1) or the high bound (2); any
        ''' other value leaves the plane coordinate at 0. The old extent becomes the thickness.
        ''' </summary>
        Public Sub SwitchTo2D(ByVal localDir As Byte, ByVal shiftDir As Byte)
            If direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                If localDir = 3 Then
                    Select Case SmallestDir
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            localDir = 0
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            localDir = 1
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            localDir = 2
                    End Select
                End If
                Select Case localDir
                    Case 0
                        Dim newX As Double = 0
                        Select Case shiftDir
                            Case 0
                                newX = (X2 + X1) / 2
                            Case 1
                                newX = X1
                            Case 2
                                newX = X2
                        End Select
                        ' Example: X 2..6 with shiftDir 0 gives X1 = X2 = 4 and thickness 6 - 2 =
                        ' 4, sent with direction code 1. All arguments are evaluated before
                        ' modify_block changes the bounds. The numbers reach its String parameters
                        ' by implicit conversion.
                        Me.modify_block(Solid.Name, CStr(ID), CStr(newX), Y1, Z1, CStr(newX), Y2, Z2, CutOut, 1, X2 - X1)
                    Case 1
                        Dim newY As Double = 0
                        Select Case shiftDir
                            Case 0
                                newY = (Y2 + Y1) / 2
                            Case 1
                                newY = Y1
                            Case 2
                                newY = Y2
                        End Select
                        Me.modify_block(Solid.Name, CStr(ID), X1, CStr(newY), Z1, X2, CStr(newY), Z2, CutOut, 2, Y2 - Y1)
                    Case 2
                        Dim newZ As Double = 0
                        Select Case shiftDir
                            Case 0
                                newZ = (Z2 + Z1) / 2
                            Case 1
                                newZ = Z1
                            Case 2
                                newZ = Z2
                        End Select
                        Me.modify_block(Solid.Name, CStr(ID), X1, Y1, CStr(newZ), X2, Y2, CStr(newZ), CutOut, 3, Z2 - Z1)
                End Select
            End If

        End Sub
        Public Sub SwitchTo3D_NOT_WORKING_YET(Optional ByVal shiftDir As String = "0")
            Dim dir1dist, dir2dist As Double
            Select Case shiftDir
                Case "1"
                    dir1dist = thickness
                    dir2dist = 0
                Case "2"
                    dir1dist = 0
                    dir2dist = thickness
                Case Else
                    dir1dist = thickness / 2
                    dir2dist = thickness / 2
            End Select

            Select Case direction2D
                Case GlbGeom.Direction2DEnum.TwoDX
                    Dim newX1 As Double = X1 - dir1dist
                    Dim newX2 As Double = X2 + dir2dist
                    Me.modify_block(Solid.Name, CStr(ID), CStr(newX1), Y1, Z1, CStr(newX2), Y2, Z2, CutOut, 0, "")
                Case GlbGeom.Direction2DEnum.TwoDY
                    Dim newY1 As Double = Y1 - dir1dist
                    Dim newY2 As Double = Y2 + dir2dist
                    Me.modify_block(Solid.Name, CStr(ID), X1, CStr(newY1), Z1, X2, CStr(newY2), Z2, CutOut, 0, "")
                Case GlbGeom.Direction2DEnum.TwoDZ
                    Dim newZ1 As Double = Z1 - dir1dist
                    Dim newZ2 As Double = Z2 + dir2dist
                    Me.modify_block(Solid.Name, CStr(ID), X1, Y1, CStr(newZ1), X2, Y2, CStr(newZ2), CutOut, 0, "")
            End Select
        End Sub
        ''' <summary>
        ''' Gives blk six new surfaces in slots 1 to 6. Each surface points back at blk, and surface
        ''' i gets the local direction whose SurfDirEnum value is i. Surfaces already in those slots
        ''' are replaced, not deleted. The method works on the blk argument rather than on Me;
        ''' create_block and Create pass Me.
        ''' </summary>
        Public Sub Set_Surfaces_Of_Block(ByRef blk As Block)
            For i As Integer = 1 To 6
                Dim surf As New GlbSurface.Surface
                surf.Block = blk
                surf.SetLocalDirection(CType(i, GlbGeom.SurfDirEnum))
                blk.BSurfaces_array(i) = surf
            Next i
        End Sub
        ''' <summary>
        ''' Finds a surface by its local direction and throws "Surface not found" when none matches,
        ''' so callers get an exception rather than Nothing.
        ''' </summary>
        Public Function getSurfofDir_local(ByVal sdir As GlbGeom.SurfDirEnum) As GlbSurface.Surface
            For i As Integer = 1 To 6
                If Me.BSurfaces_array(i).GetLocalDirection = sdir Then Return Me.BSurfaces_array(i)
            Next i

            Throw New Exception("Surface not found")
        End Function
        ''' <summary>
        ''' Finds a surface by GetGlobalSurfDir and throws when none matches. SubtractInnerRegion
        ''' and the rotate and mirror methods call this without checks, relying on every face being
        ''' present.
        ''' </summary>
        Public Function getSurfofGlobalDir(ByVal sdir As GlbGeom.SurfDirEnum) As GlbSurface.Surface
            For i As Integer = 1 To 6
                Dim surf As GlbSurface.Surface = Me.BSurfaces_array(i)
                If surf.GetGlobalSurfDir = sdir Then Return surf
            Next i
            Throw New Exception("Surface not found")
        End Function
        ''' <summary>
        ''' Reassigns local directions of the four faces around one axis to follow a rotation of the
        ''' block. idirect 1 touches the Y and Z faces, 2 the X and Z faces, and 3 the X and Y
        ''' faces; any other value changes nothing. ntimes is the number of quarter turns. CInt
        ''' rounds a half to even, so 45 gives 0 and 135 gives 2, and a negative angle runs no
        ''' turns.
        ''' </summary>
        Public Sub Rotate_Surfaces_Of_Block(ByRef blk As Block, ByVal idirect As Byte, ByVal Rotangle As Integer)
            Dim ntimes As Integer = CInt(Rotangle / 90.0)
            Dim surfs As New List(Of GlbSurface.Surface)
            Dim temporder As New List(Of GlbGeom.SurfDirEnum)
            Select Case idirect
                Case 1
                    Dim y2_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                    Dim z2_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                    Dim y1_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                    Dim z1_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                    surfs.Add(y2_surf)
                    surfs.Add(z2_surf)
                    surfs.Add(y1_surf)
                    surfs.Add(z1_surf)
                    temporder.Add(GlbGeom.SurfDirEnum.Y2)
                    temporder.Add(GlbGeom.SurfDirEnum.Z2)
                    temporder.Add(GlbGeom.SurfDirEnum.Y1)
                    temporder.Add(GlbGeom.SurfDirEnum.Z1)
                    ' Each turn moves the first direction to the end. For idirect 1 and 90 degrees
                    ' the order becomes Z2, Y1, Z1, Y2, so the face now at global Y2 takes local
                    ' Z2 and the one at Z1 takes local Y2. Four turns, as for 360 degrees, restore
                    ' the starting order.
                    For i As Integer = 1 To ntimes
                        Dim it As GlbGeom.SurfDirEnum = temporder(0)
                        temporder.RemoveAt(0)
                        temporder.Add(it)
                    Next i
                    For i As Integer = 0 To surfs.Count - 1
                        surfs(i).SetLocalDirection(temporder(i))
                    Next i
                Case 2
                    Dim x2_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                    Dim z1_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                    Dim x1_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                    Dim z2_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                    surfs.Add(x2_surf)
                    surfs.Add(z1_surf)
                    surfs.Add(x1_surf)
                    surfs.Add(z2_surf)
                    temporder.Add(GlbGeom.SurfDirEnum.X2)
                    temporder.Add(GlbGeom.SurfDirEnum.Z1)
                    temporder.Add(GlbGeom.SurfDirEnum.X1)
                    temporder.Add(GlbGeom.SurfDirEnum.Z2)
                    For i As Integer = 1 To ntimes
                        Dim it As GlbGeom.SurfDirEnum = temporder(0)
                        temporder.RemoveAt(0)
                        temporder.Add(it)
                    Next i
                    For i As Integer = 0 To surfs.Count - 1
                        surfs(i).SetLocalDirection(temporder(i))
                    Next i
                Case 3
                    Dim x2_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                    Dim y2_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                    Dim x1_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                    Dim y1_surf As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                    surfs.Add(x2_surf)
                    surfs.Add(y2_surf)
                    surfs.Add(x1_surf)
                    surfs.Add(y1_surf)
                    temporder.Add(GlbGeom.SurfDirEnum.X2)
                    temporder.Add(GlbGeom.SurfDirEnum.Y2)
                    temporder.Add(GlbGeom.SurfDirEnum.X1)
                    temporder.Add(GlbGeom.SurfDirEnum.Y1)
                    For i As Integer = 1 To ntimes
                        Dim it As GlbGeom.SurfDirEnum = temporder(0)
                        temporder.RemoveAt(0)
                        temporder.Add(it)
                    Next i
                    For i As Integer = 0 To surfs.Count - 1
                        surfs(i).SetLocalDirection(temporder(i))
                    Next i
            End Select
        End Sub
        ''' <summary>
        ''' Swaps the local direction of the two faces on the chosen axis to their opposites through
        ''' GetNegativeSurfDir. idirect 1, 2 and 3 select X, Y and Z; any other value changes
        ''' nothing. Both faces are fetched by global direction before either one is changed.
        ''' </summary>
        Public Sub Mirror_Surfaces_Of_Block(ByRef blk As Block, ByVal idirect As Byte)
            Select Case idirect
                Case 1
                    Dim xneg As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                    Dim xpos As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                    xneg.SetLocalDirection(xneg.GetNegativeSurfDir(xneg.GetLocalDirection()))
                    xpos.SetLocalDirection(xpos.GetNegativeSurfDir(xpos.GetLocalDirection()))
                Case 2
                    Dim yneg As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                    Dim ypos As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                    yneg.SetLocalDirection(yneg.GetNegativeSurfDir(yneg.GetLocalDirection()))
                    ypos.SetLocalDirection(ypos.GetNegativeSurfDir(ypos.GetLocalDirection()))
                Case 3
                    Dim zneg As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                    Dim zpos As GlbSurface.Surface = blk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                    zneg.SetLocalDirection(zneg.GetNegativeSurfDir(zneg.GetLocalDirection()))
                    zpos.SetLocalDirection(zpos.GetNegativeSurfDir(zpos.GetLocalDirection()))
            End Select
        End Sub
        ''' <summary>
        ''' Returns the temperature from the first included temperature BC with PlaneSW 0 whose
        ''' Blocks list contains this block, scanning EMod.BCTemperatures in its own enumeration
        ''' order. DataSW 0 gives TempValue; any other value gives the first entry of the first
        ''' table, read as Single. If that read throws, or no BC matches, the model's default
        ''' EMod.ModelVars.Temp is returned.
        ''' </summary>
        Public ReadOnly Property Temperature_Constant() As Single
            Get
                Dim temp As Single
                For Each cBC As BCTemp.Temperature In EMod.BCTemperatures.Values
                    If (cBC.Include) AndAlso (cBC.PlaneSW = 0) Then
                        If cBC.Blocks.Contains(Me) Then
                            If cBC.DataSW = 0 Then
                                'Constant value
                                temp = cBC.TempValue
                                Return temp
                            Else
                                'Time Table
                                Try
                                    temp = CSng(cBC.Tables(0).TableProps(0).Value)
                                    Return temp
                                Catch
                                    Return EMod.ModelVars.Temp
                                End Try
                            End If
                        End If
                    End If
                Next
                Return EMod.ModelVars.Temp
            End Get
        End Property
        ''' <summary>
        ''' Only the ID as text, such as "3". ToString adds the solid name, and ToString is what
        ''' sensor and 3D lookups compare against.
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return ID.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gives Solid.Name &amp; "." &amp; ID, such as "Base.3". This string is the 3D object
        ''' handle and the name form that getBlockFromName is given in move_blocks_to_solid, so it
        ''' changes whenever Solid or ID does.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.Solid.Name + "." + ID.ToString
        End Function
#End Region

#Region "Modelling Methods"

        ''' <summary>
        ''' Geometric midpoint of blk's key positions. It reads only the argument, not Me.
        ''' </summary>
        Public Sub getBlockCenterLocation(ByVal blk As Block, ByRef outX As Double, ByRef outY As Double, ByRef outZ As Double)

            outX = (blk.X1 + blk.X2) / 2
            outY = (blk.Y1 + blk.Y2) / 2
            outZ = (blk.Z1 + blk.Z2) / 2
        End Sub

        ''' <summary>
        ''' Finds a point inside blk, preferably in a mesh cell whose material is the block's own.
        ''' It starts from the middle cell between the block's key indices, and falls back to
        ''' scanning the cells the block covers when that cell's material is missing or different.
        ''' </summary>
        Public Sub getBlockPointLocation(ByVal blk As Block, ByRef outX As Double, ByRef outY As Double, ByRef outZ As Double)

            Dim blkMat As GlbMat.MaterialE = blk.Solid.mat
            ' Taking the floor of the mean index picks the middle mesh cell. For example, X key
            ' indices 3 and 6 give 4, the cell between KeyPntsX(4) and KeyPntsX(5).
            Dim x_ As Integer = CInt(Math.Floor((blk.getX1KeyIndex + blk.getX2KeyIndex) / 2))
            Dim y_ As Integer = CInt(Math.Floor((blk.getY1KeyIndex + blk.getY2KeyIndex) / 2))
            Dim z_ As Integer = CInt(Math.Floor((blk.getZ1KeyIndex + blk.getZ2KeyIndex) / 2))

            outX = (EMod.MeshProperties.KeyPntsX(x_).XK + EMod.MeshProperties.KeyPntsX(x_ + 1).XK) / 2
            outY = (EMod.MeshProperties.KeyPntsY(y_).XK + EMod.MeshProperties.KeyPntsY(y_ + 1).XK) / 2
            outZ = (EMod.MeshProperties.KeyPntsZ(z_).XK + EMod.MeshProperties.KeyPntsZ(z_ + 1).XK) / 2

            ' If MatGrid holds no material for that cell, or a different one, the first cell in i,
            ' j, k order inside the block whose material is the block's material is used instead.
            ' When no cell matches, the middle cell's centre computed above stays.
            If MatGrid(x_, y_, z_) Is Nothing OrElse Not blkMat Is MatGrid(x_, y_, z_) Then
                For i As Integer = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                    For j As Integer = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                        For k As Integer = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1
                            If Not MatGrid(i, j, k) Is Nothing AndAlso blkMat Is MatGrid(i, j, k) Then
                                outX = (EMod.MeshProperties.KeyPntsX(i).XK + EMod.MeshProperties.KeyPntsX(i + 1).XK) / 2
                                outY = (EMod.MeshProperties.KeyPntsY(j).XK + EMod.MeshProperties.KeyPntsY(j + 1).XK) / 2
                                outZ = (EMod.MeshProperties.KeyPntsZ(k).XK + EMod.MeshProperties.KeyPntsZ(k + 1).XK) / 2
                                Return
                            End If
                        Next
                    Next
                Next
            End If
        End Sub

#End Region

    End Class

#End Region


#Region " Shadow Block "

    ''' <summary>
    ''' A bare named box that has only the shared key points and their back-references: no solid,
    ''' surfaces, BCs or drawing of its own. create_shadow_block places it and lists it in
    ''' EMod.ShadowBlocks; Delete releases its keys.
    ''' </summary>
    <System.Serializable()> Public Class ShadowBlock
        Inherits GlbBlk.BlockBase
        Public Name As String

        Public Sub Delete()
            remove_keypt(X1key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(X2key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(Y1key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Y2key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Z1key, EMod.MeshProperties.KeyPntsZ)
            remove_keypt(Z2key, EMod.MeshProperties.KeyPntsZ)
        End Sub

        Public Sub create_shadow_block(ByVal Name_ As String, ByVal X1_ As String, _
                                       ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, _
                                       ByVal Y2_ As String, ByVal Z2_ As String)
            Name = Name_
            ' Assigning through the properties snaps each value and attaches the shadow block to
            ' the shared key lists, just as for a Block. Nothing is drawn, because
            ' setGlobalBlockDimensions is not used. The bounds are stored in the order given,
            ' without FixLeftRight.
            X1 = CDbl(X1_)
            X2 = CDbl(X2_)
            Y1 = CDbl(Y1_)
            Y2 = CDbl(Y2_)
            Z1 = CDbl(Z1_)
            Z2 = CDbl(Z2_)

            EMod.ShadowBlocks.Add(Me)
        End Sub

    End Class

#End Region

#Region " Coord "

    ''' <summary>
    ''' A named frame made of an origin X, Y, Z and two axis strings such as "X+" or "Z-", which say
    ''' where the frame's x and y axes point in global terms; getZDir supplies the third axis.
    ''' Solids refer to a frame by name through Solid.Coord, while links and nodes hold a reference
    ''' to it. The defaults describe a frame at the origin with axes aligned to global.
    ''' </summary>
    <System.Serializable()> Public Class CoordFrame
        Public Name As String
        Public X As Double = 0
        Public Y As Double = 0
        Public Z As Double = 0
        Public Xdir As String = "X+"
        Public Ydir As String = "Y+"
        Public Hidden As Boolean = False

        ''' <summary>
        ''' Directions are upper-cased before validation, so "x+" is accepted. Names are compared
        ''' with existing frames ignoring case, so "frame1" clashes with "Frame1" and throws.
        ''' Hidden_ defaults to "True", so frames created without it, including copies from
        ''' copy_coord_frames, start hidden.
        ''' </summary>
        Public Sub create_coord_frame(ByVal Name As String, ByVal X As String, ByVal Y As String, ByVal Z As String, _
                                 ByVal XDir As String, ByVal YDir As String, Optional ByVal Hidden_ As String = "True")
            XDir = XDir.ToUpper
            YDir = YDir.ToUpper

            Dim msg As String = check_values(Name, X, Y, Z, XDir, YDir)
            If msg <> "" Then
                Throw New Exception(msg)
            End If

            For i As Integer = 0 To EMod.CoordFrames.Count - 1
                If EMod.CoordFrames.Item(i).Name.ToUpper = Name.ToUpper Then
                    Throw New ArgumentException("Coordinate Frame < " + Name + " > already exists")
                End If
            Next

            Me.Name = Name
            Me.X = CDbl(X)
            Me.Y = CDbl(Y)
            Me.Z = CDbl(Z)
            Me.Xdir = XDir
            Me.Ydir = YDir
            Me.Hidden = CBool(Hidden_)

            EMod.CoordFrames.Add(Me)

            GlbDefinition.User.PrintCmd("coordframe.create_coord_frame(" + Name + ", " + X + ", " + Y + ", " + Z + ", " + XDir + ", " + YDir + ", " + Hidden_ + ")", True)
            GlbDefinition.User.PrintComment("Coordinate Frame < " + Name + " > created successfully.", False)
        End Sub

        ''' <summary>
        ''' Script command that changes a frame's origin and axes in place, then moves every block
        ''' of every solid using it so the blocks keep their local coordinates. It then redraws
        ''' links tied to the frame and rebuilds the mesh. The name is looked up, not changed.
        ''' </summary>
        Public Sub modify_coord_frame(ByVal Name_ As String, ByVal X_ As String, ByVal Y_ As String, ByVal Z_ As String, _
                                      ByVal XDir As String, ByVal YDir As String)
            XDir = XDir.ToUpper
            YDir = YDir.ToUpper

            Dim msg As String = check_values(Name_, X_, Y_, Z_, XDir, YDir)
            If msg <> "" Then
                Throw New Exception(msg)
            End If

            Dim cFrame As CoordFrame = GlbDefinition.User.getObjectFromList(Name_, EMod.CoordFrames)

            ' A separate copy of the old values is needed because cFrame is changed in place,
            ' while changeBlockCoordFrame must read block positions back through the old frame.
            ' Hidden is not copied, since only position and axes are used there.
            Dim oldFrame As New CoordFrame()
            oldFrame.Name = cFrame.Name
            oldFrame.X = cFrame.X
            oldFrame.Y = cFrame.Y
            oldFrame.Z = cFrame.Z
            oldFrame.Xdir = cFrame.Xdir
            oldFrame.Ydir = cFrame.Ydir

            cFrame.Name = Name_
            cFrame.X = CDbl(X_)
            cFrame.Y = CDbl(Y_)
            cFrame.Z = CDbl(Z_)
            cFrame.Xdir = XDir
            cFrame.Ydir = YDir

            ' Solids are matched by frame name ignoring case. Example: moving the origin from
            ' (10,0,0) to (20,0,0) takes a block at global X 12..14 to 22..24.
            For Each sol As Solid In EMod.Solids
                If sol.Coord.ToLower = oldFrame.Name.ToLower Then
                    For Each b As Block In sol.Components.Values
                        b.changeBlockCoordFrame(oldFrame, cFrame)
                    Next
                End If
            Next

            ' Links that hold a reference to this frame are redrawn, because their drawn position
            ' depends on it. The mesh is rebuilt on every call, so move_coord_frames rebuilds it
            ' once for each frame it moves.
            For Each b_ As Object In EMod.Links.Values
                Dim l As Link = DirectCast(b_, Link)
                If Object.ReferenceEquals(l.CrdFrm, cFrame) Then
                    l.DeleteFrom3D()
                    l.MakeIn3D()
                End If
            Next
            EMod.MeshProperties.mesh()

            GlbDefinition.User.PrintCmd("coordframe.modify_coord_frame(" + Name_ + ", " + X_ + ", " + Y_ + ", " + Z_ + ", " + XDir + ", " + YDir + ")", True)
            GlbDefinition.User.PrintComment("Coordinate Frame < " + Name_ + " > modified successfully.", False)
        End Sub

        ''' <summary>
        ''' Deletes space-separated frame names. The name "Global", in exact case, gets a message
        ''' box and is skipped, while any failure inside delete_coord_frame throws and stops the
        ''' remaining names. A scratch CoordFrame runs each deletion, since delete_coord_frame works
        ''' on EMod.CoordFrames rather than on Me.
        ''' </summary>
        Public Sub delete_coord_frames(ByVal NamesStr_ As String)
            GlbDefinition.User.incMultiFuncLevel()

            Dim names() As String = NamesStr_.Split(" "c)
            Dim c As New CoordFrame()

            For i As Integer = 0 To names.Length - 1
                If names(i) = GLOBAL_COORD_NAME Then
                    MsgBox("Cannot delete global coordinate frame")
                Else
                    c.delete_coord_frame(names(i))
                End If
            Next

            GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("coordframe.delete_coord_frames(" + NamesStr_ + ")", True)
            GlbDefinition.User.PrintComment("Coordinate Frames " + NamesStr_ + " deleted successfully", False)
        End Sub

        ''' <summary>
        ''' Names are matched in exact case here, unlike the duplicate test in create_coord_frame. A
        ''' frame still used by a solid, link or node is refused with an exception. Exit For follows
        ''' RemoveAt, so the loop never reads the shifted list. The not-found case is detected at
        ''' the last index, after every earlier name failed to match.
        ''' </summary>
        Public Sub delete_coord_frame(ByVal Name As String)
            If Name = GLOBAL_COORD_NAME Then
                Throw New Exception("Cannot delete Global Coordinate Frame")
            End If

            For i As Integer = 0 To EMod.CoordFrames.Count - 1
                If Name = EMod.CoordFrames.Item(i).Name Then
                    If EMod.CoordFrames.Item(i).IsAssociatedToAnything() Then
                        Throw New Exception("Coordinate Frame < " + Name + " > is associated to objects and cannot be deleted. Deletion aborted.")
                    Else
                        EMod.CoordFrames.RemoveAt(i)
                        Exit For
                    End If
                ElseIf i = EMod.CoordFrames.Count - 1 Then
                    ' end of coordinate list reached. Coordinate does not exist
                    Throw New Exception("Coordinate Frame < " + Name + " > does not exist")
                End If
            Next

            GlbDefinition.User.PrintCmd("coordframe.delete_coord_frame(" + Name + ")", True)
            GlbDefinition.User.PrintComment("Coordinate Frame < " + Name + " > deleted successfully.", False)
        End Sub

        ''' <summary>
        ''' Makes copies numbered 1 to copies, each shifted j times the offset. Example: frame "A"
        ''' at (1,0,0) with dx 2 and copies 2 gives "A_1" at (3,0,0) and "A_2" at (5,0,0). Running
        ''' it again with the same names throws, because create_coord_frame rejects the existing
        ''' "A_1". The numeric coordinates reach create_coord_frame's String parameters by implicit
        ''' conversion.
        ''' </summary>
        Public Sub copy_coord_frames(ByVal NamesStr_ As String, ByVal dx As String, ByVal dy As String, ByVal dz As String, ByVal copies As String)
            GlbDefinition.User.incMultiFuncLevel()

            Dim names() As String = NamesStr_.Split(" "c)

            For i As Integer = 0 To names.Length - 1
                Dim c As CoordFrame = GlbDefinition.User.getObjectFromList(names(i), EMod.CoordFrames)
                For j As Integer = 1 To CInt(copies)
                    Dim b As New CoordFrame()
                    b.create_coord_frame(c.Name & "_" & CStr(j), c.X + j * CDbl(dx), c.Y + j * CDbl(dy), c.Z + j * CDbl(dz), c.Xdir, c.Ydir)
                Next
            Next

            GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("coordframe.copy_coord_frames(" + NamesStr_ + ", " + dx + ", " + dy + ", " + dz + ", " + copies + ")", True)
            GlbDefinition.User.PrintComment("Coordinate Frames " + NamesStr_ + " copied successfully", False)
        End Sub

        ''' <summary>
        ''' Each frame is moved through modify_coord_frame, so its blocks and links follow it and
        ''' the mesh is rebuilt once per frame. The shifted origin goes through CStr only to fit
        ''' modify_coord_frame's text parameters.
        ''' </summary>
        Public Sub move_coord_frames(ByVal NamesStr_ As String, ByVal dx As String, ByVal dy As String, ByVal dz As String)
            GlbDefinition.User.incMultiFuncLevel()

            Dim names() As String = NamesStr_.Split(" "c)

            For i As Integer = 0 To names.Length - 1
                Dim c As CoordFrame = GlbDefinition.User.getObjectFromList(names(i), EMod.CoordFrames)
                c.modify_coord_frame(c.Name, CStr(c.X + CDbl(dx)), CStr(c.Y + CDbl(dy)), CStr(c.Z + CDbl(dz)), c.Xdir, c.Ydir)
            Next

            GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("coordframe.move_coord_frames(" + NamesStr_ + ", " + dx + ", " + dy + ", " + dz + ")", True)
            GlbDefinition.User.PrintComment("Coordinate Frames " + NamesStr_ + " moved successfully", False)
        End Sub

        ''' <summary>
        ''' Returns the message for the first failed check, or "" when all pass; the callers throw
        ''' with this text. IsNumeric decides whether each coordinate is accepted, and the direction
        ''' pair must already be upper case.
        ''' </summary>
        Private Function check_values(ByVal Name As String, ByVal X As String, ByVal Y As String, ByVal Z As String, _
                                      ByVal XDir As String, ByVal YDir As String) As String
            Dim str As String = "invalid parameter: "
            If Name = "" Then
                Return str + "name: " + Name
            End If
            If Not IsNumeric(X) Then
                Return str + "X: " + X
            End If
            If Not IsNumeric(Y) Then
                Return str + "Y: " + Y
            End If
            If Not IsNumeric(Z) Then
                Return str + "Z: " + Z
            End If
            If Not isValidDirection(XDir, YDir) Then
                Return str + "XDir, YDir: " + XDir + ", " + YDir

            End If

            Return ""
        End Function

        ''' <summary>
        ''' Accepts a pair only when the two strings name different axes, with either sign: 6
        ''' choices for x and 4 for y make 24 accepted pairs. "X+","X-" fails because both lie on X,
        ''' and lower-case input fails because the comparisons are exact.
        ''' </summary>
        Private Function isValidDirection(ByVal xDir As String, ByVal yDir As String) As Boolean
            If (xDir = "X+" Or xDir = "X-") Then
                If yDir = "Y+" Or yDir = "Y-" Or yDir = "Z+" Or yDir = "Z-" Then
                    Return True
                Else
                    Return False
                End If
            ElseIf (xDir = "Y+" Or xDir = "Y-") Then
                If yDir = "X+" Or yDir = "X-" Or yDir = "Z+" Or yDir = "Z-" Then
                    Return True
                Else
                    Return False
                End If
            ElseIf (xDir = "Z+" Or xDir = "Z-") Then
                If yDir = "X+" Or yDir = "X-" Or yDir = "Y+" Or yDir = "Y-" Then
                    Return True
                Else
                    Return False
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Returns the third axis that completes a right-handed frame, for example "X+","Y+" gives
        ''' "Z+", "X+","Z+" gives "Y-", and "Y+","X+" gives "Z-". A pair outside the 24 valid ones
        ''' throws.
        ''' </summary>
        Public Function getZDir() As String
            Dim ret_ As String = ""
            If Me.Xdir = "X+" Then
                If Ydir = "Y+" Then
                    ret_ = "Z+"
                ElseIf Ydir = "Y-" Then
                    ret_ = "Z-"
                ElseIf Ydir = "Z+" Then
                    ret_ = "Y-"
                ElseIf Ydir = "Z-" Then
                    ret_ = "Y+"
                End If
            ElseIf Xdir = "X-" Then
                If Ydir = "Y+" Then
                    ret_ = "Z-"
                ElseIf Ydir = "Y-" Then
                    ret_ = "Z+"
                ElseIf Ydir = "Z+" Then
                    ret_ = "Y+"
                ElseIf Ydir = "Z-" Then
                    ret_ = "Y-"
                End If
            ElseIf Xdir = "Y+" Then
                If Ydir = "X+" Then
                    ret_ = "Z-"
                ElseIf Ydir = "X-" Then
                    ret_ = "Z+"
                ElseIf Ydir = "Z+" Then
                    ret_ = "X+"
                ElseIf Ydir = "Z-" Then
                    ret_ = "X-"
                End If
            ElseIf Xdir = "Y-" Then
                If Ydir = "X+" Then
                    ret_ = "Z+"
                ElseIf Ydir = "X-" Then
                    ret_ = "Z-"
                ElseIf Ydir = "Z+" Then
                    ret_ = "X-"
                ElseIf Ydir = "Z-" Then
                    ret_ = "X+"
                End If
            ElseIf Xdir = "Z+" Then
                If Ydir = "X+" Then
                    ret_ = "Y+"
                ElseIf Ydir = "X-" Then
                    ret_ = "Y-"
                ElseIf Ydir = "Y+" Then
                    ret_ = "X-"
                ElseIf Ydir = "Y-" Then
                    ret_ = "X+"
                End If
            ElseIf Xdir = "Z-" Then
                If Ydir = "X+" Then
                    ret_ = "Y-"
                ElseIf Ydir = "X-" Then
                    ret_ = "Y+"
                ElseIf Ydir = "Y+" Then
                    ret_ = "X+"
                ElseIf Ydir = "Y-" Then
                    ret_ = "X-"
                End If
            End If
            If ret_ = "" Then Throw New Exception("X and Y Direction not valid")
            Return ret_
        End Function

        ''' <summary>
        ''' Instance form of Block.getGlobalValuesFromSolidCoordsAndCrdFrm using this frame. It
        ''' rotates with getMoveValuesFromCoordFrame, then adds this frame's origin, so (1,2,3) in a
        ''' frame at (5,0,0) with X+/Z+ gives (6,-3,2).
        ''' </summary>
        Public Sub getGlobalValuesFromSolidCoordsAndCrdFrm(ByVal inX As Double, _
                                                                  ByVal inY As Double, _
                                                                  ByVal inZ As Double, _
                                                                  ByRef outX As Double, _
                                                                  ByRef outY As Double, _
                                                                  ByRef outZ As Double)
            outX = inX
            outY = inY
            outZ = inZ

            getMoveValuesFromCoordFrame(outX, outY, outZ)

            outX += Me.X
            outY += Me.Y
            outZ += Me.Z
        End Sub

        ''' <summary>
        ''' The same case table as Block.getMoveValuesFromCoordFrame, applied with this frame's axes
        ''' and no origin shift. An unmatched pair leaves all three outputs at 0.
        ''' </summary>
        Public Sub getMoveValuesFromCoordFrame(ByRef X_ As Double, ByRef Y_ As Double, ByRef Z_ As Double)
            Dim solidX, solidY, solidZ As Double

            With Me
                If .Xdir = "X+" Then
                    solidX = X_
                    If .Ydir = "Y+" Then
                        solidY = Y_
                        solidZ = Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidY = -Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidY = Z_
                    End If
                ElseIf .Xdir = "X-" Then
                    solidX = -X_
                    If .Ydir = "Y+" Then
                        solidY = Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidZ = Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidY = Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidY = -Z_
                    End If
                ElseIf .Xdir = "Y+" Then
                    solidY = X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidZ = Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidX = Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidX = -Z_
                    End If
                ElseIf .Xdir = "Y-" Then
                    solidY = -X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidZ = Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidZ = -Z_
                    ElseIf .Ydir = "Z+" Then
                        solidZ = Y_
                        solidX = -Z_
                    ElseIf .Ydir = "Z-" Then
                        solidZ = -Y_
                        solidX = Z_
                    End If
                ElseIf .Xdir = "Z+" Then
                    solidZ = X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidY = Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidY = -Z_
                    ElseIf .Ydir = "Y+" Then
                        solidY = Y_
                        solidX = -Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidX = Z_
                    End If
                ElseIf .Xdir = "Z-" Then
                    solidZ = -X_
                    If .Ydir = "X+" Then
                        solidX = Y_
                        solidY = -Z_
                    ElseIf .Ydir = "X-" Then
                        solidX = -Y_
                        solidY = Z_
                    ElseIf .Ydir = "Y+" Then
                        solidY = Y_
                        solidX = Z_
                    ElseIf .Ydir = "Y-" Then
                        solidY = -Y_
                        solidX = -Z_
                    End If
                End If
            End With
            X_ = solidX
            Y_ = solidY
            Z_ = solidZ
        End Sub

        ''' <summary>
        ''' Solids match by exact frame name, while links and nodes match by reference to this
        ''' object. delete_coord_frame uses a True result to refuse the deletion.
        ''' </summary>
        Public Function IsAssociatedToAnything() As Boolean

            For Each sol As Solid In EMod.Solids_Dict.Values
                If sol.Coord = Me.Name Then
                    Return True
                End If
            Next

            For Each lnk As Link In EMod.Links.Values
                If Object.ReferenceEquals(lnk.CrdFrm, Me) Then
                    Return True
                End If
            Next

            For Each nde As Node In EMod.Nodes
                If Object.ReferenceEquals(nde.CrdFrm, Me) Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

#End Region

#Region " Sensor Point "

    ''' <summary>
    ''' A sensor entry. Point, Plane and Region sensors use the six coordinates and are kept in
    ''' EMod.SensorSpatials. The other types point Obj at a model object that is also kept in a
    ''' per-type EMod list. Every created sensor except a repeated object or a Model sensor named
    ''' "false" also goes into EMod.Sensors.
    ''' </summary>
    <System.Serializable()> Public Class SensorE
        Public X1 As Double
        Public Y1 As Double
        Public Z1 As Double
        Public X2 As Double
        Public Y2 As Double
        Public Z2 As Double
        Public Name As String
        Public Type As STypeEnum
        Public Obj As Object
        ''' <summary>
        ''' CritTemp and WarnTemp are read from input only when this is true; otherwise they keep
        ''' their default 0.
        ''' </summary>
        Public blnTemp As Boolean = False
        Public CritTemp As Single
        Public WarnTemp As Single

        ''' <summary>
        ''' The integer values are what scripts pass as Type_ text, for example "3" for BlockCenter.
        ''' </summary>
        Public Enum STypeEnum
            Point = 0
            Plane = 1
            Region = 2
            BlockCenter = 3
            Node = 4
            Surface = 5
            Block = 6
            Solid = 7
            Part = 8
            Assembly = 9
            Model = 10
            SurfaceCenter = 11
        End Enum

        ''' <summary>
        ''' Splitting with RemoveEmptyEntries means repeated spaces produce no empty names. Each
        ''' name is a block name such as "Base.3", and a block that already has a centre sensor is
        ''' skipped silently by create_sensor.
        ''' </summary>
        Public Sub create_block_center_sensors(ByVal NameStr_ As String)
            GlbDefinition.User.incMultiFuncLevel()

            Dim s_(0) As Char
            s_(0) = " "c
            Dim names() As String = NameStr_.Split(s_, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To names.Length - 1

                Dim sens_ As New SensorE()
                sens_.create_sensor(CStr(SensorE.STypeEnum.BlockCenter), names(i))
            Next

            GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("sensor.create_block_center_sensors(" + NameStr_ + ")", True)
            GlbDefinition.User.PrintComment("Block Center Sensors created successfully", False)
        End Sub

        ''' <summary>
        ''' Type_ is the STypeEnum value as text. SensorExists is checked first for every type.
        ''' Spatial types then store coordinates; object types look up their target and register it
        ''' unless it is already registered. Only a sensor that passes every step is logged.
        ''' </summary>
        Public Sub create_sensor(ByVal Type_ As String, ByVal Name_ As String, Optional ByVal x1_ As String = "0", Optional ByVal y1_ As String = "0", Optional ByVal z1_ As String = "0", Optional ByVal x2_ As String = "0", Optional ByVal y2_ As String = "0", Optional ByVal z2_ As String = "0", Optional ByVal blnTemp_ As String = "False", Optional ByVal critTemp_ As String = "0", Optional ByVal warnTemp_ As String = "0")
            Me.Name = Name_

            Me.Type = CType(CInt(Type_), STypeEnum)
            blnTemp = CBool(blnTemp_)
            If blnTemp Then
                CritTemp = CSng(critTemp_)
                WarnTemp = CSng(warnTemp_)
            End If

            If GlbDefinition.User.SensorExists(Type, Name_) Then
                Throw New Exception("Sensor < " + Name_ + " > already exists")
            End If

            Select Case Type
                Case STypeEnum.Point
                    If GlbDefinition.User.ObjectExistsInList(Name_, EMod.SensorSpatials) Then
                        Throw New Exception("Sensor < " + Name_ + " > already exists")
                    Else
                        ' Only Point validates numeric input. Its second corner copies the first,
                        ' so a point is a zero-size region. Plane and Region convert with CDbl
                        ' directly, which throws on non-numeric text.
                        If Not IsNumeric(x1_) Then
                            Throw New Exception("Invalid X Value")
                        End If
                        If Not IsNumeric(y1_) Then
                            Throw New Exception("Invalid Y Value")
                        End If
                        If Not IsNumeric(z1_) Then
                            Throw New Exception("Invalid Z Value")
                        End If
                        X1 = CDbl(x1_)
                        Y1 = CDbl(y1_)
                        Z1 = CDbl(z1_)
                        X2 = CDbl(x1_)
                        Y2 = CDbl(y1_)
                        Z2 = CDbl(z1_)

                        EMod.SensorSpatials.Add(Me)
                        EMod.Sensors.Add(Me)
                    End If
                Case STypeEnum.Plane
                    If GlbDefinition.User.ObjectExistsInList(Name_, EMod.SensorSpatials) Then
                        Throw New Exception("Sensor < " + Name_ + " > already exists")
                    Else
                        X1 = CDbl(x1_)
                        Y1 = CDbl(y1_)
                        Z1 = CDbl(z1_)
                        X2 = CDbl(x2_)
                        Y2 = CDbl(y2_)
                        Z2 = CDbl(z2_)

                        EMod.SensorSpatials.Add(Me)
                        EMod.Sensors.Add(Me)
                    End If
                Case STypeEnum.Region
                    If GlbDefinition.User.ObjectExistsInList(Name_, EMod.SensorSpatials) Then
                        Throw New Exception("Sensor < " + Name_ + " > already exists")
                    Else
                        X1 = CDbl(x1_)
                        Y1 = CDbl(y1_)
                        Z1 = CDbl(z1_)
                        X2 = CDbl(x2_)
                        Y2 = CDbl(y2_)
                        Z2 = CDbl(z2_)

                        EMod.SensorSpatials.Add(Me)
                        EMod.Sensors.Add(Me)
                    End If

                Case STypeEnum.Assembly
                    If Not GlbDefinition.User.ObjectExistsInList(Name_, EMod.SensorsAsms) Then
                        Dim asm_ As Assembly = GlbDefinition.User.getObjectFromList(Name_, EMod.Assemblies)
                        ' bug in GUI where sensors get attached multiple times
                        EMod.SensorsAsms.Add(asm_)
                        Obj = asm_
                        EMod.Sensors.Add(Me)
                    Else
                        ' Exit Sub skips PrintCmd, so a repeated object sensor is neither added
                        ' nor logged. The same holds for each object type below.
                        Exit Sub
                    End If
                Case STypeEnum.Block
                    Dim blk_ As Block = GlbDefinition.User.getBlockFromName(Name_)
                    If Not EMod.SensorsBlocks.Contains(blk_) Then
                        EMod.SensorsBlocks.Add(blk_)
                        Obj = blk_
                        EMod.Sensors.Add(Me)
                    Else
                        Exit Sub
                    End If
                Case STypeEnum.BlockCenter
                    Dim blk_ As Block = GlbDefinition.User.getBlockFromName(Name_)
                    If Not EMod.SensorsBlkCenters.Contains(blk_) Then
                        EMod.SensorsBlkCenters.Add(blk_)
                        Obj = blk_
                        EMod.Sensors.Add(Me)
                    Else
                        Exit Sub
                    End If
                Case STypeEnum.Model
                    ' The name "false", in any case, turns the model sensor off without adding an
                    ' entry. Any other name turns it on and adds this entry to Sensors.
                    If Name_.ToLower = "false" Then
                        EMod.SensorModel = False
                    Else
                        EMod.SensorModel = True
                        EMod.Sensors.Add(Me)
                    End If
                Case STypeEnum.Node
                    Dim node_ As Node = GlbDefinition.User.getObjectFromList(Name_, EMod.Nodes)
                    If Not EMod.SensorsNodes.Contains(node_) Then
                        EMod.SensorsNodes.Add(node_)
                        Obj = node_
                        EMod.Sensors.Add(Me)
                    Else
                        Exit Sub
                    End If

                Case STypeEnum.Part
                    Dim part_ As PaRtE = GlbDefinition.User.getPartFromString(Name_)
                    If Not EMod.SensorsParts.Contains(part_) Then
                        EMod.SensorsParts.Add(part_)
                        Obj = part_
                        EMod.Sensors.Add(Me)
                    Else
                        Exit Sub
                    End If
                Case STypeEnum.Solid
                    Dim sol_ As Solid = EMod.Solid_GetByName(Name_)
                    If Not EMod.SensorsSolids.Contains(sol_) Then
                        EMod.SensorsSolids.Add(sol_)
                        Obj = sol_
                        EMod.Sensors.Add(Me)
                    Else
                        Exit Sub
                    End If
                Case STypeEnum.Surface
                    Dim sf_ As GlbSurface.Surface = GlbDefinition.User.getSurfFromName(Name_)
                    If Not EMod.SensorsSurfs.Contains(sf_) Then
                        EMod.SensorsSurfs.Add(sf_)
                        Obj = sf_
                        EMod.Sensors.Add(Me)
                    Else
                        Exit Sub
                    End If
                Case STypeEnum.SurfaceCenter
                    Dim sf_ As GlbSurface.Surface = GlbDefinition.User.getSurfFromName(Name_)
                    If Not EMod.SensorsSurfCenters.Contains(sf_) Then
                        EMod.SensorsSurfCenters.Add(sf_)
                        Obj = sf_
                        EMod.Sensors.Add(Me)
                    Else
                        Exit Sub
                    End If
            End Select

            GlbDefinition.User.PrintCmd("sensor.create_sensor(" + Type_ + ", " + Name_ + ", " + x1_ + ", " + y1_ + ", " + z1_ + ", " + x2_ + ", " + y2_ + ", " + z2_ + ", " + blnTemp_ + ", " + critTemp_ + ", " + warnTemp_ + ")", True)
            GlbDefinition.User.PrintComment("Sensor created successfully", False)
        End Sub

        ''' <summary>
        ''' Looks up the sensor entry by type and name, removes it from EMod.Sensors, then removes
        ''' its target from the per-type list. Blocks, parts and surfaces are found by comparing
        ''' ToString with Name_, such as "Base.3"; with no match, Remove is handed Nothing and
        ''' removes nothing. Exceptions in the per-type step are caught and ignored for every type
        ''' except the spatial ones.
        ''' </summary>
        Public Sub delete_sensor(ByVal Type_ As String, ByVal Name_ As String)
            Dim sType As STypeEnum = CType(CInt(Type_), STypeEnum)

            Dim sp As SensorE = GlbDefinition.User.getSensor(CType(CInt(Type_), STypeEnum), Name_)

            EMod.Sensors.Remove(sp)

            Select Case sType
                Case STypeEnum.Point, STypeEnum.Plane, STypeEnum.Region
                    Dim sp_ As SensorE = GlbDefinition.User.getObjectFromList(Name_, EMod.SensorSpatials)
                    EMod.SensorSpatials.Remove(sp_)
                Case STypeEnum.Assembly
                    Try
                        Dim asm_ As Assembly = GlbDefinition.User.getObjectFromList(Name_, EMod.SensorsAsms)
                        EMod.SensorsAsms.Remove(asm_)
                    Catch ex As Exception
                    End Try
                Case STypeEnum.Block
                    Try
                        Dim blk_ As Block = Nothing
                        For Each b As Block In EMod.SensorsBlocks
                            If b.ToString = Name_ Then
                                blk_ = b
                                Exit For
                            End If
                        Next
                        EMod.SensorsBlocks.Remove(blk_)
                    Catch ex As Exception
                    End Try
                Case STypeEnum.BlockCenter
                    Try
                        Dim blk_ As Block = Nothing
                        For Each b As Block In EMod.SensorsBlkCenters
                            If b.ToString = Name_ Then
                                blk_ = b
                                Exit For
                            End If
                        Next
                        EMod.SensorsBlkCenters.Remove(blk_)
                    Catch ex As Exception
                    End Try
                Case STypeEnum.Model
                    EMod.SensorModel = False
                Case STypeEnum.Node
                    Try
                        Dim node_ As Node = GlbDefinition.User.getObjectFromList(Name_, EMod.SensorsNodes)
                        EMod.SensorsNodes.Remove(node_)
                    Catch ex As Exception
                    End Try
                Case STypeEnum.Part
                    Try
                        Dim part_ As PaRtE = Nothing
                        For Each p As PaRtE In EMod.SensorsParts
                            If p.ToString = Name_ Then
                                part_ = p
                                Exit For
                            End If
                        Next
                        EMod.SensorsParts.Remove(part_)
                    Catch ex As Exception
                    End Try
                Case STypeEnum.Solid
                    Try
                        Dim sol_ As Solid = GlbDefinition.User.getObjectFromList(Name_, EMod.SensorsSolids)
                        EMod.SensorsSolids.Remove(sol_)
                    Catch ex As Exception
                    End Try
                Case STypeEnum.Surface
                    Try
                        Dim sf_ As GlbSurface.Surface = Nothing
                        For Each sp_s As GlbSurface.Surface In EMod.SensorsSurfs
                            If sp_s.ToString = Name_ Then
                                sf_ = sp_s
                                Exit For
                            End If
                        Next
                        EMod.SensorsSurfs.Remove(sf_)
                    Catch ex As Exception
                    End Try
                Case STypeEnum.SurfaceCenter
                    Try
                        Dim sf_ As GlbSurface.Surface = Nothing
                        For Each sp_s As GlbSurface.Surface In EMod.SensorsSurfCenters
                            If sp_s.ToString = Name_ Then
                                sf_ = sp_s
                                Exit For
                            End If
                        Next
                        EMod.SensorsSurfCenters.Remove(sf_)
                    Catch ex As Exception
                    End Try
            End Select

            GlbDefinition.User.PrintCmd("sensor.delete_sensor(" + Type_ + ", " + Name_ + ")", True)
            GlbDefinition.User.PrintComment("Sensor deleted successfully", False)
        End Sub

        ''' <summary>
        ''' Clears every per-type list, the model flag and the main list in one pass. Nothing is
        ''' redrawn.
        ''' </summary>
        Public Sub delete_all_sensors()
            GlbDefinition.User.incMultiFuncLevel()

            EMod.SensorSpatials.Clear()
            EMod.SensorsBlkCenters.Clear()
            EMod.SensorsNodes.Clear()
            EMod.SensorsSurfs.Clear()
            EMod.SensorsSurfCenters.Clear()
            EMod.SensorsBlocks.Clear()
            EMod.SensorsSolids.Clear()
            EMod.SensorsParts.Clear()
            EMod.SensorsAsms.Clear()
            EMod.SensorModel = False
            EMod.Sensors.Clear()

            GlbDefinition.User.decMultiFuncLevel()

            GlbDefinition.User.PrintCmd("sensor.delete_all_sensors()", True)
            GlbDefinition.User.PrintComment("All Sensor Points deleted", False)
        End Sub

        ''' <summary>
        ''' Draws each registered sensor in EMod.HighlightColor through GlbDrawE, skipping targets
        ''' whose solid is not included, then refreshes the graphics once. Parts and assemblies are
        ''' drawn as the blocks of their included solids. The three spatial types all use the same
        ''' call.
        ''' </summary>
        Public Sub draw_all_sensors()
            Dim skPen As New Pen(EMod.HighlightColor)
            For Each sp As SensorE In EMod.SensorSpatials
                If sp.Type = STypeEnum.Point Then
                    GlbDrawE.Draw_SensorPoint(sp, True)
                ElseIf sp.Type = STypeEnum.Plane Then
                    GlbDrawE.Draw_SensorPoint(sp, True)
                ElseIf sp.Type = STypeEnum.Region Then
                    GlbDrawE.Draw_SensorPoint(sp, True)
                End If
            Next
            For Each b As Block In EMod.SensorsBlkCenters
                If b.Solid.Include Then
                    GlbDrawE.Draw_Block(b, skPen, False, True)
                End If
            Next
            For Each b As Block In EMod.SensorsBlocks
                If b.Solid.Include Then
                    GlbDrawE.Draw_Block(b, skPen, False, True)
                End If
            Next
            For Each l As Node In EMod.SensorsNodes
                GlbDrawE.Draw_Node(l, False)
            Next
            For Each p As PaRtE In EMod.SensorsParts
                For Each s As GlbGeom.Solid In p.SOlids
                    If s.Include Then
                        GlbDrawE.Draw_SolidBlocks(s, skPen, True)
                    End If
                Next
            Next
            For Each a As Assembly In EMod.SensorsAsms
                For Each p As PaRtE In a.PaRts
                    For Each s As GlbGeom.Solid In p.SOlids
                        If s.Include Then
                            GlbDrawE.Draw_SolidBlocks(s, skPen, True)
                        End If
                    Next
                Next
            Next
            For Each s As GlbGeom.Solid In EMod.SensorsSolids
                If s.Include Then
                    GlbDrawE.Draw_SolidBlocks(s, skPen, True)
                End If
            Next
            For Each s As GlbSurface.Surface In EMod.SensorsSurfs
                If s.Block.Solid.Include Then
                    GlbDrawE.Draw_Surface(s, skPen, True)
                End If
            Next

            GlbDrawE.RefreshGraphics()
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

#End Region

End Module
