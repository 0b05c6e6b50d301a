' Holds a shared Utility instance and a UnitLabel control, and works almost entirely on the
' current model in GlbModel.CMod. When it becomes visible, UnitLabel shows the name of the model's
' unit for one physical quantity, and a click on it opens the Units tab. Utility groups
' command-style operations on that model: hiding, showing and including solids, BCs and links;
' deleting objects from a bracketed list; moving region-defined BCs onto matching block surfaces;
' printing counts and volumes; docking the list view; exporting; and scaling every length by a
' factor. The show methods hide everything first and then unhide through a type-specific helper.
' deleteobjects and regtogeom wrap their work in incMultiFuncLevel/decMultiFuncLevel and only then
' print their command and a summary comment.
Partial Module GlbUtility
    ''' <summary>
    ''' The Utility methods shown keep no state of their own; they read and change GlbModel.CMod, so
    ''' this one instance is enough for callers.
    ''' </summary>
    Public Util As Utility = New Utility

    ''' <summary>
    ''' A label that shows a unit name from the current model, chosen by unitType, and opens the
    ''' Units tab when clicked.
    ''' </summary>
    Public Class UnitLabel
        Inherits System.Windows.Forms.Label
        ''' <summary>
        ''' Defaults to Temperature, so a label whose unitType is never set shows the temperature
        ''' unit name.
        ''' </summary>
        Private unitType_ As GlbUnit.EnumUnit = GlbUnit.EnumUnit.Temperature
        Public Property unitType() As GlbUnit.EnumUnit
            Get
                Return unitType_
            End Get
            Set(ByVal Value As GlbUnit.EnumUnit)
                unitType_ = Value
            End Set
        End Property

        ''' <summary>
        ''' The text is refreshed only when the label turns visible. A unit change made while the
        ''' label is already shown does not appear until the label is hidden and shown again. Any
        ''' exception, for example from a missing model or unit object, is swallowed, and the label
        ''' keeps its old text.
        ''' </summary>
        Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
            Try
                MyBase.OnVisibleChanged(e)
                If Me.Visible Then        'If label becomes visible, then update the text
                    ' Each case copies the Name of the matching unit object on GlbModel.CMod. To
                    ' support a new EnumUnit member, add a case here, or it falls through to the
                    ' warning below.
                    Select Case unitType
                        Case GlbUnit.EnumUnit.Conductivity
                            Me.Text = GlbModel.CMod.ConductivityUnit.Name
                        Case GlbUnit.EnumUnit.Convection
                            Me.Text = GlbModel.CMod.ConvectionUnit.Name
                        Case GlbUnit.EnumUnit.Current
                            Me.Text = GlbModel.CMod.CurrentUnit.Name
                        Case GlbUnit.EnumUnit.Density
                            Me.Text = GlbModel.CMod.DensityUnit.Name
                        Case GlbUnit.EnumUnit.Electrical_Resistivity
                            Me.Text = GlbModel.CMod.ElectricalResistivityUnit.Name
                        Case GlbUnit.EnumUnit.Heat_Flux
                            Me.Text = GlbModel.CMod.HeatFluxUnit.Name
                        Case GlbUnit.EnumUnit.Length
                            Me.Text = GlbModel.CMod.LengthUnit.Name
                        Case GlbUnit.EnumUnit.Power
                            Me.Text = GlbModel.CMod.PowerUnit.Name
                        Case GlbUnit.EnumUnit.Resistance
                            Me.Text = GlbModel.CMod.ResistanceUnit.Name
                        Case GlbUnit.EnumUnit.Specific_Heat
                            Me.Text = GlbModel.CMod.SpecificHeatUnit.Name
                        Case GlbUnit.EnumUnit.Temperature
                            Me.Text = GlbModel.CMod.TemperatureUnit.Name
                        Case GlbUnit.EnumUnit.Velocity
                            Me.Text = GlbModel.CMod.VelocityUnit.Name
                        Case GlbUnit.EnumUnit.Voltage
                            Me.Text = GlbModel.CMod.VoltageUnit.Name
                        Case GlbUnit.EnumUnit.Mass_Flow_Rate
                            Me.Text = GlbModel.CMod.MassFlowRateUnit.Name
                        Case GlbUnit.EnumUnit.Area_Therm_Resist
                            Me.Text = GlbModel.CMod.AreaThermResistUnit.Name
                        Case GlbUnit.EnumUnit.Viscosity
                            Me.Text = GlbModel.CMod.ViscosityUnit.Name
                        Case GlbUnit.EnumUnit.Thermal_Expansion_Coef
                            Me.Text = GlbModel.CMod.ThermalExpansionCoefUnit.Name
                        Case GlbUnit.EnumUnit.Electrical_Resistance
                            Me.Text = GlbModel.CMod.ElectricalResistanceUnit.Name
                        Case GlbUnit.EnumUnit.Area_Elec_Resist
                            Me.Text = GlbModel.CMod.AreaElecResistUnit.Name
                        Case GlbUnit.EnumUnit.Conductance
                            Me.Text = GlbModel.CMod.ConductanceUnit.Name
                        Case GlbUnit.EnumUnit.Mass
                            Me.Text = GlbModel.CMod.MassUnit.Name
                        ' Unknown unit kinds only print a warning and leave Text unchanged.
                        Case Else
                            GlbDefinition.User.PrintWarn(unitType.ToString + " not implemented for OnVisibleChanged.")
                    End Select
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' The base handler runs first so other click handlers still fire. Then the Units tab is
        ''' added through GlbFormDeclaration; any exception is swallowed.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
            Try
                MyBase.OnMouseClick(e)
                GlbFormDeclaration.AddTab(GlbFormDeclaration.TabFrmUnits, GlbFormDeclaration.frmUnits, "Units", GlbFormDeclaration.FormEnum.Units)
            Catch ex As Exception
            End Try
        End Sub

    End Class

    Partial Public Class Utility
        ''' <summary>
        ''' Forces a full redraw of all 2D windows. Methods that only change hidden flags do not
        ''' call this themselves.
        ''' </summary>
        Public Sub draw()
            GlbDraw.Draw_Model(GlbDraw.DrawEnum.Force_Draw, True, GlbDraw.Draw2DWindow.All, True)
        End Sub

        ''' <summary>
        ''' Clears the hidden flag on every solid, BC and link in the current model. Solids and
        ''' links go through SetHidden, BCs through their Hidden property. Nothing is redrawn here.
        ''' </summary>
        Public Sub showall()
            For Each Sld As GlbGeom.Solid In GlbModel.CMod.Solids
                Sld.SetHidden(False)
            Next
            For Each bc As GlbBC.BC In GlbModel.CMod.BCs_List
                bc.Hidden = False
            Next
            For Each lnk As GlbLink.Link In GlbModel.CMod.Links.Values
                lnk.SetHidden(False)
            Next
        End Sub

        ''' <summary>
        ''' Mirror of showall: sets the hidden flag on every solid, BC and link. The show methods
        ''' below rely on it to start from an all-hidden state.
        ''' </summary>
        Public Sub hideall()
            For Each Sld As GlbGeom.Solid In GlbModel.CMod.Solids
                Sld.SetHidden(True)
            Next
            For Each bc As GlbBC.BC In GlbModel.CMod.BCs_List
                bc.Hidden = True
            Next
            For Each lnk As GlbLink.Link In GlbModel.CMod.Links.Values
                lnk.SetHidden(True)
            Next
        End Sub

        ''' <summary>
        ''' Hides everything and then unhides only the BCs that modify_BCs_hidden matches against
        ''' typeNameStr. The net effect is that only those BCs stay visible. A new Current object is
        ''' created only to call modify_BCs_hidden, and the hidden value is passed as the string
        ''' "False".
        ''' </summary>
        Public Sub showbcs(ByVal typeNameStr As String)
            GlbDefinition.User.incMultiFuncLevel()

            hideall()

            Dim curt As BCCurrent.Current = New BCCurrent.Current
            curt.modify_BCs_hidden(typeNameStr, "False")

            GlbDefinition.User.decMultiFuncLevel()
        End Sub

        ''' <summary>
        ''' Same pattern as showbcs: everything is hidden, then the solids matched by nameStr are
        ''' unhidden through a new Solid instance's modify_solids_hidden.
        ''' </summary>
        Public Sub showsolids(ByVal nameStr As String)
            GlbDefinition.User.incMultiFuncLevel()

            hideall()

            Dim solid As GlbGeom.Solid = New GlbGeom.Solid
            solid.modify_solids_hidden(nameStr, "False")

            GlbDefinition.User.decMultiFuncLevel()
        End Sub

        ''' <summary>
        ''' Same pattern as showbcs for links: hide all, then unhide the links matched by NameStr
        ''' through modify_links_hidden.
        ''' </summary>
        Public Sub showlinks(ByVal NameStr As String)
            GlbDefinition.User.incMultiFuncLevel()

            hideall()

            Dim link As GlbLink.Link = New GlbLink.Link
            link.modify_links_hidden(NameStr, "False")

            GlbDefinition.User.decMultiFuncLevel()
        End Sub

        ''' <summary>
        ''' Sets the include flag on every solid, BC and link. Unlike the show methods, it leaves
        ''' the hidden flags alone.
        ''' </summary>
        Public Sub includeall()
            For Each Sld As GlbGeom.Solid In GlbModel.CMod.Solids
                Sld.SetInclude(True)
            Next
            For Each bc As GlbBC.BC In GlbModel.CMod.BCs_List
                bc.Include = True
            Next
            For Each lnk As GlbLink.Link In GlbModel.CMod.Links.Values
                lnk.SetInclude(True)
            Next
        End Sub

        ''' <summary>
        ''' Expects entries of the form "[type name]" written back to back. Example: "[link
        ''' L1][Cuboid C1]" loses its last "]" to give "[link L1][Cuboid C1", which splits on "]"
        ''' into "[link L1" and "[Cuboid C1". Each entry then loses its "[" and splits on spaces
        ''' into type and name. Only the first word after the type is used as the name.
        ''' </summary>
        Public Sub deleteobjects(ByVal NamesStr As String)
            GlbDefinition.User.incMultiFuncLevel()

            ' Trimming the final "]" first stops Split from producing an empty last entry. The
            ' trimmed string is also what gets echoed in the printed command.
            NamesStr = NamesStr.TrimEnd(New Char() {"]"c})
            Dim Parts() As String = NamesStr.Split("]"c)

            Dim i As Integer = 0
            Dim typeStr As String = ""
            Dim NameStr As String = ""
            Dim inParts() As String

            For i = 0 To Parts.Length - 1
                Try
                    typeStr = ""
                    NameStr = ""
                    Parts(i) = Parts(i).TrimStart(New Char() {"["c})
                    ' An entry with no space has no inParts(1). That includes an empty NamesStr,
                    ' which still yields one empty entry. Such an entry throws, and the Catch
                    ' below reports it.
                    inParts = Parts(i).Split(" "c)
                    typeStr = inParts(0)
                    NameStr = inParts(1)

                    ' Only "link" and "node" are matched case-insensitively here. The original
                    ' casing of typeStr goes to isSolidTypeName and getBCOfType.
                    Select Case typeStr.ToLower
                        Case "link"
                            Dim link As GlbLink.Link = New GlbLink.Link
                            link.delete_link(NameStr)

                        Case "node"
                            Dim node As GlbLink.Node = New GlbLink.Node
                            node.delete_node(NameStr)

                        ' Any type that is neither link, node nor a solid type name is treated as
                        ' a BC type.
                        Case Else	'Need to search through all objects, i.e. solid solid block, point... bc
                            If GlbGeom.isSolidTypeName(typeStr) Then
                                Dim Solid As GlbGeom.Solid = New GlbGeom.Solid
                                Solid.delete_solid(NameStr)
                            Else    'Must be a bc.
                                ' The BC is found by both name and type, so two BCs with the same
                                ' name but different types can be told apart.
                                Dim bc As GlbBC.BC = GlbDefinition.User.getBCOfType(inParts(1), typeStr)
                                bc.Delete()
                            End If
                    End Select
                Catch ex As Exception
                    ' The error is reported per entry, so one bad or unknown entry does not stop
                    ' the remaining entries from being deleted.
                    GlbDefinition.User.PrintErr(ex, True)
                End Try
            Next

            GlbDefinition.User.decMultiFuncLevel()
            ' The command and the success comment are printed after the loop whatever each entry's
            ' outcome was, so errors printed above must be read alongside them.
            GlbDefinition.User.PrintCmd("deleteobjects(" + NamesStr + ")", True)
            GlbDefinition.User.PrintComment(NamesStr + " deleted successfully", False)
        End Sub

        ''' <summary>
        ''' For each BC whose PlaneSW is 1, looks for a block that belongs to all six of the BC's
        ''' key-plane keys. It then looks for a block surface whose six coordinates equal the BC's
        ''' own. On a match it calls the BC type's modify_*_plane with the surface's string and
        ''' direction, and adds the BC's name to the list printed at the end.
        ''' </summary>
        Public Sub regtogeom()
            GlbDefinition.User.incMultiFuncLevel()

            Dim NamesStr As String = ""

            ' BCs with any other PlaneSW value are skipped without a message.
            For Each bc As GlbBC.BC In GlbModel.CMod.BCs_List
                If bc.PlaneSW = 1 Then
                    If TypeOf bc Is GlbBC.BCwSurfs Then
                        Dim bcSurf As GlbBC.BCwSurfs = CType(bc, GlbBC.BCwSurfs)

                        ' Walking X1Key's blocks and requiring membership in the other five keys'
                        ' block lists gives the blocks that all six key planes share.
                        For Each blk As GlbBlk.Block In bcSurf.X1Key.Blocks
                            If bcSurf.X2Key.Blocks.Contains(blk) Then
                                If bcSurf.Y1Key.Blocks.Contains(blk) Then
                                    If bcSurf.Y2Key.Blocks.Contains(blk) Then
                                        If bcSurf.Z1Key.Blocks.Contains(blk) Then
                                            If bcSurf.Z2Key.Blocks.Contains(blk) Then
                                                ' BSurfaces_array is read at indices 1 to 6, one per
                                                ' block face.
                                                For srf As Integer = 1 To 6
                                                    With blk.BSurfaces_array(srf)
                                                        ' The surface must match the BC exactly on all six
                                                        ' bounds. Floating-point equality is used, with no
                                                        ' tolerance.
                                                        If .X1 = bcSurf.X1 Then
                                                            If .X2 = bcSurf.X2 Then
                                                                If .Y1 = bcSurf.Y1 Then
                                                                    If .Y2 = bcSurf.Y2 Then
                                                                        If .Z1 = bcSurf.Z1 Then
                                                                            If .Z2 = bcSurf.Z2 Then
                                                                                Dim applySurface As GlbSurface.Surface = blk.BSurfaces_array(srf)

                                                                                If TypeOf bcSurf Is BCConvection.Convection Then
                                                                                    ' The seven numeric arguments are passed as 0, and
                                                                                    ' the target surface is identified by
                                                                                    ' applySurface.ToString and its Direction cast to
                                                                                    ' Integer.
                                                                                    CType(bcSurf, BCConvection.Convection).modify_Convection_plane(bcSurf.Name, 0, 0, 0, 0, 0, 0, 0, applySurface.ToString, CInt(applySurface.Direction))
                                                                                ElseIf TypeOf bcSurf Is BCHeatFlux.HeatFlux Then
                                                                                    CType(bcSurf, BCHeatFlux.HeatFlux).modify_heatflux_plane(bcSurf.Name, 0, 0, 0, 0, 0, 0, 0, applySurface.ToString, CInt(applySurface.Direction))
                                                                                ElseIf TypeOf bcSurf Is BCRadiation.Radiation Then
                                                                                    CType(bcSurf, BCRadiation.Radiation).modify_radiation_plane(bcSurf.Name, 0, 0, 0, 0, 0, 0, 0, applySurface.ToString, CInt(applySurface.Direction))
                                                                                ElseIf TypeOf bcSurf Is BCResist.Resistance Then
                                                                                    CType(bcSurf, BCResist.Resistance).modify_resistance_plane(bcSurf.Name, 0, 0, 0, 0, 0, 0, 0, applySurface.ToString, CInt(applySurface.Direction))
                                                                                Else
                                                                                    GlbDefinition.User.PrintWarn(bcSurf.GetType.Name + " not implemented for regtogeom")
                                                                                    ' An unsupported BC type prints one warning and
                                                                                    ' jumps to the next BC, so its name is not added to
                                                                                    ' NamesStr.
                                                                                    GoTo nextBC
                                                                                End If

                                                                                NamesStr += bcSurf.Name + " "

                                                                                ' Only the first matching block surface is used for
                                                                                ' each BC; the jump skips any further surfaces and
                                                                                ' blocks.
                                                                                GoTo nextBC
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End With
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    ElseIf TypeOf bc Is GlbBC.BCwPtSurfBlk AndAlso CType(bc, GlbBC.BCwPtSurfBlk).GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then

                        ' Only point/surface/block BCs whose GeomType is Region_2D get here. Their
                        ' GeomType is also passed on to the modify call as an Integer.
                        Dim bcSurf As GlbBC.BCwPtSurfBlk = CType(bc, GlbBC.BCwPtSurfBlk)

                        For Each blk As GlbBlk.Block In bcSurf.X1Key.Blocks
                            If bcSurf.X2Key.Blocks.Contains(blk) Then
                                If bcSurf.Y1Key.Blocks.Contains(blk) Then
                                    If bcSurf.Y2Key.Blocks.Contains(blk) Then
                                        If bcSurf.Z1Key.Blocks.Contains(blk) Then
                                            If bcSurf.Z2Key.Blocks.Contains(blk) Then
                                                For srf As Integer = 1 To 6
                                                    With blk.BSurfaces_array(srf)
                                                        If .X1 = bcSurf.X1 Then
                                                            If .X2 = bcSurf.X2 Then
                                                                If .Y1 = bcSurf.Y1 Then
                                                                    If .Y2 = bcSurf.Y2 Then
                                                                        If .Z1 = bcSurf.Z1 Then
                                                                            If .Z2 = bcSurf.Z2 Then
                                                                                Dim applySurface As GlbSurface.Surface = blk.BSurfaces_array(srf)

                                                                                ' The type test is on bc rather than bcSurf, but
                                                                                ' both refer to the same object, so the cast below
                                                                                ' is consistent.
                                                                                If TypeOf bc Is BCTemp.Temperature Then
                                                                                    CType(bcSurf, BCTemp.Temperature).modify_temperature_plane(bcSurf.Name, 0, 0, 0, 0, 0, 0, 0, applySurface.ToString, CInt(applySurface.Direction), CInt(bcSurf.GeomType))
                                                                                ElseIf TypeOf bc Is BCVoltage.Voltage Then
                                                                                    CType(bcSurf, BCVoltage.Voltage).modify_Voltage_plane(bcSurf.Name, 0, 0, 0, 0, 0, 0, 0, applySurface.ToString, CInt(applySurface.Direction), CInt(bcSurf.GeomType))
                                                                                ElseIf TypeOf bc Is BCCurrent.Current Then
                                                                                    CType(bcSurf, BCCurrent.Current).modify_Current_plane(bcSurf.Name, 0, 0, 0, 0, 0, 0, 0, applySurface.ToString, CInt(applySurface.Direction), CInt(bcSurf.GeomType))
                                                                                Else
                                                                                    GlbDefinition.User.PrintWarn(bc.GetType.Name + " not implemented for regtogeom")
                                                                                    GoTo nextBC
                                                                                End If

                                                                                ' Names are joined with a trailing space. For
                                                                                ' example, two converted BCs T1 and V1 give "T1 V1
                                                                                ' ".
                                                                                NamesStr += bcSurf.Name + " "
                                                                                GoTo nextBC
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End With
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
' The label sits at the end of the outer loop body, so each GoTo here moves on to the next BC in
' BCs_List.
nextBC:
            Next

            ' When no BC was converted, the summary reads "Nothing changed from specified region…"
            ' instead of starting with an empty name.
            If NamesStr = "" Then NamesStr = "Nothing"

            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("regtogeom()", True)
            GlbDefinition.User.PrintComment(NamesStr + " changed from specified region to associated to geometry successfully", False)
        End Sub

        ''' <summary>
        ''' Prints nothing at all when no model is loaded.
        ''' </summary>
        Public Sub numblocks()
            If GlbModel.CMod IsNot Nothing Then
                GlbDefinition.User.PrintComment("Number of blocks in the model: " & GlbModel.CMod.NumBlocks, False)
            End If
        End Sub

        ''' <summary>
        ''' The count reported is the number of entries in the named solid's Components collection.
        ''' </summary>
        Public Sub numsolblocks(ByVal Name_ As String)
            If GlbModel.CMod IsNot Nothing Then
                Dim singleSolid As GlbGeom.Solid = GlbModel.CMod.Solid_GetByName(Name_)
                GlbDefinition.User.PrintComment("Number of blocks in solid < " & Name_ & " >: " & singleSolid.Components.Count, False)
            End If
        End Sub

        Public Sub undock3d(ByVal undock As Boolean)
        End Sub

        ''' <summary>
        ''' The m_FrmListView backing field is tested rather than FrmListView. Reading
        ''' My.Forms.FrmListView would create the form if none existed, so this check makes the call
        ''' do nothing when the list view was never opened.
        ''' </summary>
        Public Sub docklistview(ByVal dock As Boolean)
            If IsNothing(My.Forms.m_FrmListView) = False Then
                If dock = True Then
                    ' Docking makes the form an MDI child of MDI3D and shows its toolbar.
                    ' Undocking only clears MdiParent and leaves the toolbar as it is.
                    My.Forms.FrmListView.MdiParent = My.Forms.MDI3D
                    My.Forms.FrmListView.ToolStrip1.Show()
                Else
                    My.Forms.FrmListView.MdiParent = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' A zero aspect ratio and maximum extents of 1000000 are the defaults. After the export,
        ''' everything is hidden and a forced redraw runs. The node and element counts printed come
        ''' from GlbProject.proj.MSData as it stands after the export.
        ''' </summary>
        Public Sub muses(Optional ByVal aspectRatio As Double = 0, Optional ByVal Xmax As Double = 1000000, Optional ByVal Ymax As Double = 1000000, Optional ByVal Zmax As Double = 1000000)
            GlbMultiSys.ExportModelToMuses(aspectRatio, Xmax, Ymax, Zmax)
            hideall()
            draw()
            GlbDefinition.User.PrintCmd("muses(" & aspectRatio & ", " & Xmax & ", " & Ymax & ", " & Zmax & ")", True)
            GlbDefinition.User.PrintComment(GlbProject.proj.MSData.lstEltNodes.Count & " Nodes. " & GlbProject.proj.MSData.lstElts.Count & " Elements.", False)

        End Sub

        ''' <summary>
        ''' Does nothing, with no message, when no solid has this name.
        ''' </summary>
        Public Sub getvol(ByVal solName As String)
            If GlbModel.CMod.Solid_Exists(solName) Then
                Dim Solid As GlbGeom.Solid = GlbModel.CMod.Solid_GetByName(solName)
                Dim vol As Double = Solid.getVolume
                GlbDefinition.User.PrintComment("Volume of solid " + solName + " = " + CStr(vol), False)
            End If
        End Sub

        ''' <summary>
        ''' Each axis count is the number of key points minus one, since n key points bound n−1
        ''' intervals. For example, 5 X key points give X = 4. The printed total is the model's own
        ''' NumKeyElts, not a product computed here.
        ''' </summary>
        Public Sub numkeyelts()
            Dim NumKeyElts As Long = 0
            If GlbModel.CMod IsNot Nothing Then
                NumKeyElts = GlbModel.CMod.NumKeyElts
                GlbDefinition.User.PrintComment("Number of Keyplane Elements (X = " & CStr(GlbModel.CMod.MeshProperties.KeyPntsX.Count - 1) & ", Y = " & CStr(GlbModel.CMod.MeshProperties.KeyPntsY.Count - 1) & ", Z = " & CStr(GlbModel.CMod.MeshProperties.KeyPntsZ.Count - 1) & ") Total = " & NumKeyElts, False)
            End If
        End Sub

        ''' <summary>
        ''' Multiplies every stored length in the model by conversion. A value of 0 means "use the
        ''' model's LengthUnit.ConversionMult". For example, a key at 2 with conversion 25.4 becomes
        ''' 50.8. Calling this twice scales twice.
        ''' </summary>
        Public Sub convert(ByVal conversion As Double)
            If conversion = 0 Then
                conversion = GlbModel.CMod.LengthUnit.ConversionMult
            End If

            ' All three key lists store their coordinate in XK, so the same field is scaled for X,
            ' Y and Z.
            For Each item As GlbKey.Key In GlbModel.CMod.MeshProperties.KeyPntsX
                With item
                    .XK = .XK * conversion
                End With
            Next

            For Each item As GlbKey.Key In GlbModel.CMod.MeshProperties.KeyPntsY
                With item
                    .XK = .XK * conversion
                End With
            Next

            For Each item As GlbKey.Key In GlbModel.CMod.MeshProperties.KeyPntsZ
                With item
                    .XK = .XK * conversion
                End With
            Next
            ' The mesh is rebuilt from the scaled key points before the solids are scaled.
            GlbModel.CMod.MeshProperties.mesh()

            ' Every solid gets its X1, Y1 and Z1 scaled. Only the subtypes tested below have
            ' further size fields scaled here.
            For Each sld As GlbGeom.Solid In GlbModel.CMod.Solids
                sld.X1 = sld.X1 * conversion
                sld.Y1 = sld.Y1 * conversion
                sld.Z1 = sld.Z1 * conversion

                If TypeOf sld Is GlbGeom.Cuboid Then
                    With CType(sld, GlbGeom.Cuboid)
                        .X2 = .X2 * conversion
                        .Y2 = .Y2 * conversion
                        .Z2 = .Z2 * conversion
                    End With
                ElseIf TypeOf sld Is GlbGeom.Enclosure Then
                    With CType(sld, GlbGeom.Enclosure)
                        .X2 = .X2 * conversion
                        .Y2 = .Y2 * conversion
                        .Z2 = .Z2 * conversion
                        .EncThick = .EncThick * conversion
                    End With
                ElseIf TypeOf sld Is GlbGeom.Solid_UserDefined Then
                    With CType(sld, GlbGeom.Solid_UserDefined)
                        .ExtDist = .ExtDist * conversion
                        For Each item As GlbGeom.Point_XY In .UserXY
                            With item
                                .X = .X * conversion
                                .Y = .Y * conversion
                            End With
                        Next
                    End With
                ElseIf TypeOf sld Is GlbGeom.Prism Then
                    With CType(sld, GlbGeom.Prism)
                        .ExtDist = .ExtDist * conversion
                        .L1 = .L1 * conversion
                        ' The L1Scale and L2Scale values are multiplied by the same factor as L1
                        ' and L2.
                        .L1Scale = .L1Scale * conversion
                        .L2 = .L2 * conversion
                        .L2Scale = .L2Scale * conversion
                    End With
                End If

                ' Each block scales its own user-entered values through convertBlockUserValues,
                ' using the same factor.
                For Each blk As GlbBlk.Block In sld.Components.Values
                    blk.convertBlockUserValues(conversion)
                Next
            Next

            ' Tolerance is kept as a string, so it is parsed with CDbl, scaled and written back
            ' with CStr. For example, "0.001" with a factor of 1000 becomes "1".
            Dim tolerance As Double = CDbl(GlbModel.CMod.Tolerance)
            tolerance *= conversion
            GlbModel.CMod.Tolerance = CStr(tolerance)
        End Sub

    End Class
End Module
