Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbBC
Imports ElectroFlo.GlbBlk
Imports ElectroFlo.GlbKey
Imports ElectroFlo.GlbVia
Imports ElectroFlo.GlbLink
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbDefinition
''' <summary>
''' The module-level members below (the vertex list, the vertex dictionary and the face list) are
''' shared by every caller; setVerticesAndSurfaces clears and refills all three together.
''' </summary>
Module GlbSurface

    ''' <summary>
    ''' Placement of surface (square or radialring).
    ''' </summary>
    ''' <remarks>Coordinates system is cartesian.</remarks>
    <Serializable()> _
    Public Class Surface

        ''' <summary>
        ''' Name of block that this surface belongs to
        ''' </summary>
        Public Block As Block
        ''' <summary>
        ''' Local direction of surface
        ''' </summary>
        ''' <remarks>Direction is opposite to GetGlobalDirection for X2, Y2 and Z2</remarks>
        Private _LocalDirection As SurfDirEnum
        ''' <summary>
        ''' BCs which have this surface assigned to
        ''' </summary>
        Public BCList As New List(Of BC)
        ''' <summary>
        ''' List of links to which this surface belongs
        ''' </summary>
        ''' <remarks></remarks>
        Public Links As New List(Of Link)
        ''' <summary>
        ''' Each via listed here is removed through delete_via when this surface is deleted.
        ''' </summary>
        Public Vias As New List(Of GlbVia.Via)

#Region "Constructors and Set methods"

        ''' <summary>
        ''' The direction is worked out from the block's coordinate frame on every call and never
        ''' stored, so a frame change shows up at once. Each call repeats the frame lookup.
        ''' </summary>
        Public Function GetGlobalDirection() As SurfDirEnum
            Return GetGlobalSurfDir()
        End Function

        Public Function GetLocalDirection() As SurfDirEnum
            Return _LocalDirection
        End Function

        ''' <summary>
        ''' Nothing is checked here. A value outside the six directions makes GetGlobalSurfDir fall
        ''' through its Select and return the enum's default value.
        ''' </summary>
        Public Sub SetLocalDirection(ByVal dir As SurfDirEnum)
            Me._LocalDirection = dir
        End Sub

        ''' <summary>
        ''' Fills in the global directions that the frame's local x1, y1 and z1 faces point to. The
        ''' case is chosen by the frame's Xdir first, then its Ydir. A pair not listed here, such as
        ''' both on the same axis or an unknown string, leaves all three arguments as the caller
        ''' passed them. Block and Block.Solid must be set.
        ''' </summary>
        Public Sub GetXYZDirectionsFromCrdFrm(ByRef x1dir As SurfDirEnum, ByRef y1dir As SurfDirEnum, ByRef z1dir As SurfDirEnum)
            'set up the x1, y1 and z1 directions based on the axes defined in the coord coordinates axes
            Dim cFrm As CoordFrame = DirectCast(User.getObjectFromList(Me.Block.Solid.Coord, EMod.CoordFrames), CoordFrame)
            Select Case cFrm.Xdir
                Case "X+"
                    x1dir = SurfDirEnum.X1
                    Select Case cFrm.Ydir
                        Case "Y+"
                            y1dir = SurfDirEnum.Y1
                            z1dir = SurfDirEnum.Z1
                        Case "Y-"
                            y1dir = SurfDirEnum.Y2
                            z1dir = SurfDirEnum.Z2
                        Case "Z+"
                            y1dir = SurfDirEnum.Z1
                            z1dir = SurfDirEnum.Y2
                        Case "Z-"
                            y1dir = SurfDirEnum.Z2
                            z1dir = SurfDirEnum.Y1
                    End Select
                Case "X-"
                    x1dir = SurfDirEnum.X2
                    Select Case cFrm.Ydir
                        Case "Y+"
                            y1dir = SurfDirEnum.Y1
                            z1dir = SurfDirEnum.Z2
                        Case "Y-"
                            y1dir = SurfDirEnum.Y2
                            z1dir = SurfDirEnum.Z1
                        Case "Z+"
                            y1dir = SurfDirEnum.Z1
                            z1dir = SurfDirEnum.Y1
                        Case "Z-"
                            y1dir = SurfDirEnum.Z2
                            z1dir = SurfDirEnum.Y2
                    End Select
                Case "Y+"
                    Select Case cFrm.Ydir
                        Case "X+"
                            x1dir = SurfDirEnum.Y1
                            y1dir = SurfDirEnum.X1
                            z1dir = SurfDirEnum.Z2
                        Case "X-"
                            x1dir = SurfDirEnum.Y1
                            y1dir = SurfDirEnum.X2
                            z1dir = SurfDirEnum.Z1
                        Case "Z+"
                            x1dir = SurfDirEnum.Y1
                            y1dir = SurfDirEnum.Z1
                            z1dir = SurfDirEnum.X1
                        Case "Z-"
                            x1dir = SurfDirEnum.Y1
                            y1dir = SurfDirEnum.Z2
                            z1dir = SurfDirEnum.X2
                    End Select
                Case "Y-"
                    Select Case cFrm.Ydir
                        Case "X+"
                            x1dir = SurfDirEnum.Y2
                            y1dir = SurfDirEnum.X1
                            z1dir = SurfDirEnum.Z1
                        Case "X-"
                            x1dir = SurfDirEnum.Y2
                            y1dir = SurfDirEnum.X2
                            z1dir = SurfDirEnum.Z2
                        Case "Z+"
                            x1dir = SurfDirEnum.Y2
                            y1dir = SurfDirEnum.Z1
                            z1dir = SurfDirEnum.X2
                        Case "Z-"
                            x1dir = SurfDirEnum.Y2
                            y1dir = SurfDirEnum.Z2
                            z1dir = SurfDirEnum.X1
                    End Select
                Case "Z+"
                    Select Case cFrm.Ydir
                        Case "X+"
                            x1dir = SurfDirEnum.Z1
                            y1dir = SurfDirEnum.X1
                            z1dir = SurfDirEnum.Y1
                        Case "X-"
                            x1dir = SurfDirEnum.Z1
                            y1dir = SurfDirEnum.X2
                            z1dir = SurfDirEnum.Y2
                        Case "Y+"
                            x1dir = SurfDirEnum.Z1
                            y1dir = SurfDirEnum.Y1
                            z1dir = SurfDirEnum.X2
                        Case "Y-"
                            x1dir = SurfDirEnum.Z1
                            y1dir = SurfDirEnum.Y2
                            z1dir = SurfDirEnum.X1
                    End Select
                Case "Z-"
                    Select Case cFrm.Ydir
                        Case "X+"
                            x1dir = SurfDirEnum.Z2
                            y1dir = SurfDirEnum.X1
                            z1dir = SurfDirEnum.Y2
                        Case "X-"
                            x1dir = SurfDirEnum.Z2
                            y1dir = SurfDirEnum.X2
                            z1dir = SurfDirEnum.Y1
                        Case "Y+"
                            x1dir = SurfDirEnum.Z2
                            y1dir = SurfDirEnum.Y1
                            z1dir = SurfDirEnum.X1
                        Case "Y-"
                            x1dir = SurfDirEnum.Z2
                            y1dir = SurfDirEnum.Y2
                            z1dir = SurfDirEnum.X2
                    End Select
            End Select
        End Sub

#End Region

#Region "Functions that get coordinates"

        ''' <summary>
        ''' Get a surface global coordinate by interrogating its Local layer directions.
        ''' </summary>
        ''' <returns>Value is between 1 and 6.</returns>
        ''' <remarks>
        ''' GlbBC.BC1, GlbBC.BC2 and GlbBC.BC3 are functions of surface that they used to set up their BC, Q, mdot, T or H.</remarks>
        Function GetGlobalSurfDir() As SurfDirEnum
            ' These start at the enum's default value, and that is what comes back if the frame
            ' pair is not one of the listed cases.
            Dim x1dir, y1dir, z1dir As SurfDirEnum

            Call Me.GetXYZDirectionsFromCrdFrm(x1dir, y1dir, z1dir)

            'get the global direction
            Select Case Me._LocalDirection
                Case SurfDirEnum.X1
                    Return x1dir
                ' A local second-side face points opposite to the local first-side one, so its
                ' global direction is the negation of x1dir. For example, if local x1 maps to Y1,
                ' local X2 maps to the direction 3 away from Y1.
                Case SurfDirEnum.X2
                    Return Me.GetNegativeSurfDir(x1dir)
                Case SurfDirEnum.Y1
                    Return y1dir
                Case SurfDirEnum.Y2
                    Return Me.GetNegativeSurfDir(y1dir)
                Case SurfDirEnum.Z1
                    Return z1dir
                Case SurfDirEnum.Z2
                    Return Me.GetNegativeSurfDir(z1dir)
            End Select
        End Function

        ''' <summary>
        ''' Get the negative surface derection e.g. for X1 it will be X2
        ''' </summary>
        ''' <param name="surfDir">Direction of surface that its the negative direction we want to calculate e.g. X1</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function GetNegativeSurfDir(ByVal surfDir As SurfDirEnum) As SurfDirEnum
            ' Relies on the six directions being numbered 1 to 6, with each direction's opposite
            ' exactly 3 away, so 2 becomes 5 and 5 becomes 2. Any value above 3 is lowered by 3
            ' and any other value raised by 3, so a value outside 1 to 6 comes back out of range
            ' instead of raising an error.
            If surfDir > 3 Then
                Return surfDir - 3
            Else
                Return surfDir + 3
            End If
        End Function

        ''' <summary>
        ''' Get this surfaces x1 Global dir key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getX1Key() As Key
            ' A face pointing along X collapses both X1 and X2 onto its own key, giving zero
            ' thickness in X. For a face pointing along Y or Z, the block's X1 key is returned.
            ' Example: for a block spanning X 0 to 2, face X2 reads 2 for both X1 and X2.
            Select Case GetGlobalDirection()
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
            End Select
            Return Me.Block.X1key
        End Function

        ''' <summary>
        ''' get this surfaces x2 Global dir key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getX2Key() As Key
            ' This is the mirror of getX1Key: a face on X1 also gives its own key here, so the two
            ' bounds coincide. The Y and Z functions below follow the same rule on their axes.
            Select Case GetGlobalDirection()
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
            End Select
            Return Me.Block.X2key
        End Function

        ''' <summary>
        ''' get this surfaces Y1 x local dir key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getY1Key() As Key
            Select Case GetGlobalDirection()
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
            End Select
            Return Me.Block.Y1key
        End Function

        ''' <summary>
        ''' get this surfaces Y2 x local dir key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getY2key() As Key
            Select Case GetGlobalDirection()
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
            End Select
            Return Me.Block.Y2key
        End Function

        ''' <summary>
        ''' get this surfaces Z1 x local dir key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getZ1key() As Key
            Select Case GetGlobalDirection()
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            Return Me.Block.Z1key
        End Function

        ''' <summary>
        ''' get this surfaces Z2 x local dir key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getZ2key() As Key
            Select Case GetGlobalDirection()
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            Return Me.Block.Z2key
        End Function

        ''' <summary>
        ''' Get the local surface x1 key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getX1LocalKey() As Key
            ' This is the same collapse as getX1Key, but in the solid's local frame. If this
            ' surface's local direction is X2, the local x1 bound is taken from this face's own
            ' side, so getX1LocalKey and getX2LocalKey give the same key for a local X face.
            ' Otherwise it is the block side that the local x1 face maps to, which can be any of
            ' the six keys.
            Dim x1dir, y1dir, z1dir As SurfDirEnum

            Call Me.GetXYZDirectionsFromCrdFrm(x1dir, y1dir, z1dir)

            Dim s1 As SurfDirEnum
            If Me._LocalDirection = SurfDirEnum.X2 Then
                s1 = GetNegativeSurfDir(x1dir)
            Else
                s1 = x1dir
            End If
            Select Case s1
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            ' Reached only when the mapped direction is none of the six, for example when the
            ' frame pair was not one of the listed cases.
            Return Me.Block.X1key
        End Function

        ''' <summary>
        ''' Get the local surface x2 key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getX2LocalKey() As Key
            Dim x1dir, y1dir, z1dir As SurfDirEnum

            Call Me.GetXYZDirectionsFromCrdFrm(x1dir, y1dir, z1dir)

            Dim s1 As SurfDirEnum
            ' Here the test is on X1: a local X1 face keeps its own side, and every other local
            ' direction takes the side opposite local x1.
            If Me._LocalDirection = SurfDirEnum.X1 Then
                s1 = x1dir
            Else
                s1 = GetNegativeSurfDir(x1dir)
            End If
            Select Case s1
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            Return Me.Block.X2key
        End Function

        ''' <summary>
        ''' Get the local surface y1 key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getY1LocalKey() As Key
            ' This follows the same pattern as getX1LocalKey for the local y axis; the Z versions
            ' below do the same for the local z axis.
            Dim x1dir, y1dir, z1dir As SurfDirEnum

            Call Me.GetXYZDirectionsFromCrdFrm(x1dir, y1dir, z1dir)

            Dim s1 As SurfDirEnum
            If Me._LocalDirection = SurfDirEnum.Y2 Then
                s1 = GetNegativeSurfDir(y1dir)
            Else
                s1 = y1dir
            End If
            Select Case s1
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            Return Me.Block.Y1key
        End Function

        ''' <summary>
        ''' Get the local surface y2 key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getY2Localkey() As Key
            Dim x1dir, y1dir, z1dir As SurfDirEnum

            Call Me.GetXYZDirectionsFromCrdFrm(x1dir, y1dir, z1dir)

            Dim s1 As SurfDirEnum
            If Me._LocalDirection = SurfDirEnum.Y1 Then
                s1 = y1dir
            Else
                s1 = GetNegativeSurfDir(y1dir)
            End If
            Select Case s1
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            Return Me.Block.Y2key
        End Function

        ''' <summary>
        ''' Get the local surface z1 key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getZ1Localkey() As Key
            Dim x1dir, y1dir, z1dir As SurfDirEnum

            Call Me.GetXYZDirectionsFromCrdFrm(x1dir, y1dir, z1dir)

            Dim s1 As SurfDirEnum
            If Me._LocalDirection = SurfDirEnum.Z2 Then
                s1 = GetNegativeSurfDir(z1dir)
            Else
                s1 = z1dir
            End If
            Select Case s1
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            Return Me.Block.Z1key
        End Function

        ''' <summary>
        ''' Get the local surface z2 key
        ''' </summary>
        ''' <returns>Key</returns>
        ''' <remarks></remarks>
        Function getZ2Localkey() As Key
            Dim x1dir, y1dir, z1dir As SurfDirEnum

            Call Me.GetXYZDirectionsFromCrdFrm(x1dir, y1dir, z1dir)

            Dim s1 As SurfDirEnum
            If Me._LocalDirection = SurfDirEnum.Z1 Then
                s1 = z1dir
            Else
                s1 = GetNegativeSurfDir(z1dir)
            End If
            Select Case s1
                Case SurfDirEnum.X1
                    Return Me.Block.X1key
                Case SurfDirEnum.X2
                    Return Me.Block.X2key
                Case SurfDirEnum.Y1
                    Return Me.Block.Y1key
                Case SurfDirEnum.Y2
                    Return Me.Block.Y2key
                Case SurfDirEnum.Z1
                    Return Me.Block.Z1key
                Case SurfDirEnum.Z2
                    Return Me.Block.Z2key
            End Select
            Return Me.Block.Z1key
        End Function

        ''' <summary>
        ''' Get the serface x1 value, necessary location to define this surface
        ''' </summary>
        ''' <value>Global X1 value of the block</value>
        ''' <returns>Double</returns>
        ''' <remarks>Not an enum type surface direction</remarks>
        Public ReadOnly Property X1() As Double
            Get
                Return getX1Key.XK
            End Get
        End Property

        ''' <summary>
        ''' Get the serface x2 value, necessary location to define this surface
        ''' </summary>
        ''' <value>Global X2 value of the block</value>
        ''' <returns></returns>
        ''' <remarks>Not an enum type surface direction</remarks>
        Public ReadOnly Property X2() As Double
            Get
                Return getX2Key.XK
            End Get
        End Property

        ''' <summary>
        ''' Get the serface Y1 value, necessary location to define this surface
        ''' </summary>
        ''' <value>Global Y1 value of the block</value>
        ''' <returns></returns>
        ''' <remarks>Not an enum type surface direction</remarks>
        Public ReadOnly Property Y1() As Double
            Get
                Return getY1Key.XK
            End Get
        End Property

        ''' <summary>
        ''' Get the serface Y2 value, necessary location to define this surface
        ''' </summary>
        ''' <value>Global Y2 value of the block</value>
        ''' <returns></returns>
        ''' <remarks>Not an enum type surface direction</remarks>
        Public ReadOnly Property Y2() As Double
            Get
                Return getY2key.XK
            End Get
        End Property

        ''' <summary>
        ''' Get the serface Z1 value, necessary location to define this surface
        ''' </summary>
        ''' <value>Global Z1 value of the block</value>
        ''' <returns></returns>
        ''' <remarks>Not an enum type surface direction</remarks>
        Public ReadOnly Property Z1() As Double
            Get
                Return getZ1key.XK
            End Get
        End Property

        ''' <summary>
        ''' Get the serface Z2 value, necessary location to define this surface
        ''' </summary>
        ''' <value>Global Z2 value of the block</value>
        ''' <returns></returns>
        ''' <remarks>Not an enum type surface direction</remarks>
        Public ReadOnly Property Z2() As Double
            Get
                Return getZ2key.XK
            End Get
        End Property

#Region "Try areas here - Surface has no width"
        ''' <summary>
        ''' The area is the product of the two extents lying in the face; the extent along the
        ''' normal is never used. Abs makes the order of the two bounds irrelevant. Example: a Z1
        ''' face of a block spanning X 0 to 2 and Y 1 to 4 gives 2 × 3 = 6. A global direction
        ''' outside the six gives 0.
        ''' </summary>
        Public ReadOnly Property Area() As Double
            Get
                Dim surfArea As Double = 0
                Select Case Me.GetGlobalDirection
                    Case SurfDirEnum.X1, SurfDirEnum.X2
                        surfArea = Math.Abs(Me.Y2 - Me.Y1) * Math.Abs(Me.Z2 - Me.Z1)
                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                        surfArea = Math.Abs(Me.X2 - Me.X1) * Math.Abs(Me.Z2 - Me.Z1)
                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                        surfArea = Math.Abs(Me.X2 - Me.X1) * Math.Abs(Me.Y2 - Me.Y1)
                End Select
                Return surfArea
            End Get
        End Property
#End Region

#End Region

        ''' <summary>
        ''' Block is cleared first. After that, Name, ToString, GetGlobalDirection and the
        ''' coordinate properties all throw on this surface, so anything that needs them must run
        ''' before. Only BCs of the three listed types drop their reference to this surface; other
        ''' BC types in BCList are not touched.
        ''' </summary>
        Sub Delete()
            'i need to delete the surface but still there may be reference to the deleted surface in other BC, links etc

            'nullify all of the property calse in blocks of deleted surface
            '--e.g. this will nullify all block references to square surface values
            Me.Block = Nothing

            'for every bc that has a reference to that surface
            'delete its reference to this deleted surface
            For i As Integer = BCList.Count - 1 To 0 Step -1
                If TypeOf BCList(i) Is BCwSurfs Then
                    'BC2/BC3 BC type
                    DirectCast(BCList(i), BCwSurfs).TSurfaces.Remove(Me)
                ElseIf TypeOf BCList(i) Is BCwRegion Then
                    'BC1 BC type
                    DirectCast(BCList(i), BCwRegion).TSurfaces.Remove(Me)
                ElseIf TypeOf BCList(i) Is BCwPtSurfBlk Then
                    'BC12 BC type
                    DirectCast(BCList(i), BCwPtSurfBlk).Surfaces.Remove(Me)
                End If

            Next 'bc

            'remove the surfaces from sensors of any type
            If EMod.SensorsSurfs.Contains(Me) Then
                EMod.SensorsSurfs.Remove(Me)
            End If
            ' The two sensor lists are checked separately, since a surface can be in either one or
            ' in both.
            If EMod.SensorsSurfCenters.Contains(Me) Then
                EMod.SensorsSurfCenters.Remove(Me)
            End If

            'for all links that currently have surface references to the deleted surface
            'delete their surface references and determine whether they are to be deleted as well.
            For i As Integer = Me.Links.Count - 1 To 0 Step -1
                ' The loop counts down so that earlier indexes stay valid if delete_link removes
                ' the link from this surface's Links.
                Dim lnk As Link = Links(i)
                lnk.Surfaces1.Remove(Me)
                lnk.Surfaces2.Remove(Me)
                ' A link needs at least one surface on each side; once either side is empty, the
                ' whole link is deleted.
                If lnk.Surfaces1.Count = 0 OrElse lnk.Surfaces2.Count = 0 Then

                    Call lnk.delete_link(lnk.Name)

                End If
            Next 'lnk
            ' The list is cleared after the loop so the loop's indexes are not disturbed.
            Me.Links.Clear()

            'destroy vias
            For i As Integer = Me.Vias.Count - 1 To 0 Step -1
                'a) delete the connection with the block
                'b) recalculate the vias collection for this block based on the new properties of this block e.g. new solids etc
                Me.Vias(i).delete_via(Me.Vias(i).Name)
            Next
            ' This list is cleared last, after every BC of a handled type has dropped this
            ' surface.
            Me.BCList.Clear()
        End Sub

        ''' <summary>
        ''' Works on the surf argument, not on Me. Returns the block's box with the bound along the
        ''' face normal collapsed onto the face's side. Example: for a block spanning X 0 to 2, face
        ''' X2 gives outX1 = outX2 = 2. A direction outside the six leaves the full box.
        ''' </summary>
        Sub getSurfaceLocation(ByVal surf As Surface, ByRef outX1_ As Double, ByRef outY1_ As Double, ByRef outZ1_ As Double, ByRef outX2_ As Double, ByRef outY2_ As Double, ByRef outZ2_ As Double)
            outX1_ = surf.Block.X1
            outX2_ = surf.Block.X2
            outY1_ = surf.Block.Y1
            outY2_ = surf.Block.Y2
            outZ1_ = surf.Block.Z1
            outZ2_ = surf.Block.Z2
            Select Case surf.GetGlobalDirection
                Case SurfDirEnum.X1
                    outX2_ = outX1_
                Case SurfDirEnum.X2
                    outX1_ = outX2_
                Case SurfDirEnum.Y1
                    outY2_ = outY1_
                Case SurfDirEnum.Y2
                    outY1_ = outY2_
                Case SurfDirEnum.Z1
                    outZ2_ = outZ1_
                Case SurfDirEnum.Z2
                    outZ1_ = outZ2_
            End Select
        End Sub

        ''' <summary>
        ''' Picks a point that lies on the face inside a cell of the block's own material. Along the
        ''' normal, it takes the midpoint of the fine-mesh interval next to the face key, on the
        ''' block's side. In the face plane, it starts from the middle key-point cell. If that
        ''' cell's material is not the block's (compared by reference), it scans the face's cells
        ''' and takes the first match. If no cell matches, the middle cell's centre is kept.
        ''' </summary>
        Sub getSurfacePointLocation(ByVal surf As Surface, ByRef outX As Double, ByRef outY As Double, ByRef outZ As Double)
            'this sub is bulletproof for correctness,
            'any error is because you chose to use surfaces/materials that do not touch each other.
            Dim mat As MaterialE = surf.Block.Solid.mat
            Dim surfDir As SurfDirEnum = surf.GetGlobalDirection
            Select Case surfDir
                Case SurfDirEnum.X1, SurfDirEnum.X2
                    Dim indexOfX As Integer
                    If surfDir = SurfDirEnum.X1 Then
                        indexOfX = surf.Block.getX1KeyIndex
                    Else
                        indexOfX = surf.Block.getX2KeyIndex
                    End If
                    ' The closest fine-mesh index needs a neighbour on the block's side: for X1 it
                    ' must not be the last point, and for X2 it must not be the first.
                    Dim closestIndex As Integer = User.getClosestMeshPtOfLocation_old(EMod.MeshProperties.KeyPntsX(indexOfX).XK, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax)
                    If surfDir = SurfDirEnum.X2 Then
                        ' This is decremented after the key lookup above, so the key value still
                        ' comes from the X2 key itself. MatGrid is then read at the cell just
                        ' below that key, which is the last cell inside the block, since cell i
                        ' spans key i to key i+1.
                        indexOfX -= 1
                        outX = (EMod.MeshProperties.x1fm(closestIndex) + EMod.MeshProperties.x1fm(closestIndex - 1)) / 2
                    Else
                        outX = (EMod.MeshProperties.x1fm(closestIndex) + EMod.MeshProperties.x1fm(closestIndex + 1)) / 2
                    End If

                    'Get the start pts of the mesh grid x2 and x3
                    Dim index2 As Integer = Math.Floor((surf.Block.getY1KeyIndex + surf.Block.getY2KeyIndex) / 2)
                    ' The middle cell is found by key index: key indices 2 and 5 give Floor(3.5) =
                    ' 3, which is the cell between keys 3 and 4. This is only a starting guess;
                    ' the scan below replaces it when the cell's material differs.
                    Dim index3 As Integer = Math.Floor((surf.Block.getZ1KeyIndex + surf.Block.getZ2KeyIndex) / 2)
                    outY = (EMod.MeshProperties.KeyPntsY(index2).XK + EMod.MeshProperties.KeyPntsY(index2 + 1).XK) / 2
                    outZ = (EMod.MeshProperties.KeyPntsZ(index3).XK + EMod.MeshProperties.KeyPntsZ(index3 + 1).XK) / 2

                    ' The scan runs Y in the outer loop and Z in the inner loop, so the first
                    ' matching cell in that order wins.
                    If MatGrid(indexOfX, index2, index3) Is Nothing OrElse Not Object.ReferenceEquals(mat, MatGrid(indexOfX, index2, index3)) Then
                        For j As Integer = surf.Block.getY1KeyIndex To surf.Block.getY2KeyIndex - 1
                            For k As Integer = surf.Block.getZ1KeyIndex To surf.Block.getZ2KeyIndex - 1
                                If Not MatGrid(indexOfX, j, k) Is Nothing AndAlso Object.ReferenceEquals(MatGrid(indexOfX, j, k), mat) Then
                                    outY = (EMod.MeshProperties.KeyPntsY(j).XK + EMod.MeshProperties.KeyPntsY(j + 1).XK) / 2
                                    outZ = (EMod.MeshProperties.KeyPntsZ(k).XK + EMod.MeshProperties.KeyPntsZ(k + 1).XK) / 2
                                    Exit Sub
                                End If
                            Next k
                        Next j
                    End If
                Case SurfDirEnum.Y1, SurfDirEnum.Y2
                    Dim indexOfY As Integer
                    If surfDir = SurfDirEnum.Y2 Then
                        indexOfY = surf.Block.getY2KeyIndex
                    Else
                        indexOfY = surf.Block.getY1KeyIndex
                    End If
                    Dim closestIndex As Integer = User.getClosestMeshPtOfLocation_old(EMod.MeshProperties.KeyPntsY(indexOfY).XK, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax)
                    If surfDir = SurfDirEnum.Y2 Then
                        indexOfY -= 1
                        outY = (EMod.MeshProperties.x2fm(closestIndex) + EMod.MeshProperties.x2fm(closestIndex - 1)) / 2
                    Else
                        outY = (EMod.MeshProperties.x2fm(closestIndex) + EMod.MeshProperties.x2fm(closestIndex + 1)) / 2
                    End If

                    'Get the start pts of the mesh grid x2 and x3
                    Dim index2 As Integer = Math.Floor((surf.Block.getX1KeyIndex + surf.Block.getX2KeyIndex) / 2)
                    Dim index3 As Integer = Math.Floor((surf.Block.getZ1KeyIndex + surf.Block.getZ2KeyIndex) / 2)
                    outX = (EMod.MeshProperties.KeyPntsX(index2).XK + EMod.MeshProperties.KeyPntsX(index2 + 1).XK) / 2
                    outZ = (EMod.MeshProperties.KeyPntsZ(index3).XK + EMod.MeshProperties.KeyPntsZ(index3 + 1).XK) / 2


                    If MatGrid(index2, indexOfY, index3) Is Nothing OrElse Not Object.ReferenceEquals(mat, MatGrid(index2, indexOfY, index3)) Then
                        For i As Integer = surf.Block.getX1KeyIndex To surf.Block.getX2KeyIndex - 1
                            For k As Integer = surf.Block.getZ1KeyIndex To surf.Block.getZ2KeyIndex - 1
                                If Not MatGrid(i, indexOfY, k) Is Nothing AndAlso Object.ReferenceEquals(MatGrid(i, indexOfY, k), mat) Then
                                    outX = (EMod.MeshProperties.KeyPntsX(i).XK + EMod.MeshProperties.KeyPntsX(i + 1).XK) / 2
                                    outZ = (EMod.MeshProperties.KeyPntsZ(k).XK + EMod.MeshProperties.KeyPntsZ(k + 1).XK) / 2
                                    Exit Sub
                                End If
                            Next k
                        Next i
                    End If

                Case SurfDirEnum.Z1, SurfDirEnum.Z2
                    Dim indexOfZ As Integer
                    If surfDir = SurfDirEnum.Z1 Then
                        indexOfZ = surf.Block.getZ1KeyIndex
                    Else
                        indexOfZ = surf.Block.getZ2KeyIndex
                    End If
                    Dim closestIndex As Integer = User.getClosestMeshPtOfLocation_old(EMod.MeshProperties.KeyPntsZ(indexOfZ).XK, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax)
                    If surfDir = SurfDirEnum.Z2 Then
                        indexOfZ -= 1
                        outZ = (EMod.MeshProperties.x3fm(closestIndex) + EMod.MeshProperties.x3fm(closestIndex - 1)) / 2
                    Else
                        outZ = (EMod.MeshProperties.x3fm(closestIndex) + EMod.MeshProperties.x3fm(closestIndex + 1)) / 2
                    End If

                    'Get the start pts of the mesh grid x2 and x3
                    Dim index2 As Integer = Math.Floor((surf.Block.getX1KeyIndex + surf.Block.getX2KeyIndex) / 2)
                    Dim index3 As Integer = Math.Floor((surf.Block.getY1KeyIndex + surf.Block.getY2KeyIndex) / 2)
                    outX = (EMod.MeshProperties.KeyPntsX(index2).XK + EMod.MeshProperties.KeyPntsX(index2 + 1).XK) / 2
                    outY = (EMod.MeshProperties.KeyPntsY(index3).XK + EMod.MeshProperties.KeyPntsY(index3 + 1).XK) / 2

                    If MatGrid(index2, index3, indexOfZ) Is Nothing OrElse Not Object.ReferenceEquals(mat, MatGrid(index2, index3, indexOfZ)) Then
                        For i As Integer = surf.Block.getX1KeyIndex To surf.Block.getX2KeyIndex - 1
                            For j As Integer = surf.Block.getY1KeyIndex To surf.Block.getY2KeyIndex - 1
                                If Object.ReferenceEquals(MatGrid(i, j, indexOfZ), mat) Then
                                    outX = (EMod.MeshProperties.KeyPntsX(i).XK + EMod.MeshProperties.KeyPntsX(i + 1).XK) / 2
                                    outY = (EMod.MeshProperties.KeyPntsY(j).XK + EMod.MeshProperties.KeyPntsY(j + 1).XK) / 2
                                    Exit Sub
                                End If
                            Next j
                        Next i
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Checks the cells next to a plane given by key indices; normalDir picks which key along
        ''' the normal is used. The inspected cells always lie on the side opposite the normal
        ''' direction, as the index shift below shows.
        ''' </summary>
        Function checkPlaneIsAppliedToGeometry(ByVal x1keyI As Integer, ByVal x2keyI As Integer, ByVal y1keyI As Integer, ByVal y2keyI As Integer, ByVal z1keyI As Integer, ByVal z2keyI As Integer, ByVal normalDir As PlnDirEnum) As Byte
            'Function checks that plane is at least at the subjectregion or at least is adjacent to/touching it
            '--0 is fluid
            '--1 is solid
            Dim solidCheck As Boolean = True
            Dim fluidCheck As Boolean = True

            Select Case normalDir
                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                    ' --this section checks for points on the planes that touch only solids (this plane is not needed for modeling and can be deleted)
                    ' --find cell index that is closest to that plane and check that cell for a solid.
                    Dim indexOfX As Integer
                    If normalDir = PlnDirEnum.Xneg Then
                        indexOfX = x1keyI
                    Else
                        indexOfX = x2keyI
                    End If
                    Dim cellIndexClosestToPlane As Integer = User.getClosestMeshPtOfLocation_old(EMod.MeshProperties.KeyPntsX(indexOfX).XK, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax)
                    ' For Xpos, the cell just below the x2 key is inspected; for Xneg, the cell
                    ' starting at the x1 key.
                    If normalDir = PlnDirEnum.Xpos Then
                        indexOfX -= 1
                    End If
                    ' The middle cell is checked first and then again inside the loop. The flags
                    ' only ever go from True to False, so checking it twice does not change the
                    ' result. With y1keyI = y2keyI the loop is empty, and only this cell counts.
                    Dim cellIndex2 As Integer = Math.Floor((y1keyI + y2keyI) / 2)
                    Dim cellIndex3 As Integer = Math.Floor((z1keyI + z2keyI) / 2)
                    Dim mat As MaterialE
                    mat = MatGrid(indexOfX, cellIndex2, cellIndex3)
                    If mat Is Nothing Then
                        fluidCheck = False
                    Else
                        If MaterialE.isMaterialFluid(mat) Then
                            fluidCheck = False
                        Else
                            solidCheck = False
                        End If
                    End If

                    'do the rest of the points
                    For j As Integer = y1keyI To y2keyI - 1
                        For k As Integer = z1keyI To z2keyI - 1
                            mat = MatGrid(indexOfX, j, k)
                            If mat Is Nothing Then
                                fluidCheck = False
                            Else
                                If MaterialE.isMaterialFluid(mat) Then
                                    fluidCheck = False
                                Else
                                    solidCheck = False
                                End If
                            End If
                        Next
                    Next
                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                    'this section checks for points on the planes that touch only solids (this plane is not needed for modeling and can be deleted)
                    ' --find cell index that is closest to that plane and check that cell for a solid.
                    Dim indexOfY As Integer
                    If normalDir = PlnDirEnum.Yneg Then
                        indexOfY = y1keyI
                    Else
                        indexOfY = y2keyI
                    End If
                    Dim cellIndexClosestToPlane As Integer = User.getClosestMeshPtOfLocation_old(EMod.MeshProperties.KeyPntsY(indexOfY).XK, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax)
                    If normalDir = PlnDirEnum.Ypos Then
                        indexOfY -= 1
                    End If
                    Dim cellIndex2 As Integer = Math.Floor((x1keyI + x2keyI) / 2)
                    Dim cellIndex3 As Integer = Math.Floor((z1keyI + z2keyI) / 2)
                    Dim mat As MaterialE
                    mat = MatGrid(cellIndex2, indexOfY, cellIndex3)
                    If mat Is Nothing Then
                        fluidCheck = False
                    Else
                        If MaterialE.isMaterialFluid(mat) Then
                            fluidCheck = False
                        Else
                            solidCheck = False
                        End If
                    End If

                    'do the rest of the points
                    For i As Integer = x1keyI To x2keyI - 1
                        For k As Integer = z1keyI To z2keyI - 1
                            mat = MatGrid(i, indexOfY, k)
                            If mat Is Nothing Then
                                fluidCheck = False
                            Else
                                If MaterialE.isMaterialFluid(mat) Then
                                    fluidCheck = False
                                Else
                                    solidCheck = False
                                End If
                            End If
                        Next
                    Next
                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                    'this section checks for points on the planes that touch only solids (this plane is not needed for modeling and can be deleted)
                    ' --find cell index that is closest to that plane and check that cell for a solid.
                    Dim indexOfZ As Integer
                    If normalDir = PlnDirEnum.Zneg Then
                        indexOfZ = z1keyI
                    Else
                        indexOfZ = z2keyI
                    End If
                    Dim cellIndexClosestToPlane As Integer = User.getClosestMeshPtOfLocation_old(EMod.MeshProperties.KeyPntsZ(indexOfZ).XK, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax)
                    If normalDir = PlnDirEnum.Zpos Then
                        indexOfZ -= 1
                    End If
                    Dim cellIndex2 As Integer = Math.Floor((x1keyI + x2keyI) / 2)
                    Dim cellIndex3 As Integer = Math.Floor((y1keyI + y2keyI) / 2)
                    Dim mat As MaterialE
                    mat = MatGrid(cellIndex2, cellIndex3, indexOfZ)
                    If mat Is Nothing Then
                        fluidCheck = False
                    Else
                        If MaterialE.isMaterialFluid(mat) Then
                            fluidCheck = False
                        Else
                            solidCheck = False
                        End If
                    End If

                    'do the rest of the points
                    For i As Integer = x1keyI To x2keyI - 1
                        For j As Integer = y1keyI To y2keyI - 1
                            mat = MatGrid(i, j, indexOfZ)
                            If mat Is Nothing Then
                                fluidCheck = False
                            Else
                                If MaterialE.isMaterialFluid(mat) Then
                                    fluidCheck = False
                                Else
                                    solidCheck = False
                                End If
                            End If
                        Next
                    Next
            End Select

            ' Going by the flags, solidCheck turns False on any non-fluid material and fluidCheck
            ' turns False on any fluid or empty cell. So 0 comes back only when every checked cell
            ' holds a non-fluid material, 1 when at least one does and at least one other is fluid
            ' or empty, and the exception is thrown when no checked cell holds a non-fluid
            ' material.
            If solidCheck = False Then
                'there is a cell with a solid on this plane
                If fluidCheck Then
                    'there is a cell with a fluid on this plane
                    Return 0
                Else
                    'there isn't a cell with a fluid on this plane
                    Return 1
                End If
            Else
                Throw New Exception("No part of this plane is associated to geometry.")
            End If

        End Function

        ''' <summary>
        ''' 0 is also returned when nothing was checked: when PlaneSW is not 1, or when the BC is
        ''' not a BCwSurfs (after a message box is shown). Exceptions from
        ''' checkPlaneIsAppliedToGeometry are not caught here.
        ''' </summary>
        Function checkBCisAssociatedToGeometry(ByVal b As BC) As Byte
            If b.PlaneSW = 1 Then
                If TypeOf b Is BCwSurfs Then
                    Dim c As BCwSurfs = DirectCast(b, BCwSurfs)
                    ' The key indices come from the BC itself, not from its individual surfaces.
                    Return checkPlaneIsAppliedToGeometry(b.getX1KeyIndex, b.getX2KeyIndex, b.getY1KeyIndex, b.getY2KeyIndex, b.getZ1KeyIndex, b.getZ2KeyIndex, c.Direction) 'for every surface of this BC

                Else
                    MsgBox("Don't use checkBCisAssociatedToGeometry for BCs of type " & b.GetType.Name)
                End If

            End If
            Return 0
        End Function

        ''' <summary>
        ''' Both lists hold positions in EMod.BCRadiationNetworkPlanes. IndexOf gives the first
        ''' position, so a plane object listed twice is reported at its first index both times.
        ''' </summary>
        Sub checkRadSurfsAssociatedToGeometry()
            Dim matCheck As Byte = 0 '0 is fluid ; 1 is solid; 2 undetermined; 3 not matching
            Dim listOfAssociatedPlanes As New List(Of Integer)
            Dim listOfPlanes As New List(Of Integer) 'list does not match geometry

            For Each R As PlaneMatEms In EMod.BCRadiationNetworkPlanes
                ' matCheck is reset for each plane, so a direction outside the six leaves it at 0
                ' and the plane is not reported.
                matCheck = 0
                Try
                    Select Case R.Pln.Direction
                        Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                            Dim P As XPlane = DirectCast(R.Pln, XPlane)
                            Dim x1keyI As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(User.getClosestKeyPtOfLocation(P.X, EMod.MeshProperties.KeyPntsX))
                            ' A plane has no thickness, so both x key indices are the one nearest
                            ' to P.X.
                            Dim x2keyI As Integer = x1keyI
                            Dim y1keyI As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(User.getClosestKeyPtOfLocation(P.Y1, EMod.MeshProperties.KeyPntsY))
                            Dim y2keyI As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(User.getClosestKeyPtOfLocation(P.Y2, EMod.MeshProperties.KeyPntsY))
                            Dim z1keyI As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(User.getClosestKeyPtOfLocation(P.Z1, EMod.MeshProperties.KeyPntsZ))
                            Dim z2keyI As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(User.getClosestKeyPtOfLocation(P.Z2, EMod.MeshProperties.KeyPntsZ))
                            matCheck = checkPlaneIsAppliedToGeometry(x1keyI, x2keyI, y1keyI, y2keyI, z1keyI, z2keyI, P.Direction)
                        Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                            Dim P As YPlane = DirectCast(R.Pln, YPlane)
                            Dim y1keyI As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(User.getClosestKeyPtOfLocation(P.Y, EMod.MeshProperties.KeyPntsY))
                            Dim y2keyI As Integer = y1keyI
                            Dim x1keyI As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(User.getClosestKeyPtOfLocation(P.X1, EMod.MeshProperties.KeyPntsX))
                            Dim x2keyI As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(User.getClosestKeyPtOfLocation(P.X2, EMod.MeshProperties.KeyPntsX))
                            Dim z1keyI As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(User.getClosestKeyPtOfLocation(P.Z1, EMod.MeshProperties.KeyPntsZ))
                            Dim z2keyI As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(User.getClosestKeyPtOfLocation(P.Z2, EMod.MeshProperties.KeyPntsZ))
                            matCheck = checkPlaneIsAppliedToGeometry(x1keyI, x2keyI, y1keyI, y2keyI, z1keyI, z2keyI, P.Direction)
                        Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                            Dim P As ZPlane = DirectCast(R.Pln, ZPlane)
                            Dim z1keyI As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(User.getClosestKeyPtOfLocation(P.Z, EMod.MeshProperties.KeyPntsZ))
                            Dim z2keyI As Integer = z1keyI
                            Dim x1keyI As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(User.getClosestKeyPtOfLocation(P.X1, EMod.MeshProperties.KeyPntsX))
                            Dim x2keyI As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(User.getClosestKeyPtOfLocation(P.X2, EMod.MeshProperties.KeyPntsX))
                            Dim y1keyI As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(User.getClosestKeyPtOfLocation(P.Y1, EMod.MeshProperties.KeyPntsY))
                            Dim y2keyI As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(User.getClosestKeyPtOfLocation(P.Y2, EMod.MeshProperties.KeyPntsY))
                            matCheck = checkPlaneIsAppliedToGeometry(x1keyI, x2keyI, y1keyI, y2keyI, z1keyI, z2keyI, P.Direction)
                    End Select
                    ' 1 means some checked cells are non-fluid while others are fluid or empty,
                    ' which is why the plane gets the partial warning.
                    If matCheck = 1 Then
                        listOfAssociatedPlanes.Add(EMod.BCRadiationNetworkPlanes.IndexOf(R))
                    End If
                Catch ex As Exception
                    ' Every exception lands here, not only the one thrown when no checked cell is
                    ' non-fluid. A failed cast, or a key index of -1 from IndexOf, also puts the
                    ' plane on the not-touching list.
                    listOfPlanes.Add(EMod.BCRadiationNetworkPlanes.IndexOf(R))
                    Continue For
                End Try
            Next

            If listOfAssociatedPlanes.Count > 0 Then
                Dim msgstr As String = "The following surfaces are partially not touching geometry: "
                For Each item In listOfAssociatedPlanes
                    msgstr &= item & ", "
                Next
                User.PrintWarn(msgstr)
            End If

            If listOfPlanes.Count > 0 Then
                Dim msgstr As String = "The following surfaces are not touching geometry: "
                For Each item In listOfPlanes
                    msgstr &= item & ", "
                Next
                ' A plane in this list is reported as an error, while partial contact above is
                ' only a warning.
                User.PrintErr(New Exception(msgstr))
            End If
        End Sub

        ''' <summary>
        ''' Get the surface mid point location in 3D cartesian coordinates XY, XZ, YZ or XYZ
        ''' </summary>
        ''' <param name="coords">String coords which can be "XY", "XZ", "YZ" or "XYZ"</param>
        ''' <param name="outX">Surface midpoint X location</param>
        ''' <param name="outY">Surface midpoint Y location</param>
        ''' <param name="outZ">Surface midpoint Z location</param>
        ''' <remarks>This method uses the Surface.GetGlobalDirection, meaning Block is lSolid</remarks>
        ''' returns surface mid point in 3D cartesian coordinates
        Public Sub getSurfaceMidPt(ByVal coords As String, ByRef outX As Double, ByRef outY As Double, ByRef outZ As Double)
            ' Only the outputs named by coords are written, and only for face directions lying in
            ' that pair. For example, "XY" with a Z face, or a coords string not listed, leaves
            ' every output as passed in. Example: "XYZ" for a Y1 face of a block spanning X 0 to
            ' 4, Y 2 to 3 and Z 0 to 6 gives (2, 2, 3). The Block bounds are read directly, not
            ' the key-based properties.
            Dim globalDir As SurfDirEnum = Me.GetGlobalDirection
            Select Case coords
                Case "XY"
                    Select Case globalDir
                        Case SurfDirEnum.X1
                            outX = Me.Block.X1
                            outY = (Me.Block.Y2 + Me.Block.Y1) / 2
                        Case SurfDirEnum.X2
                            outX = Me.Block.X2
                            outY = (Me.Block.Y2 + Me.Block.Y1) / 2
                        Case SurfDirEnum.Y1
                            outY = Me.Block.Y1
                            outX = (Me.Block.X2 + Me.Block.X1) / 2
                        Case SurfDirEnum.Y2
                            outY = Me.Block.Y2
                            outX = (Me.Block.X2 + Me.Block.X1) / 2
                    End Select
                Case "XZ"
                    Select Case globalDir
                        Case SurfDirEnum.X1
                            outX = Me.Block.X1
                            outZ = (Me.Block.Z2 + Me.Block.Z1) / 2
                        Case SurfDirEnum.X2
                            outX = Me.Block.X2
                            outZ = (Me.Block.Z2 + Me.Block.Z1) / 2
                        Case SurfDirEnum.Z1
                            outZ = Me.Block.Z1
                            outX = (Me.Block.X2 + Me.Block.X1) / 2
                        Case SurfDirEnum.Z2
                            outZ = Me.Block.Z2
                            outX = (Me.Block.X2 + Me.Block.X1) / 2
                    End Select
                Case "YZ"
                    Select Case globalDir
                        Case SurfDirEnum.Y1
                            outY = Me.Block.Y1
                            outZ = (Me.Block.Z2 + Me.Block.Z1) / 2
                        Case SurfDirEnum.Y2
                            outY = Me.Block.Y2
                            outZ = (Me.Block.Z2 + Me.Block.Z1) / 2
                        Case SurfDirEnum.Z1
                            outZ = Me.Block.Z1
                            outY = (Me.Block.Y2 + Me.Block.Y1) / 2
                        Case SurfDirEnum.Z2
                            outZ = Me.Block.Z2
                            outY = (Me.Block.Y2 + Me.Block.Y1) / 2
                    End Select
                Case "XYZ"
                    Select Case globalDir
                        Case SurfDirEnum.X1
                            outX = Me.Block.X1
                            outY = (Me.Block.Y2 + Me.Block.Y1) * 0.5
                            outZ = (Me.Block.Z2 + Me.Block.Z1) * 0.5
                        Case SurfDirEnum.X2
                            outX = Me.Block.X2
                            outY = (Me.Block.Y2 + Me.Block.Y1) * 0.5
                            outZ = (Me.Block.Z2 + Me.Block.Z1) * 0.5
                        Case SurfDirEnum.Y1
                            outX = (Me.Block.X1 + Me.Block.X2) * 0.5
                            outY = Me.Block.Y1
                            outZ = (Me.Block.Z2 + Me.Block.Z1) * 0.5
                        Case SurfDirEnum.Y2
                            outX = (Me.Block.X1 + Me.Block.X2) * 0.5
                            outY = Me.Block.Y2
                            outZ = (Me.Block.Z2 + Me.Block.Z1) * 0.5
                        Case SurfDirEnum.Z1
                            outX = (Me.Block.X1 + Me.Block.X2) * 0.5
                            outZ = Me.Block.Z1
                            outY = (Me.Block.Y2 + Me.Block.Y1) * 0.5
                        Case SurfDirEnum.Z2
                            outX = (Me.Block.X1 + Me.Block.X2) * 0.5
                            outZ = Me.Block.Z2
                            outY = (Me.Block.Y2 + Me.Block.Y1) * 0.5
                    End Select
            End Select
        End Sub

#Region "Overrides and interfaces"
        Overrides Function ToString() As String
            ' The name is built from the local direction, not the global one, so it stays the same
            ' when the frame changes. Example: solid name S, block ID 7 and local Y2 give
            ' "S.7.Y2". A direction outside the six shows as X1. This throws once Delete has
            ' cleared Block.
            Dim dirName As String = "X1"
            Select Case Me._LocalDirection
                Case SurfDirEnum.X1
                    dirName = "X1"
                Case SurfDirEnum.X2
                    dirName = "X2"
                Case SurfDirEnum.Y1
                    dirName = "Y1"
                Case SurfDirEnum.Y2
                    dirName = "Y2"
                Case SurfDirEnum.Z1
                    dirName = "Z1"
                Case SurfDirEnum.Z2
                    dirName = "Z2"
            End Select

            Return Me.Block.Solid.Name & "." & Me.Block.ID & "." & dirName
        End Function

        ''' <summary>
        ''' Gives the same text as ToString, so it also needs Block to be set.
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return Me.ToString
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Base of the x, y and z planes: normal direction and sidedness.
    ''' </summary>
    <Serializable()> _
    Public Class Plane
        Public Direction As PlnDirEnum
        ''' <summary>
        ''' The copy constructors of the three plane classes always set this to False.
        ''' </summary>
        Public IsTwoSided As Boolean
    End Class

    ''' <summary>
    ''' Placement of xplane (X1 and X2 surfaces).
    ''' </summary>
    ''' <remarks>Coordinates system is XYZ cartesian.</remarks>
    <Serializable()> _
    Public Class XPlane
        Inherits Plane

        ''' <summary>
        ''' Plane defined by its X1, Y1, Y2, Z1 and Z2 values.
        ''' </summary>
        ''' <remarks></remarks>
        Public X, Y1, Z1, Y2, Z2 As Double

        Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Copies the position. With blnOppositeDir, the direction flips from Xneg to Xpos, and any
        ''' other value becomes Xneg. IsTwoSided is set to False whatever the source holds.
        ''' </summary>
        Sub New(ByVal pln As GlbSurface.XPlane, Optional ByVal blnOppositeDir As Boolean = False)
            With pln
                Me.X = .X
                Me.Y1 = .Y1
                Me.Z1 = .Z1
                Me.Y2 = .Y2
                Me.Z2 = .Z2
                If blnOppositeDir Then
                    If .Direction = PlnDirEnum.Xneg Then
                        Me.Direction = PlnDirEnum.Xpos
                    Else
                        Me.Direction = PlnDirEnum.Xneg
                    End If
                Else
                    Me.Direction = .Direction
                End If
                Me.IsTwoSided = False
            End With
        End Sub

        ''' <summary>
        ''' X is tested against both the first and the last X key values of the model; failing
        ''' either tolerance test returns True.
        ''' </summary>
        Function isOnEdgeOfModel() As Boolean
            If Not User.isAtLeastAsBigAsTolerance(Me.X, EMod.FirstXkeyVal) Then Return True
            If Not User.isAtLeastAsBigAsTolerance(Me.X, EMod.LastXkeyVal) Then Return True
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Placement of yplane (Y1 and Y2 surfaces).
    ''' </summary>
    ''' <remarks>Coordinates system is XYZ cartesian.</remarks>
    <Serializable()> _
    Public Class YPlane
        Inherits Plane

        ''' <summary>
        ''' Plane defined by its Y1, Z1, Z2, X1 and X2 values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Y, X1, Z1, X2, Z2 As Double

        Sub New()
            MyBase.New()
        End Sub

        Sub New(ByVal pln As GlbSurface.YPlane, Optional ByVal blnOppositeDir As Boolean = False)
            With pln
                Me.Y = .Y
                Me.X1 = .X1
                Me.Z1 = .Z1
                Me.X2 = .X2
                Me.Z2 = .Z2
                If blnOppositeDir Then
                    If .Direction = PlnDirEnum.Yneg Then
                        Me.Direction = PlnDirEnum.Ypos
                    Else
                        Me.Direction = PlnDirEnum.Yneg
                    End If
                Else
                    Me.Direction = .Direction
                End If
                Me.IsTwoSided = False
            End With
        End Sub

        Function isOnEdgeOfModel() As Boolean
            If Not User.isAtLeastAsBigAsTolerance(Me.Y, EMod.FirstYkeyVal) Then Return True
            If Not User.isAtLeastAsBigAsTolerance(Me.Y, EMod.LastYkeyVal) Then Return True
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Placement of zplane (Z1 and Z2 surfaces).
    ''' </summary>
    ''' <remarks>Coordinates system is XYZ cartesian.</remarks>
    <Serializable()> _
    Public Class ZPlane
        Inherits Plane

        ''' <summary>
        ''' Plane defined by its Z1, X1, Y1, X2 and Y2 values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Z, X1, Y1, X2, Y2 As Double

        Sub New()
            MyBase.New()
        End Sub

        Sub New(ByVal pln As GlbSurface.ZPlane, Optional ByVal blnOppositeDir As Boolean = False)
            With pln
                Me.Z = .Z
                Me.X1 = .X1
                Me.Y1 = .Y1
                Me.X2 = .X2
                Me.Y2 = .Y2
                If blnOppositeDir Then
                    If .Direction = PlnDirEnum.Zneg Then
                        Me.Direction = PlnDirEnum.Zpos
                    Else
                        Me.Direction = PlnDirEnum.Zneg
                    End If
                Else
                    Me.Direction = .Direction
                End If
                Me.IsTwoSided = False
            End With
        End Sub

        Function isOnEdgeOfModel() As Boolean
            If Not User.isAtLeastAsBigAsTolerance(Me.Z, EMod.FirstZkeyVal) Then Return True
            If Not User.isAtLeastAsBigAsTolerance(Me.Z, EMod.LastZkeyVal) Then Return True
            Return False
        End Function
    End Class

    ''' <summary>
    ''' A face built by setVerticesAndSurfaces. Its four corners are shared with neighbouring faces
    ''' through the vertex dictionary, in an order set by the plane direction.
    ''' </summary>
    Public Class VBasedSurface
        Public P1 As Point_XYZ
        Public P2 As Point_XYZ
        Public P3 As Point_XYZ
        Public P4 As Point_XYZ

        Public Mat As MaterialE
        Public Emiss As Single
    End Class

    Public lstVertices As New List(Of Point_XYZ)
    ''' <summary>
    ''' Each level is keyed by exact Double equality. Two corners merge only when x, y and z are the
    ''' same Double values, so 1.0 and 1.0000000001 make separate vertices.
    ''' </summary>
    Public dicsVertices As New Dictionary(Of Double, Dictionary(Of Double, Dictionary(Of Double, Point_XYZ)))

    Public lstVBasedSurfs As New List(Of VBasedSurface)

    ''' <summary>
    ''' An existing point at (x, y, z) is kept, and nod is ignored in that case. Unlike
    ''' Get_andMaybe_Add_Vertex, this does not append to lstVertices.
    ''' </summary>
    Public Sub Add_Vertex(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal nod As Point_XYZ)
        'dic0 has key of x1 and has value of a dictionary
        Dim dic0 As Dictionary(Of Double, Dictionary(Of Double, Point_XYZ)) 'has key of x1 and has value of a dictionary


        'Check if dic0, ie element with key x1 exists, then proceed to the the dic1
        If dicsVertices.ContainsKey(x) Then

            dic0 = dicsVertices(x)
        Else
            dic0 = New Dictionary(Of Double, Dictionary(Of Double, Point_XYZ))
            dicsVertices.Add(x, dic0)
        End If

        Dim dic1 As Dictionary(Of Double, Point_XYZ) 'contains y,z,nodepoint
        If dic0.ContainsKey(y) Then
            dic1 = dic0(y)
        Else
            dic1 = New Dictionary(Of Double, Point_XYZ)
            dic0.Add(y, dic1)
        End If

        If Not dic1.ContainsKey(z) Then
            dic1.Add(z, nod)
        End If
    End Sub

    ''' <summary>
    ''' Throws KeyNotFoundException if x, y or z has no entry; it never adds a vertex.
    ''' </summary>
    Function Get_Vertex(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Point_XYZ
        Dim dic0 = dicsVertices(x) 'Dictionary of first Key x
        Dim dic1 = dic0(y) 'Dictionary of Y
        Return dic1(z)
    End Function

    ''' <summary>
    ''' Returns the shared point for (x, y, z), creating it on first use. A new point goes into both
    ''' the dictionary and lstVertices, so lstVertices lists each point made here once, in creation
    ''' order.
    ''' </summary>
    Function Get_andMaybe_Add_Vertex(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Point_XYZ
        Dim dic0 As Dictionary(Of Double, Dictionary(Of Double, Point_XYZ)) 'has key of x1 and has value of a dictionary


        'Check if dic0, ie element with key x1 exists, then proceed to the the dic1
        If dicsVertices.ContainsKey(x) Then

            dic0 = dicsVertices(x)
        Else
            dic0 = New Dictionary(Of Double, Dictionary(Of Double, Point_XYZ))
            dicsVertices.Add(x, dic0)
        End If

        Dim dic1 As Dictionary(Of Double, Point_XYZ) 'contains y,z,nodepoint
        If dic0.ContainsKey(y) Then
            dic1 = dic0(y)
        Else
            dic1 = New Dictionary(Of Double, Point_XYZ)
            dic0.Add(y, dic1)
        End If

        'add the vertex if it doesn't exist, then return
        If Not dic1.ContainsKey(z) Then
            Dim X1_XYZ As New Point_XYZ
            X1_XYZ.X = x
            X1_XYZ.Y = y
            X1_XYZ.Z = z
            dic1.Add(z, X1_XYZ)
            lstVertices.Add(X1_XYZ)
            Return X1_XYZ
        End If

        'if it exists get it and return
        Return dic1(z)
    End Function

    ''' <summary>
    ''' The face list, the vertex list and the dictionary are cleared together; clearing only some
    ''' of them would let the dictionary hand back points missing from lstVertices. Faces keep the
    ''' order of lstXYZSurfs.
    ''' </summary>
    Public Sub setVerticesAndSurfaces(ByVal lstXYZSurfs As List(Of PlaneMatEms))
        'Loop through the lstXYZSurfs, creating 4 vertices for each surface,
        'and populating lstVBasedSurfs, each item with a face having its 4 vertices

        lstVBasedSurfs.Clear()

        'I need to clear these lists as i populate them in the creation of VBasedSurfaces
        lstVertices.Clear()
        dicsVertices.Clear()

        For Each PMES As PlaneMatEms In lstXYZSurfs
            Dim VBasedS As New VBasedSurface

            VBasedS.Mat = PMES.Mat
            VBasedS.Emiss = PMES.Emiss

            Select Case PMES.Pln.Direction 'x-pos means get global x value of the surface

                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                    Dim X1 As GlbSurface.XPlane = DirectCast(PMES.Pln, GlbSurface.XPlane)
                    Dim PT0, PT1, PT2, PT3 As New Point_XYZ
                    With X1
                        PT0 = Get_andMaybe_Add_Vertex(.X, .Y1, .Z1)
                        PT1 = Get_andMaybe_Add_Vertex(.X, .Y1, .Z2)
                        PT2 = Get_andMaybe_Add_Vertex(.X, .Y2, .Z1)
                        PT3 = Get_andMaybe_Add_Vertex(.X, .Y2, .Z2)
                    End With

                    ' P1 and P3 are always the (Y1,Z1) and (Y2,Z2) corners, diagonal to each
                    ' other; only P2 and P4 swap with the direction.
                    VBasedS.P1 = PT0
                    VBasedS.P3 = PT3

                    ' With Y2 > Y1 and Z2 > Z1, Xpos gives P1 to P4 as (Y1,Z1), (Y2,Z1), (Y2,Z2),
                    ' (Y1,Z2). By the right-hand rule y × z = +x, so the normal of this walk
                    ' points along Direction. Xneg walks the same corners the other way round.
                    If PMES.Pln.Direction = PlnDirEnum.Xpos Then
                        VBasedS.P2 = PT2 'insert 2 vertices 
                        VBasedS.P4 = PT1
                    Else
                        VBasedS.P2 = PT1 'insert 2 vertices 
                        VBasedS.P4 = PT2
                    End If

                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                    Dim Y1 As GlbSurface.YPlane = DirectCast(PMES.Pln, GlbSurface.YPlane)
                    Dim PT0, PT1, PT2, PT3 As New Point_XYZ
                    With Y1
                        PT0 = Get_andMaybe_Add_Vertex(.X1, .Y, .Z1)
                        PT1 = Get_andMaybe_Add_Vertex(.X1, .Y, .Z2)
                        PT2 = Get_andMaybe_Add_Vertex(.X2, .Y, .Z1)
                        PT3 = Get_andMaybe_Add_Vertex(.X2, .Y, .Z2)
                    End With

                    VBasedS.P1 = PT0
                    VBasedS.P3 = PT3

                    ' The test here is on Yneg, unlike Xpos and Zpos, because for Yneg the walk
                    ' (X1,Z1), (X2,Z1), (X2,Z2), (X1,Z2) turns with x × z = -y. That matches the
                    ' plane's direction.
                    If PMES.Pln.Direction = PlnDirEnum.Yneg Then
                        VBasedS.P2 = PT2 'insert 2 vertices 
                        VBasedS.P4 = PT1
                    Else
                        VBasedS.P2 = PT1 'insert 2 vertices 
                        VBasedS.P4 = PT2
                    End If

                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                    Dim Z1 As GlbSurface.ZPlane = DirectCast(PMES.Pln, GlbSurface.ZPlane)
                    Dim PT0, PT1, PT2, PT3 As New Point_XYZ
                    With Z1
                        PT0 = Get_andMaybe_Add_Vertex(.X1, .Y1, .Z)
                        PT1 = Get_andMaybe_Add_Vertex(.X1, .Y2, .Z)
                        PT2 = Get_andMaybe_Add_Vertex(.X2, .Y1, .Z)
                        PT3 = Get_andMaybe_Add_Vertex(.X2, .Y2, .Z)
                    End With

                    VBasedS.P1 = PT0
                    VBasedS.P3 = PT3

                    ' Zpos walks (X1,Y1), (X2,Y1), (X2,Y2), (X1,Y2), and x × y = +z.
                    If PMES.Pln.Direction = PlnDirEnum.Zpos Then
                        VBasedS.P2 = PT2 'insert 2 vertices 
                        VBasedS.P4 = PT1
                    Else
                        VBasedS.P2 = PT1 'insert 2 vertices 
                        VBasedS.P4 = PT2
                    End If
            End Select

            ' A plane with a direction outside the six is still added, with P1 to P4 left as
            ' Nothing.
            lstVBasedSurfs.Add(VBasedS)
        Next

    End Sub

End Module
