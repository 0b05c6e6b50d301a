' Provides a label that shows the model's current unit name for one physical quantity and, in
' Utility, a set of model-wide commands that work on the shared EMod model. The commands show,
' hide, include or delete solids, boundary conditions and links, and copy a directory tree. They
' also run a random-point element lookup for timing, and move XYZ-placed link ends and
' region-defined boundary conditions onto block surfaces of the geometry. Most user commands wrap
' their work in a paired User.incMultiFuncLevel and User.decMultiFuncLevel call. They then report
' through User.PrintCmd or User.PrintComment, so a new command should keep that pairing even when
' an error is reported midway.
Option Strict Off
Option Explicit On
Imports ElectroFlo.GlbDefinition
Imports System.ComponentModel
Imports System.IO
Partial Module GlbUtilityE
    ''' <summary>
    ''' Module-level shared Utility instance, so callers reach these commands through one object
    ''' rather than creating their own.
    ''' </summary>
    Public EUtil As New Utility

    Public Class UnitLabel
        Inherits System.Windows.Forms.Label

        ''' <summary>
        ''' Defaults to Temperature, so a label whose unitType is never set shows the temperature
        ''' unit.
        ''' </summary>
        Private unitType_ As GlbUnitE.EnumUnitE = GlbUnitE.EnumUnitE.Temperature
        Property unitType() As GlbUnitE.EnumUnitE
            Get
                Return unitType_
            End Get
            Set(value As GlbUnitE.EnumUnitE)
                unitType_ = value
            End Set
        End Property

        ''' <summary>
        ''' The text is read from EMod only when the label becomes visible, so a unit change made
        ''' while the label is shown appears only after it is hidden and shown again. The base
        ''' handler runs first so other VisibleChanged subscribers still fire. An unhandled enum
        ''' value prints a warning and leaves the text unchanged. If EMod or a unit object is
        ''' Nothing, the resulting exception appears in a message box.
        ''' </summary>
        Protected Overrides Sub OnVisibleChanged(e As System.EventArgs)
            Try
                MyBase.OnVisibleChanged(e)
                If Me.Visible Then
                    Select Case unitType
                        Case GlbUnitE.EnumUnitE.Conductivity
                            Me.Text = EMod.ConductivityUnit.Name
                        Case GlbUnitE.EnumUnitE.Convection
                            Me.Text = EMod.ConvectionUnit.Name
                        Case GlbUnitE.EnumUnitE.Current
                            Me.Text = EMod.CurrentUnit.Name
                        Case GlbUnitE.EnumUnitE.Density
                            Me.Text = EMod.DensityUnit.Name
                        Case GlbUnitE.EnumUnitE.Electrical_Resistivity
                            Me.Text = EMod.ElectricalResistivityUnit.Name
                        Case GlbUnitE.EnumUnitE.Heat_Flux
                            Me.Text = EMod.HeatFluxUnit.Name
                        Case GlbUnitE.EnumUnitE.Length
                            Me.Text = EMod.LengthUnit.Name
                        Case GlbUnitE.EnumUnitE.Power
                            Me.Text = EMod.PowerUnit.Name
                        Case GlbUnitE.EnumUnitE.Resistance
                            Me.Text = EMod.ResistanceUnit.Name
                        Case GlbUnitE.EnumUnitE.Specific_Heat
                            Me.Text = EMod.SpecificHeatUnit.Name
                        Case GlbUnitE.EnumUnitE.Temperature
                            Me.Text = EMod.TemperatureUnit.Name
                        Case GlbUnitE.EnumUnitE.Velocity
                            Me.Text = EMod.VelocityUnit.Name
                        Case GlbUnitE.EnumUnitE.Voltage
                            Me.Text = EMod.VoltageUnit.Name
                        Case GlbUnitE.EnumUnitE.Mass_Flow_Rate
                            Me.Text = EMod.MassFlowRateUnit.Name
                        Case GlbUnitE.EnumUnitE.Area_Therm_Resist
                            Me.Text = EMod.AreaThermResistUnit.Name
                        Case GlbUnitE.EnumUnitE.Viscosity
                            Me.Text = EMod.ViscosityUnit.Name
                        Case GlbUnitE.EnumUnitE.Thermal_Expansion_Coef
                            Me.Text = EMod.ThermalExpansionCoefUnit.Name
                        Case GlbUnitE.EnumUnitE.Electrical_Resistance
                            Me.Text = EMod.ElectricalResistanceUnit.Name
                        Case GlbUnitE.EnumUnitE.Area_Elec_Resist
                            Me.Text = EMod.AreaElecResistUnit.Name
                        Case GlbUnitE.EnumUnitE.Conductance
                            Me.Text = EMod.ConductanceUnit.Name
                        Case GlbUnitE.EnumUnitE.Mass
                            Me.Text = EMod.MassUnit.Name
                        Case GlbUnitE.EnumUnitE.Volumetric_Flow_Rate
                            Me.Text = EMod.VolumetricFlowRateUnit.Name
                        Case Else
                            User.PrintWarn(unitType.ToString & " not implemented for OnVisibleChanged.")
                    End Select
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Clicking any unit label opens the Units tab. Exceptions from the base handler or from
        ''' AddTab are swallowed without any message.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(e As System.Windows.Forms.MouseEventArgs)
            Try
                MyBase.OnMouseClick(e)
                AddTab(TabFrmUnits, frmUnits, "Units", FormEnum.Units)
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class Utility

        Public Sub draw()
            Draw_Model(DrawEnum.Force_Draw, True, Draw2DWindow.All, True)
        End Sub

        ''' <summary>
        ''' Recursively copies every file and subfolder, overwriting existing files. The destination
        ''' name is the part of each item's FullName after the first sOriginal.Length characters.
        ''' For example, with sOriginal "C:\src" (6 chars), the file "C:\src\a.txt" gives "\a.txt".
        ''' This works only if sOriginal matches the start of FullName exactly, including case and a
        ''' full rather than relative path.
        ''' </summary>
        Public Sub CopyDirectory(ByVal sOriginal As String, ByVal sDestination As String)
            Dim saFiles() As System.IO.FileInfo
            Dim oFile As System.IO.FileInfo

            Dim oDIOriginal As System.IO.DirectoryInfo
            Dim oDITemp As System.IO.DirectoryInfo

            'Create Directory Infos
            oDIOriginal = New System.IO.DirectoryInfo(sOriginal)

            'Create Destination if it doesn't exist
            IO.Directory.CreateDirectory(sDestination)
            ' If the source folder's file list is denied, that folder and all of its subfolders
            ' are skipped silently. The destination folder has already been created and is left
            ' empty.
            Try
                saFiles = oDIOriginal.GetFiles
            Catch ex As UnauthorizedAccessException

                Exit Sub

            End Try

            For Each oFile In saFiles
                ' File.Copy exceptions here are not caught, so one failing file stops the copy and
                ' leaves a partial tree.
                System.IO.File.Copy(oFile.FullName, sDestination & "\" & oFile.FullName.Substring(sOriginal.Length), True)
            Next

            ' Any error while enumerating or copying subfolders is passed on to the caller.
            Try

                ' Each child passes its own FullName as the new source, so the prefix-stripping
                ' rule holds again at every level.
                For Each oDITemp In oDIOriginal.GetDirectories
                    CopyDirectory(oDITemp.FullName, sDestination & "\" & oDITemp.FullName.Substring(sOriginal.Length))
                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Returns True as soon as any included solid has a block whose direction2D is not ThreeD.
        ''' Excluded solids are ignored, and a model with no included solids gives False.
        ''' </summary>
        Public Function is2DSolids() As Boolean
            For Each SOLID As GlbGeom.Solid In EMod.Solids
                If SOLID.Include Then
                    For Each BLK As GlbBlk.Block In SOLID.Components.Values
                        If BLK.direction2D <> GlbGeom.Direction2DEnum.ThreeD Then
                            is2DSolids = True
                            Exit Function
                        End If
                    Next
                End If
            Next
            is2DSolids = False
        End Function

        ''' <summary>
        ''' Forwards the position to the 3D form's OpenGL control without changing or validating it.
        ''' </summary>
        Public Sub SetLight(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            frmDraw3D.OGLControl.SetLightPosition(x, y, z)
        End Sub

        ''' <summary>
        ''' Timing test that builds num+1 random points, because the loop runs 0 To num inclusive,
        ''' so num = 9 gives 10 points. The points are spread uniformly over the key-value bounding
        ''' box. It then times the point-to-element lookup on the first solid. It throws if
        ''' EMod.Solids is empty.
        ''' </summary>
        Public Sub celts(ByVal num As Integer)
            Dim Points As New List(Of Results3D.Point_Single)
            Dim ran As New System.Random
            Dim xl As Double = EMod.LastXkeyVal - EMod.FirstXkeyVal
            Dim yl As Double = EMod.LastYkeyVal - EMod.FirstYkeyVal
            Dim zl As Double = EMod.LastZkeyVal - EMod.FirstZkeyVal
            For i As Integer = 0 To num
                Points.Add(New Results3D.Point_Single(CSng(ran.NextDouble * xl + EMod.FirstXkeyVal), CSng(ran.NextDouble * yl + EMod.FirstYkeyVal), CSng(ran.NextDouble * zl + EMod.FirstZkeyVal), 0))
            Next
            Dim SOLID As GlbGeom.Solid = EMod.Solids(0)
            Dim res = GlbResultsE.eresult.getSurfaceElements(SOLID)
            ' The start time is taken after getSurfaceElements, so the reported time covers only
            ' GetSolidPointResultElements. The message's count is the number of surface elements,
            ' not the number of points.
            Dim dt = Now
            ElectroFlo.Results3D.GetSolidPointResultElements(EMod.Solids(0), Points)
            User.printTimeEllapsed("Time to get " & res.Count & " elements for " & num & " points.", Now, dt)
        End Sub

        ''' <summary>
        ''' Same work as celts, with a signature matching a BackgroundWorker DoWork handler. The
        ''' point count comes from e.Argument. Errors are printed here rather than rethrown, and no
        ''' timing or result is kept.
        ''' </summary>
        Private Sub bg_dowork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Try
                Dim num = CInt(e.Argument)

                Dim Points As New List(Of Results3D.Point_Single)
                Dim ran As New System.Random
                Dim xl As Double = EMod.LastXkeyVal - EMod.FirstXkeyVal
                Dim yl As Double = EMod.LastYkeyVal - EMod.FirstYkeyVal
                Dim zl As Double = EMod.LastZkeyVal - EMod.FirstZkeyVal
                For i As Integer = 0 To num
                    Points.Add(New Results3D.Point_Single(CSng(ran.NextDouble * xl + EMod.FirstXkeyVal), CSng(ran.NextDouble * yl + EMod.FirstYkeyVal), CSng(ran.NextDouble * zl + EMod.FirstZkeyVal), 0))
                Next
                Dim SOLID As GlbGeom.Solid = EMod.Solids(0)
                GlbResultsE.eresult.getSurfaceElements(SOLID)
                ElectroFlo.Results3D.GetSolidPointResultElements(EMod.Solids(0), Points)
            Catch ex As Exception
                User.PrintErr(ex, False, "")
            End Try
        End Sub

        ''' <summary>
        ''' Signature matches a BackgroundWorker RunWorkerCompleted handler. It only logs, whether
        ''' or not the work succeeded.
        ''' </summary>
        Private Sub bg_done(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            User.PrintComment("Finished getting elts", False)
        End Sub

        ''' <summary>
        ''' Solids and links are changed through SetHidden, while BCs have their Hidden field set
        ''' directly. No redraw is requested here.
        ''' </summary>
        Public Sub showall()
            For Each solid As GlbGeom.Solid In EMod.Solids
                solid.SetHidden(False)
            Next

            For Each BC As GlbBC.BC In EMod.BCs_List
                BC.Hidden = False
            Next

            For Each link As GlbLink.Link In EMod.Links.Values
                link.SetHidden(False)
            Next
        End Sub
        Public Sub hideall()
            For Each solid As GlbGeom.Solid In EMod.Solids
                solid.SetHidden(True)
            Next

            For Each BC As GlbBC.BC In EMod.BCs_List
                BC.Hidden = True
            Next

            For Each link As GlbLink.Link In EMod.Links.Values
                link.SetHidden(True)
            Next
        End Sub
        ''' <summary>
        ''' Hides everything first, so after the call only the BCs matched by typeNameStr are
        ''' visible. The Current instance is created only to reach modify_BCs_hidden, and the flag
        ''' is passed as the string "False".
        ''' </summary>
        Public Sub showbcs(ByVal typeNameStr As String)
            User.incMultiFuncLevel()
            hideall()
            Dim bc As New BCCurrent.Current
            bc.modify_BCs_hidden(typeNameStr, "False")
            User.decMultiFuncLevel()
        End Sub
        ''' <summary>
        ''' Same hide-all-then-reveal pattern as showbcs, applied to solids matched by nameStr.
        ''' </summary>
        Public Sub showsolids(ByVal nameStr As String)
            User.incMultiFuncLevel()
            hideall()
            Dim obj As New GlbGeom.Solid
            obj.modify_solids_hidden(nameStr, "False")
            User.decMultiFuncLevel()
        End Sub
        ''' <summary>
        ''' Same hide-all-then-reveal pattern, applied to links matched by NameStr.
        ''' </summary>
        Public Sub showlinks(ByVal NameStr As String)
            User.incMultiFuncLevel()
            hideall()
            Dim obj As New GlbLink.Link
            obj.modify_links_hidden(NameStr, "False")
            User.decMultiFuncLevel()
        End Sub
        ''' <summary>
        ''' Sets every solid, BC and link to included, using the same direct-field versus setter
        ''' split as showall.
        ''' </summary>
        Public Sub includeall()
            For Each solid As GlbGeom.Solid In EMod.Solids
                solid.SetInclude(True)
            Next

            For Each BC As GlbBC.BC In EMod.BCs_List
                BC.Include = True
            Next

            For Each link As GlbLink.Link In EMod.Links.Values
                link.SetInclude(True)
            Next
        End Sub
        ''' <summary>
        ''' Expects items in the form "[type name][type name]". For "[link L1][Block B2]", trimming
        ''' the final "]" and splitting on "]" gives "[link L1" and "[Block B2". Each then loses its
        ''' "[" and splits on space into type and name. Only the first word after the type is used
        ''' as the name.
        ''' </summary>
        Public Sub deleteobjects(ByVal NamesStr As String)
            User.incMultiFuncLevel()
            NamesStr = NamesStr.TrimEnd(CChar("]"))
            Dim singleNames() As String = NamesStr.Split(CChar("]"))
            For i As Integer = 0 To singleNames.Length - 1
                ' Each item has its own Try, so a malformed item reports an error and the rest are
                ' still processed. An item with no space fails at temp(1).
                Try
                    Dim objType As String = ""
                    Dim objName As String = ""
                    singleNames(i) = singleNames(i).TrimStart(CChar("["))
                    Dim temp() As String = singleNames(i).Split(CChar(" "))
                    objType = temp(0)
                    objName = temp(1)
                    ' Type matching is case-insensitive for "link" and "node". Any other type is
                    ' treated as a solid when isSolidTypeName accepts it, and otherwise looked up
                    ' as a BC by name and type.
                    Select Case objType.ToLower
                        Case "link"
                            Dim link As New GlbLink.Link
                            link.delete_link(objName)
                        Case "node"
                            Dim node As New GlbLink.Node
                            node.delete_node(objName)
                        Case Else
                            'check whether it is a solid 
                            If isSolidTypeName(objType) Then
                                Dim solid As New GlbGeom.Solid
                                solid.delete_solid(objName)
                            Else
                                'it is a BC
                                User.getBCOfType(temp(1), objType).Delete()
                            End If
                    End Select
                Catch ex As Exception
                    User.PrintErr(ex, True, "")
                End Try
            Next
            User.decMultiFuncLevel()
            ' The logged command shows the list after its trailing "]" was removed, not the exact
            ' text passed in.
            User.PrintCmd("deleteobjects(" & NamesStr & ")", True)
            User.PrintComment(NamesStr & " deleted successfully", False)
        End Sub

        ''' <summary>
        ''' CalcBlkGrid must run first so that BlockGrid indexes blocks by lower key-point index at
        ''' the current mesh. Each link end given by XYZ is moved onto the nearest face of the block
        ''' containing it. Ends already on surfaces are skipped, so repeated calls do not add
        ''' surfaces twice.
        ''' </summary>
        Public Sub LinktoGeom()
            CalcBlkGrid()
            For Each link As GlbLink.Link In EMod.Links.Values
                If link.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
                    'find the appropriate block
                    Dim i As Integer = User.getLowerKeyPtIndexOfLocation(link.GetGlbX1, EMod.MeshProperties.KeyPntsX)
                    Dim j As Integer = User.getLowerKeyPtIndexOfLocation(link.GetGlbY1, EMod.MeshProperties.KeyPntsY)
                    Dim k As Integer = User.getLowerKeyPtIndexOfLocation(link.GetGlbZ1, EMod.MeshProperties.KeyPntsZ)
                    ' If no block occupies that grid cell, the end keeps its XYZ placement.
                    Dim blk As GlbBlk.Block = BlockGrid(i, j, k)
                    If blk IsNot Nothing Then
                        ' Distances to each face are divided by the block's extent on that axis,
                        ' so thin and thick directions compare fairly. For a block 0..10 by 0..4
                        ' by 0..2 and point (1,2,1.5), the ratios are 0.1, 0.9, 0.5, 0.5, 0.75 and
                        ' 0.25, so face X1 is chosen.
                        Dim xo1 As Double = Math.Abs(blk.X1 - link.GetGlbX1) / (blk.X2 - blk.X1)
                        Dim xo2 As Double = Math.Abs(blk.X2 - link.GetGlbX1) / (blk.X2 - blk.X1)
                        Dim yo1 As Double = Math.Abs(blk.Y1 - link.GetGlbY1) / (blk.Y2 - blk.Y1)
                        Dim yo2 As Double = Math.Abs(blk.Y2 - link.GetGlbY1) / (blk.Y2 - blk.Y1)
                        Dim zo1 As Double = Math.Abs(blk.Z1 - link.GetGlbZ1) / (blk.Z2 - blk.Z1)
                        Dim zo2 As Double = Math.Abs(blk.Z2 - link.GetGlbZ1) / (blk.Z2 - blk.Z1)
                        Dim minVal As Double = xo1
                        Dim sdir As Integer = SurfDirEnum.X1
                        ' The comparisons are strict, so on a tie the earlier face in the order
                        ' X1, X2, Y1, Y2, Z1, Z2 wins.
                        If xo2 < minVal Then sdir = SurfDirEnum.X2 : minVal = xo2
                        If yo1 < minVal Then sdir = SurfDirEnum.Y1 : minVal = yo1
                        If yo2 < minVal Then sdir = SurfDirEnum.Y2 : minVal = yo2
                        If zo1 < minVal Then sdir = SurfDirEnum.Z1 : minVal = zo1
                        If zo2 < minVal Then sdir = SurfDirEnum.Z2 : minVal = zo2
                        ' BSurfaces_array is read at indices 1 to 6. Only the first surface whose
                        ' global direction matches is attached, and if none matches, AppReg1 stays
                        ' XYZ.
                        For kk As Integer = 1 To 6
                            If blk.BSurfaces_array(kk).GetGlobalSurfDir = sdir Then
                                link.AppReg1 = GlbLink.LnkAR1Enum.SurfaceCenters
                                link.Surfaces1.Add(blk.BSurfaces_array(kk))
                                Exit For
                            End If
                        Next
                    End If
                End If
                ' Second end, handled the same way. It switches to LnkAR2Enum.Surface, whereas the
                ' first end switches to LnkAR1Enum.SurfaceCenters.
                If link.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                    'find the appropriate block
                    Dim i As Integer = User.getLowerKeyPtIndexOfLocation(link.GetGlbX2, EMod.MeshProperties.KeyPntsX)
                    Dim j As Integer = User.getLowerKeyPtIndexOfLocation(link.GetGlbY2, EMod.MeshProperties.KeyPntsY)
                    Dim k As Integer = User.getLowerKeyPtIndexOfLocation(link.GetGlbZ2, EMod.MeshProperties.KeyPntsZ)
                    Dim blk As GlbBlk.Block = BlockGrid(i, j, k)
                    If blk IsNot Nothing Then
                        Dim xo1 As Double = Math.Abs(blk.X1 - link.GetGlbX2) / (blk.X2 - blk.X1)
                        Dim xo2 As Double = Math.Abs(blk.X2 - link.GetGlbX2) / (blk.X2 - blk.X1)
                        Dim yo1 As Double = Math.Abs(blk.Y1 - link.GetGlbY2) / (blk.Y2 - blk.Y1)
                        Dim yo2 As Double = Math.Abs(blk.Y2 - link.GetGlbY2) / (blk.Y2 - blk.Y1)
                        Dim zo1 As Double = Math.Abs(blk.Z1 - link.GetGlbZ2) / (blk.Z2 - blk.Z1)
                        Dim zo2 As Double = Math.Abs(blk.Z2 - link.GetGlbZ2) / (blk.Z2 - blk.Z1)
                        Dim minVal As Double = xo1
                        Dim sdir As Integer = SurfDirEnum.X1
                        If xo2 < minVal Then sdir = SurfDirEnum.X2 : minVal = xo2
                        If yo1 < minVal Then sdir = SurfDirEnum.Y1 : minVal = yo1
                        If yo2 < minVal Then sdir = SurfDirEnum.Y2 : minVal = yo2
                        If zo1 < minVal Then sdir = SurfDirEnum.Z1 : minVal = zo1
                        If zo2 < minVal Then sdir = SurfDirEnum.Z2 : minVal = zo2
                        For kk As Integer = 1 To 6
                            If blk.BSurfaces_array(kk).GetGlobalSurfDir = sdir Then
                                link.AppReg2 = GlbLink.LnkAR2Enum.Surface
                                link.Surfaces2.Add(blk.BSurfaces_array(kk))
                                Exit For
                            End If
                        Next
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Converts BCs with PlaneSW = 1 into surface-based BCs. It looks for a block listed on all
        ''' six of the BC's key points and then a face of that block whose six coordinates equal the
        ''' BC's region. The equality test is exact on the stored values, so the region must match a
        ''' face precisely. Matching BCs are passed to their type's modify_*_plane with the surface
        ''' string and zeros for the coordinates.
        ''' </summary>
        Public Sub regtogeom()
            User.incMultiFuncLevel()
            Dim BCNamesStr As String = ""
            For Each BC As GlbBC.BC In EMod.BCs_List
                'only apply to region defined BCs
                If BC.PlaneSW = 1 Then
                    If TypeOf BC Is GlbBC.BCwSurfs Then
                        Dim bcPlane As GlbBC.BCwSurfs = DirectCast(BC, GlbBC.BCwSurfs)
                        'find specific block containing that defines the location
                        For Each blk As GlbBlk.Block In bcPlane.X1Key.Blocks
                            If bcPlane.X2Key.Blocks.Contains(blk) AndAlso _
                               bcPlane.Y1Key.Blocks.Contains(blk) AndAlso _
                               bcPlane.Y2Key.Blocks.Contains(blk) AndAlso _
                               bcPlane.Z1Key.Blocks.Contains(blk) AndAlso _
                               bcPlane.Z2Key.Blocks.Contains(blk) Then
                                For i As Integer = 1 To 6
                                    Dim sur As GlbSurface.Surface = blk.BSurfaces_array(i)
                                    If sur.X1 = bcPlane.X1 AndAlso _
                                        sur.X2 = bcPlane.X2 AndAlso _
                                        sur.Y1 = bcPlane.Y1 AndAlso _
                                        sur.Y2 = bcPlane.Y2 AndAlso _
                                        sur.Z1 = bcPlane.Z1 AndAlso _
                                        sur.Z2 = bcPlane.Z2 Then

                                        If TypeOf bcPlane Is BCConvection.Convection Then
                                            DirectCast(bcPlane, BCConvection.Convection).modify_Convection_plane(bcPlane.Name, 0, 0, 0, 0, 0, 0, 0, sur.ToString, "")
                                        ElseIf TypeOf bcPlane Is BCHeatFlux.HeatFlux Then
                                            DirectCast(bcPlane, BCHeatFlux.HeatFlux).modify_heatflux_plane(bcPlane.Name, 0, 0, 0, 0, 0, 0, 0, sur.ToString, "")
                                        ElseIf TypeOf bcPlane Is BCRadiation.Radiation Then
                                            DirectCast(bcPlane, BCRadiation.Radiation).modify_radiation_plane(bcPlane.Name, 0, 0, 0, 0, 0, 0, 0, sur.ToString, "")
                                        ElseIf TypeOf bcPlane Is BCResist.Resistance Then
                                            DirectCast(bcPlane, BCResist.Resistance).modify_resistance_plane(bcPlane.Name, 0, 0, 0, 0, 0, 0, 0, sur.ToString, "")
                                        Else
                                            User.PrintWarn(bcPlane.GetType.Name & " not implemented for regtogeom")
                                            ' Unsupported BC subclasses are warned about and
                                            ' skipped. The jump avoids adding the BC to the list
                                            ' of converted names.
                                            GoTo NextBC
                                        End If
                                        BCNamesStr = BCNamesStr & bcPlane.Name & " "
                                        ' Stops after the first matching face, so each BC is
                                        ' attached to at most one surface.
                                        GoTo NextBC
                                    End If
                                Next
                            End If
                        Next
                    ElseIf TypeOf BC Is GlbBC.BCwPtSurfBlk Then
                        ' Point, surface and block BCs are converted only when their geometry type
                        ' is Region_2D.
                        If DirectCast(BC, GlbBC.BCwPtSurfBlk).GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then

                            Dim bcPlane As GlbBC.BCwPtSurfBlk = DirectCast(BC, GlbBC.BCwPtSurfBlk)
                            'find specific block containing that defines the location
                            For Each blk As GlbBlk.Block In bcPlane.X1Key.Blocks
                                If bcPlane.X2Key.Blocks.Contains(blk) AndAlso _
                                   bcPlane.Y1Key.Blocks.Contains(blk) AndAlso _
                                   bcPlane.Y2Key.Blocks.Contains(blk) AndAlso _
                                   bcPlane.Z1Key.Blocks.Contains(blk) AndAlso _
                                   bcPlane.Z2Key.Blocks.Contains(blk) Then
                                    For i As Integer = 1 To 6
                                        Dim sur As GlbSurface.Surface = blk.BSurfaces_array(i)
                                        If sur.X1 = bcPlane.X1 AndAlso _
                                            sur.X2 = bcPlane.X2 AndAlso _
                                            sur.Y1 = bcPlane.Y1 AndAlso _
                                            sur.Y2 = bcPlane.Y2 AndAlso _
                                            sur.Z1 = bcPlane.Z1 AndAlso _
                                            sur.Z2 = bcPlane.Z2 Then
                                            ' Only temperature, voltage and current BCs of this
                                            ' kind are supported. Each is passed its own GeomType
                                            ' along with the surface.
                                            If TypeOf BC Is BCTemp.Temperature Then
                                                DirectCast(bcPlane, BCTemp.Temperature).modify_temperature_plane(bcPlane.Name, 0, 0, 0, 0, 0, 0, 0, sur.ToString, "", bcPlane.GeomType)
                                            ElseIf TypeOf BC Is BCVoltage.Voltage Then
                                                DirectCast(bcPlane, BCVoltage.Voltage).modify_Voltage_plane(bcPlane.Name, 0, 0, 0, 0, 0, 0, 0, sur.ToString, "", bcPlane.GeomType)
                                            ElseIf TypeOf BC Is BCCurrent.Current Then
                                                DirectCast(bcPlane, BCCurrent.Current).modify_Current_plane(bcPlane.Name, 0, 0, 0, 0, 0, 0, 0, sur.ToString, "", bcPlane.GeomType)
                                            Else
                                                User.PrintWarn(BC.GetType.Name & " not implemented for regtogeom")
                                                GoTo NextBC
                                            End If
                                            BCNamesStr = BCNamesStr & bcPlane.Name & " "
                                            GoTo NextBC
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                End If
' Jump target that ends work on the current BC from inside the nested block and surface loops.
' Exit For would leave only the innermost loop.
NextBC:
            Next
            ' Reports "Nothing" when no BC was converted, so the message always names something.
            If BCNamesStr = "" Then BCNamesStr = "Nothing"
            User.decMultiFuncLevel()
            User.PrintCmd("regtogeom()", True)
            User.PrintComment(BCNamesStr & " changed from specified region to associated to geometry successfully", False)
        End Sub
        ''' <summary>
        ''' Prints the block count only when a model is loaded. Otherwise nothing is printed.
        ''' </summary>
        Public Sub numblocks()
            If EMod IsNot Nothing Then
                User.PrintComment("Number of blocks in the model: " & EMod.NumBlocks, False)
            End If
        End Sub
    End Class
End Module
