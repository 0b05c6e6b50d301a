' Defines radiation boundary conditions on model surfaces and builds the list of surfaces that
' make up a radiation enclosure network. Command-style methods create, modify and delete named
' Radiation objects in EMod.BCRadiations. Each one validates its string arguments, echoes itself
' through User.PrintCmd and then redraws the model. Ambient temperature is kept in a
' VariableValue, while the view factor is either a constant or a set of functions and tables
' chosen by DataVFSW. create_radiations makes one Radiation for each plane that
' getPlanesTouchingAir returns for a region. create_radiation_network fills
' EMod.BCRadiationNetworkPlanes, and only after that can Calculate_ViewFactors_new write those
' planes out for the external view-factor program and read back its results.
Imports System.IO

Module BCRadiation
    ''' <summary>
    ''' A radiation boundary laid on BCwSurfs geometry, with an emissivity, an ambient temperature
    ''' held in TambVar_, and a view factor taken either from the constant ViewFactor or from the
    ''' VFuncts and VTables lists. Because the class is marked Serializable, every field, including
    ''' TambVar_ and both view-factor lists, takes part in binary serialization of the object.
    ''' </summary>
    <Serializable()>
    Public Class Radiation
        Inherits BCwSurfs

        ''' <summary>
        ''' Set by create_radiation, modify_radiation_data and modify_BC_value. Those paths only
        ''' require a numeric value; unlike ViewFactor, no range is enforced on it.
        ''' </summary>
        Public Emissivity As Single

        ''' <summary>
        ''' Single backing store for the ambient temperature. Tambient, Functs, Tables and DataSW
        ''' all read and write this one VariableValue, so replacing the object swaps all four
        ''' together.
        ''' </summary>
        Public TambVar_ As New VariableValue()
        Property Tambient() As Single
            Get
                Return TambVar_.Value
            End Get
            Set(ByVal value As Single)
                TambVar_.Value = value
            End Set
        End Property

        ''' <summary>
        ''' Functions that supply the ambient temperature when DataSW is 1. They are filled by
        ''' User.setTablesAndFunctionsFromString during create and data-modify.
        ''' </summary>
        Property Functs() As List(Of VarFunct)
            Get
                Return TambVar_.Functs
            End Get
            Set(ByVal value As List(Of VarFunct))
                TambVar_.Functs = value
            End Set
        End Property

        ''' <summary>
        ''' Tables that supply the ambient temperature when DataSW is 1, filled by the same parse as
        ''' Functs.
        ''' </summary>
        Property Tables() As List(Of VarTable)
            Get
                Return TambVar_.Tables
            End Get
            Set(ByVal value As List(Of VarTable))
                TambVar_.Tables = value
            End Set
        End Property

        ''' <summary>
        ''' Ambient source switch as the create and modify code uses it: 0 means a numeric Tambient
        ''' is checked and stored, 1 means function and table names are parsed into Functs and
        ''' Tables.
        ''' </summary>
        Property DataSW() As Byte    'Temperature and/or Power Swrated
            Get
                Return TambVar_.DataSW
            End Get
            Set(ByVal value As Byte)
                TambVar_.DataSW = value
            End Set
        End Property

        ''' <summary>
        ''' Constant view factor, used when DataVFSW is 0. Both create and data-modify reject values
        ''' below 0 or above 1, so 0.35 is stored and 1.2 throws.
        ''' </summary>
        Public ViewFactor As Single

        ''' <summary>
        ''' View-factor functions and tables, used when DataVFSW is 1. They are separate from
        ''' TambVar_'s lists and are rebuilt from names by setVTabsFuns.
        ''' </summary>
        Public VFuncts As New List(Of VarFunct)
        Public VTables As New List(Of VarTable)
        ''' <summary>
        ''' 0 selects ViewFactor and 1 selects VFuncts and VTables. Any other value makes
        ''' create_radiation and modify_radiation_data throw.
        ''' </summary>
        Public DataVFSW As Byte

        ''' <summary>
        ''' Builds a radiation boundary from command-line strings. Geometry and name are set first
        ''' through create_helper, then the switches, then the ambient and view-factor data are
        ''' validated, and emissivity is checked last. Only if every check passes is the object
        ''' added to EMod.BCRadiations, echoed and drawn, so a failed call leaves nothing
        ''' registered.
        ''' </summary>
        Public Sub create_radiation(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal Emissivity_ As String, ByVal Direction_ As String, ByVal Tambient_ As String, ByVal ViewFactor_ As String, ByVal dataVFSW_ As String, ByVal VFunctsTablesstr As String)            'create radiation via command line
            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, SListstr, Include_, Direction_, DataSW_)
            ' Assigning the strings to the Byte property and field converts them. A non-numeric
            ' switch, or one above 255, therefore fails here, after create_helper has already run.
            DataSW = DataSW_
            DataVFSW = dataVFSW_
            ' Include was set from Include_ by create_helper. An excluded boundary is uninclude'd
            ' before it is registered.
            If Include = False Then Me.unincludeBC()

            ' With switch 1, the bracketed list of names in FunctsTablesstr becomes the ambient
            ' functions and tables held by TambVar_.
            If CInt(DataSW_) = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Me.Functs, Me.Tables)
            End If

            ' The duplicate check runs only when User.errorCheckName is on. It throws
            ' ArgumentException specifically because create_radiations catches that exact type to
            ' retry under a new name; the other validation failures use plain Exception and are
            ' not retried.
            If (User.errorCheckName AndAlso EMod.BCRadiations.ContainsKey(Name_)) Then
                Throw New ArgumentException("Name already exists")
            End If

            ' Tambient_ is only required to be numeric when the ambient value is a constant; in
            ' table or function mode it is ignored.
            If DataSW_ = 0 Then
                If Not IsNumeric(Tambient_) Then Throw New Exception("Invalid Tambient value")
                Tambient = Tambient_
            End If
            ' View-factor switch. With 0, the value must be numeric and lie in the range 0 to 1.
            ' With 1, names are resolved through setVTabsFuns and ViewFactor_ is ignored. Any
            ' other switch throws.
            If dataVFSW_ = 0 Then
                If Not IsNumeric(ViewFactor_) Then Throw New Exception("Invalid ViewFactor value")
                If ViewFactor_ > 1 Or ViewFactor_ < 0 Then Throw New Exception("Viewfactor value must be between 0 and 1")
                ViewFactor = ViewFactor_
            ElseIf dataVFSW_ = 1 Then
                setVTabsFuns(VFunctsTablesstr)
            Else : Throw New Exception("Invalid ViewFactor Switch value")
            End If

            ' Emissivity is checked after the view factor, so a bad view factor is reported before
            ' a bad emissivity.
            If Not IsNumeric(Emissivity_) Then Throw New Exception("Invalid Emissivity Value")
            Emissivity = Emissivity_

            ' The key is the Name property set by create_helper, not the Name_ argument.
            ' Dictionary lookups elsewhere in this class use the same key.
            EMod.BCRadiations.Add(Name, Me)
            ' Echoes the full call with its original string arguments, so the command can be read
            ' back in the same form.
            User.PrintCmd("radiation.create_radiation(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Include_ & ", " & Emissivity_ & ", " & Direction_ & ", " & Tambient_ & ", " & ViewFactor_ & ", " & dataVFSW_ & ", " & VFunctsTablesstr & ")", True)
            User.PrintComment("Radiation < " & Name_ & " > created successfully", False)
            ' A general boundary-change redraw is done first, and then this radiation is drawn on
            ' top.
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Rad(Me, True)
        End Sub

        ''' <summary>
        ''' Changes the display colour for radiation boundaries.
        ''' </summary>
        Public Overrides Sub modify_BC_color(name_ As String, colorStr As String)
            Dim Rad As BCRadiation.Radiation

            Rad = EMod.BCRadiations(name_)

            ' The colour is stored once in EMod.RadiationColor, so it applies to every radiation
            ' boundary, not only to name_. colorStr may be a colour name or an ARGB value, as
            ' User.getColorFromNameOrARGB accepts.
            EMod.RadiationColor = User.getColorFromNameOrARGB(colorStr)

            User.PrintCmd("radiation.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Radiation < " & name_ & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' The generic BC value for a radiation is its emissivity. CSng throws on a non-numeric
        ''' value before anything is echoed, and there is no range check.
        ''' </summary>
        Public Overrides Sub modify_BC_value(name_ As String, ByVal value As String)
            EMod.BCRadiations(name_).Emissivity = CSng(value)

            User.PrintCmd("radiation.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Radiation < " & name_ & " > modified successfully", False)
        End Sub


        ''' <summary>
        ''' Moves an existing radiation to new plane geometry while keeping its data switches and
        ''' values.
        ''' </summary>
        Public Sub modify_radiation_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal Direction_ As String)            'modify radiation via command line
            Dim Rad As Radiation = EMod.BCRadiations(Name_)
            ' Validation reuses the boundary's current DataSW and Include, so only the geometry
            ' arguments are actually new.
            Rad.check_BCwSurfs_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Rad.DataSW, Rad.Include, PlaneSW_, Direction_)
            Rad.PlaneSW = PlaneSW_
            ' PlaneSW is set before setPlaneInfo, which then reads the surface list or box corners
            ' and the direction.
            Rad.setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)

            User.PrintCmd("radiation.modify_radiation_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & Direction_ & ")", True)
            User.PrintComment("Radiation < " & Name_ & " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            ' Only this radiation is redrawn after the general refresh; no other boundary is
            ' redrawn individually.
            Draw_Rad(Rad, True)
        End Sub

        ''' <summary>
        ''' Replaces the ambient, view-factor and emissivity data of an existing radiation and
        ''' leaves its geometry alone. When the last two arguments are omitted, the defaults select
        ''' a constant view factor.
        ''' </summary>
        Public Sub modify_radiation_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Emissivity_ As String, ByVal Tambient_ As String, ByVal ViewFactor_ As String, Optional ByVal dataVFSW_ As String = "0", Optional ByVal VFunctsTablesstr As String = "")
            Dim Rad As Radiation = EMod.BCRadiations(Name_)
            ' The current geometry is passed back in, so this check effectively validates only the
            ' new DataSW_.
            Rad.check_BCwSurfs_parameters(Name_, Rad.X1, Rad.Y1, Rad.Z1, Rad.X2, Rad.Y2, Rad.Z2, DataSW_, Rad.Include, Rad.PlaneSW, Rad.Direction)
            ' The boundary is changed field by field as each check passes. A later failure, such
            ' as a non-numeric emissivity, therefore leaves DataSW, Tambient and the view factor
            ' already changed.
            Rad.DataSW = DataSW_
            ' Switch 1 parses the names into TambVar_'s lists. Any other switch takes the constant
            ' path and requires a numeric Tambient.
            If DataSW_ = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Rad.Functs, Rad.Tables)

            Else
                If Not IsNumeric(Tambient_) Then Throw New Exception("Invalid Tambient value")
                If dataVFSW_ = 0 AndAlso Not IsNumeric(ViewFactor_) Then Throw New Exception("Invalid ViewFactor value")
                Rad.Tambient = Tambient_
                ' The constant view factor is stored here without a range check, but the switch
                ' block below checks it and stores it again.
                If dataVFSW_ = 0 Then Rad.ViewFactor = ViewFactor_

            End If
            ' This runs for both ambient modes. With switch 1, VFuncts and VTables are cleared and
            ' rebuilt from VFunctsTablesstr.
            Rad.DataVFSW = dataVFSW_
            If dataVFSW_ = 0 Then
                If Not IsNumeric(ViewFactor_) Then Throw New Exception("Invalid ViewFactor value")
                If ViewFactor_ > 1 Or ViewFactor_ < 0 Then Throw New Exception("Viewfactor value must be between 0 and 1")
                Rad.ViewFactor = ViewFactor_
            ElseIf dataVFSW_ = 1 Then
                Rad.setVTabsFuns(VFunctsTablesstr)
            Else : Throw New Exception("Invalid ViewFactor Switch value")
            End If

            ' Emissivity is validated last, after every other field has already been written.
            If Not IsNumeric(Emissivity_) Then Throw New Exception("Invalid Emissivity Value")
            Rad.Emissivity = Emissivity_
            User.PrintCmd("radiation.modify_radiation_data(" & Name_ & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Emissivity_ & ", " & Tambient_ & ", " & ViewFactor_ & ", " & dataVFSW_ & ", " & VFunctsTablesstr & ")", True)
            User.PrintComment("Radiation < " & Name_ & " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Rad(Rad, True)
        End Sub

        ''' <summary>
        ''' Removes the named radiation and redraws.
        ''' </summary>
        Public Sub delete_radiation(ByVal Name_ As String)            'delete radiation via command line         
            ' Delete is given the dictionary itself, so the entry is removed from
            ' EMod.BCRadiations by name.
            Delete(Name_, EMod.BCRadiations)
            User.PrintCmd("radiation.delete_radiation(" & Name_ & ")", True)
            User.PrintComment("Radiation < " & Name_ & " > deleted successfully", False)

            ' The boundary is gone, so only the general refresh is needed, not Draw_Rad.
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        End Sub

        'modify the emissivity of individual RadiationNetwork surfaces, not radiation boundaries
        Public Sub modify_radiation_surfs_emissivity(ByVal indices As String, ByVal emiss As String)

            ' The emissivity is converted once before the loop, so a bad value fails before any
            ' surface changes.
            Dim cEmiss = CSng(emiss)
            ' Both commas and spaces separate indices, and empty pieces are dropped, so "1, 3 5"
            ' yields three entries.
            Dim splitCharArr() As Char = ", ".ToCharArray
            Dim indicesStrArr As String() = indices.Split(splitCharArr, StringSplitOptions.RemoveEmptyEntries)

            For i = 0 To indicesStrArr.Length - 1

                ' Indices are 1-based, matching the srf-N numbering written by
                ' Calculate_ViewFactors_new. The entry "3" updates BCRadiationNetworkPlanes(2). A
                ' non-numeric entry or an index out of range throws partway through, and surfaces
                ' already updated keep the new value.
                EMod.BCRadiationNetworkPlanes(CInt(indicesStrArr(i) - 1)).Emiss = cEmiss
            Next

            User.PrintCmd("radiation.modify_radiation_surfs_emissivity(" & indices & ", " & emiss & ")", True)
            User.PrintComment("Radiation Surfaces < " & indices & " > changed to emissivity of < " & emiss & " > successfully.", False)
        End Sub

        ''' <summary>
        ''' Rebuilds the view-factor function and table lists from a bracketed, space-separated list
        ''' of names, for example "[tab1 f2]".
        ''' </summary>
        Sub setVTabsFuns(ByVal FunctsTablesstr As String)
            ' One leading "[" and one trailing "]" are stripped so that the first and last names
            ' compare cleanly.
            FunctsTablesstr = FunctsTablesstr.TrimStart("[")            'trim bracket paren to allow string to be split
            FunctsTablesstr = FunctsTablesstr.TrimEnd("]")
            ' The split uses a single space. Two spaces in a row produce an empty entry, which
            ' just fails to match anything useful.
            Dim FunctsTablesArr() As String = FunctsTablesstr.Split(" ")
            ' The lists are cleared first, so the new names replace the old set entirely rather
            ' than adding to it.
            VFuncts.Clear()
            VTables.Clear()

            For i = 0 To FunctsTablesArr.Length - 1
                ' Matching ignores case and checks every name against both EMod.Tables and
                ' EMod.Functions. A name found in both is added to both lists, a name found in
                ' neither is silently skipped, and a name repeated in the input is added twice.
                For t = 0 To EMod.Tables.Count - 1
                    If EMod.Tables(t).Name.ToLower = FunctsTablesArr(i).ToLower Then
                        VTables.Add(EMod.Tables(t))
                    End If
                Next
                For f = 0 To EMod.Functions.Count - 1
                    If EMod.Functions(f).Name.ToLower = FunctsTablesArr(i).ToLower Then
                        VFuncts.Add(EMod.Functions(f))
                    End If
                Next
            Next
        End Sub

        'This creates radiation networks given a boundary region
        Public Sub create_radiations(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal XDir_ As String, ByVal YDir_ As String, ByVal ZDir_ As String, ByVal Emiss_ As String, ByVal Tamb_ As String, ByVal ViewF_ As String, ByVal Tolerance_ As String)

            ' Creates one Radiation for each sufficiently large plane that getPlanesTouchingAir
            ' finds in the box. The planes are named Name_ followed by "_1", "_2" and so on, in X,
            ' Y, Z order. The nested create_radiation calls run between incMultiFuncLevel and
            ' decMultiFuncLevel, and the decrement is reached only if none of them throws.
            User.incMultiFuncLevel()

            Dim PlanesInfoListX As New List(Of PlaneMatEms)
            Dim PlanesInfoListY As New List(Of PlaneMatEms)
            Dim PlanesInfoListZ As New List(Of PlaneMatEms)
            Dim s2dInfo As New Solid2dEltInfo

            ' The three lists come back filled through the ByRef arguments, one per plane
            ' orientation, and a list is read below only when its direction flag is true.
            getPlanesTouchingAir(False, X1_, X2_, Y1_, Y2_, Z1_, Z2_, Tolerance_, False, 999, XDir_, YDir_, ZDir_, False, True, PlanesInfoListX, PlanesInfoListY, PlanesInfoListZ, s2dInfo)

            ' A single counter runs across all three orientations, so Y planes continue numbering
            ' after the last X plane.
            Dim newRadiationCnt As Integer = 1
            If (CBool(XDir_)) Then

                For Each XPlaneInfo As PlaneMatEms In PlanesInfoListX

                    Dim xPln As XPlane = XPlaneInfo.Pln
                    ' Both in-plane extents must exceed Tolerance_ strictly. With Tolerance_ 0.01,
                    ' a plane 0.5 by 0.01 is skipped and produces neither a radiation nor a drawn
                    ' outline.
                    If ((xPln.Y2 - xPln.Y1) > CDbl(Tolerance_) And (xPln.Z2 - xPln.Z1) > CDbl(Tolerance_)) Then

                        ' The plane's edges are drawn in the two views where an X plane shows as a
                        ' line.
                        DrawLineXY(xPln.X, xPln.Y1, xPln.X, xPln.Y2, Pens.Aquamarine, False)
                        DrawLineXZ(xPln.X, xPln.Z1, xPln.X, xPln.Z2, Pens.Aquamarine, False)
                        Dim newRadiation = New Radiation()

                        Try
                            ' Each generated radiation uses PlaneSW 1 with box corners, a constant
                            ' ambient (DataSW "0"), inclusion, a constant view factor and the
                            ' plane's own direction. A non-numeric Tamb_ or ViewF_ therefore
                            ' throws here, and it is not caught.
                            newRadiation.create_radiation(Name_ & "_" & newRadiationCnt, xPln.X, xPln.Y1, xPln.Z1, xPln.X, xPln.Y2, xPln.Z2, 1, "", "0", "", "True", Emiss_, xPln.Direction, Tamb_, ViewF_, "0", "")

                        Catch ex As ArgumentException

                            ' On a duplicate name, the counter jumps to the index returned by
                            ' User.getNextNameIndexDict and the same object is retried once. Later
                            ' planes count on from that index, and a second failure propagates.
                            newRadiationCnt = User.getNextNameIndexDict(Name_ & "_", EMod.BCRadiations)
                            newRadiation.create_radiation(Name_ & "_" & newRadiationCnt, xPln.X, xPln.Y1, xPln.Z1, xPln.X, xPln.Y2, xPln.Z2, 1, "", "0", "", "True", Emiss_, xPln.Direction, Tamb_, ViewF_, "0", "")
                        End Try

                        ' Advances only after a successful create, so skipped planes do not use up
                        ' a number.
                        newRadiationCnt += 1
                    End If
                Next
            End If

            ' Same steps as for X planes, with the plane lying across X and Z at a fixed Y.
            If (CBool(YDir_)) Then


                For Each YPlaneInfo As PlaneMatEms In PlanesInfoListY

                    Dim yPln As YPlane = YPlaneInfo.Pln

                    If ((yPln.X2 - yPln.X1) > CDbl(Tolerance_) And (yPln.Z2 - yPln.Z1) > CDbl(Tolerance_)) Then

                        DrawLineXY(yPln.X1, yPln.Y, yPln.X2, yPln.Y, Pens.Aquamarine, False)
                        DrawLineYZ(yPln.Y, yPln.Z1, yPln.Y, yPln.Z2, Pens.Aquamarine, False)

                        Dim newRadiation = New Radiation()

                        Try
                            newRadiation.create_radiation(Name_ & "_" & newRadiationCnt, yPln.X1, yPln.Y, yPln.Z1, yPln.X2, yPln.Y, yPln.Z2, 1, "", "0", "", "True", Emiss_, yPln.Direction, Tamb_, ViewF_, "0", "")
                        Catch ex As ArgumentException

                            newRadiationCnt = User.getNextNameIndexDict(Name_ & "_", EMod.BCRadiations)
                            newRadiation.create_radiation(Name_ & "_" & newRadiationCnt, yPln.X1, yPln.Y, yPln.Z1, yPln.X2, yPln.Y, yPln.Z2, 1, "", "0", "", "True", Emiss_, yPln.Direction, Tamb_, ViewF_, "0", "")
                        End Try

                        newRadiationCnt += 1
                    End If
                Next
            End If

            ' Same steps again, with the plane lying across X and Y at a fixed Z.
            If (CBool(ZDir_)) Then

                For Each ZPlaneInfo As PlaneMatEms In PlanesInfoListZ

                    Dim zPln As ZPlane = ZPlaneInfo.Pln
                    If ((zPln.X2 - zPln.X1) > CDbl(Tolerance_) And (zPln.Y2 - zPln.Y1) > CDbl(Tolerance_)) Then

                        DrawLineXZ(zPln.X1, zPln.Z, zPln.X2, zPln.Z, Pens.Aquamarine, False)
                        DrawLineYZ(zPln.Y1, zPln.Z, zPln.Y2, zPln.Z, Pens.Aquamarine, False)

                        Dim newRadiation = New Radiation()

                        Try
                            newRadiation.create_radiation(Name_ & "_" & newRadiationCnt, zPln.X1, zPln.Y1, zPln.Z, zPln.X2, zPln.Y2, zPln.Z, 1, "", "0", "", "True", Emiss_, zPln.Direction, Tamb_, ViewF_, "0", "")
                        Catch ex As ArgumentException
                            newRadiationCnt = User.getNextNameIndexDict(Name_ & "_", EMod.BCRadiations)
                            newRadiation.create_radiation(Name_ & "_" & newRadiationCnt, zPln.X1, zPln.Y1, zPln.Z, zPln.X2, zPln.Y2, zPln.Z, 1, "", "0", "", "True", Emiss_, zPln.Direction, Tamb_, ViewF_, "0", "")
                        End Try

                        newRadiationCnt += 1
                    End If
                Next
            End If

            ' The individual create_radiation calls have each drawn their boundary, so one final
            ' refresh shows all of them together.
            RefreshGraphics()
            User.decMultiFuncLevel()
            ' One command echo is printed for the whole region, in addition to the per-plane
            ' echoes made inside create_radiation.
            User.PrintCmd("radiation.create_radiations(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & XDir_ & ", " & YDir_ & ", " & ZDir_ & ", " & Emiss_ & ", " & Tamb_ & ", " & ViewF_ & ", " & Tolerance_ & ")", True)
            User.PrintComment("Radiations in Region < " & Name_ & " > created successfully. Individual Radiations have been created and can be accessed from the radiation form.", False)

        End Sub


        ''' <summary>
        ''' Rebuilds EMod.BCRadiationNetworkPlanes from scratch. Planes found by
        ''' getPlanesTouchingAir come first, in X, Y, Z order, followed by the fluid areas on the
        ''' six outer faces of the mesh. The position of each entry in this list is the 1-based
        ''' surface number that modify_radiation_surfs_emissivity and the view-factor file use.
        ''' </summary>
        Public Shared Sub create_radiation_network()
            Dim PlanesInfoListX As New List(Of PlaneMatEms)
            Dim PlanesInfoListY As New List(Of PlaneMatEms)
            Dim PlanesInfoListZ As New List(Of PlaneMatEms)
            Dim s2dInfo As New Solid2dEltInfo

            'Create Surface Planes that will become individual surfaces for the radiation network
            If (Not EMod.MeshProperties.MeshCreated) Then
                ' Plane detection needs a mesh, so a default mesh is made if none exists yet.
                EMod.MeshProperties.Create_Mesh(0, 0, 0, 0, 0)
            End If

            ' EMod.RadMin and EMod.RadMax are passed as the size bounds. The same two values later
            ' filter and optionally split the outer-face planes.
            getPlanesTouchingAir(True, 0, 0, 0, 0, 0, 0, EMod.RadMin, True, EMod.RadMax, True, True, True, True, False, PlanesInfoListX, PlanesInfoListY, PlanesInfoListZ, s2dInfo)

            'create XYZ planes for surface used for these networks
            EMod.BCRadiationNetworkPlanes.Clear()

            For Each PlaneInfoX As PlaneMatEms In PlanesInfoListX

                Dim Pln As XPlane = PlaneInfoX.Pln
                EMod.BCRadiationNetworkPlanes.Add(PlaneInfoX)
                ' Each surface is drawn in the highlight colour as it is added.
                Draw_Plane(Pln, New Pen(EMod.HighlightColor), False)
            Next
            For Each PlaneInfoY As PlaneMatEms In PlanesInfoListY

                Dim Pln As YPlane = PlaneInfoY.Pln
                EMod.BCRadiationNetworkPlanes.Add(PlaneInfoY)
                Draw_Plane(Pln, New Pen(EMod.HighlightColor), False)
            Next
            For Each PlaneInfoZ As PlaneMatEms In PlanesInfoListZ

                Dim Pln As ZPlane = PlaneInfoZ.Pln
                EMod.BCRadiationNetworkPlanes.Add(PlaneInfoZ)
                Draw_Plane(Pln, New Pen(EMod.HighlightColor), False)
            Next

            ' Because the flag is False, addXYZboundsPlanesToRadNet adds each outer-face surface
            ' from this caller whole rather than splitting it by RadMax.
            Dim blnSplitWithTol = False
            addXYZboundsPlanesToRadNet(EMod.RadMin, EMod.RadMax, blnSplitWithTol, s2dInfo)

            RefreshGraphics()
            User.PrintCmd("radiation.create_radiation_network()", True)
            User.PrintComment("Radiation network created successfully", False)

        End Sub

        ''' <summary>
        ''' Adds surfaces for fluid cells lying on the six outer faces of the material grid. For
        ''' each face it marks fluid cells in a 2D array, labels the array with BlkCV_SR, and merges
        ''' cells that share a label into one rectangle in grid indices. Each rectangle is then
        ''' converted to coordinates through the key points, dropped if either side is under
        ''' MinTolerance_, and appended to EMod.BCRadiationNetworkPlanes with emissivity 1.
        ''' </summary>
        Private Shared Sub addXYZboundsPlanesToRadNet(ByVal MinTolerance_ As Single, ByVal MaxTolerance_ As Single, ByVal blnSplitWithTol As Boolean, ByRef s2dInfo As Solid2dEltInfo)

            Dim Xmin = 0
            ' Cell indices run from 0 to MatGridUB - 1 on each axis. The key point at index + 1
            ' then gives the far edge of the last cell.
            Dim Xmax = MatGridUB(0) - 1

            Dim Ymin = 0
            Dim Ymax = MatGridUB(1) - 1

            Dim Zmin = 0
            Dim Zmax = MatGridUB(2) - 1

            ' For each X face the array is indexed by (Y cell, Z cell). The Y faces use (X, Z) and
            ' the Z faces use (X, Y). A 0 entry means that cell is not part of any surface.
            Dim XposMat(Ymax, Zmax) As Integer  'for y/z
            Dim XnegMat(Ymax, Zmax) As Integer  'for y/z

            Dim YposMat(Xmax, Zmax) As Integer 'for x/z
            Dim YnegMat(Xmax, Zmax) As Integer 'for x/z  

            Dim ZposMat(Xmax, Ymax) As Integer 'for x/y
            Dim ZnegMat(Xmax, Ymax) As Integer 'for x/y

            Dim intervalLen As Integer
            ' Without 2D solid elements, every fluid cell on an outer face is marked -1.
            If s2dInfo.Elm2DMshX Is Nothing Then
                For J As Integer = Ymin To Ymax
                    For K As Integer = Zmin To Zmax
                        ' Xpos is filled from the Xmin face and Xneg from the Xmax face, and the
                        ' same pairing holds for Y and Z below.
                        If (MaterialE.isMaterialFluid(MatGrid(Xmin, J, K))) Then
                            XposMat(J, K) = -1
                        End If
                        If (MaterialE.isMaterialFluid(MatGrid(Xmax, J, K))) Then
                            XnegMat(J, K) = -1
                        End If
                    Next

                Next

                For I As Integer = Xmin To Xmax
                    For K As Integer = Zmin To Zmax
                        intervalLen = EMod.MeshProperties.KeyPntsZ(K).FirstMeshEltIndex + 1
                        If (MaterialE.isMaterialFluid(MatGrid(I, Ymin, K))) Then
                            YposMat(I, K) = -1

                        End If
                        If (MaterialE.isMaterialFluid(MatGrid(I, Ymax, K))) Then
                            YnegMat(I, K) = -1

                        End If
                    Next
                Next

                For J As Integer = Xmin To Xmax

                    For I As Integer = Ymin To Ymax
                        If (MaterialE.isMaterialFluid(MatGrid(J, I, Zmin))) Then
                            ZposMat(J, I) = -1
                        End If
                        If (MaterialE.isMaterialFluid(MatGrid(J, I, Zmax))) Then
                            ZnegMat(J, I) = -1
                        End If
                    Next
                Next

            Else
                ' Mesh-element indices of the first and last X key points. They are used as the
                ' first subscript of Elm2DMshX for the two X faces.
                Dim yStripIndxFirst = EMod.MeshProperties.KeyPntsX(Xmin).FirstMeshEltIndex
                Dim yStripIndxLast = EMod.MeshProperties.KeyPntsX(Xmax + 1).FirstMeshEltIndex

                For J As Integer = Ymin To Ymax
                    ' Key-point index plus one, used as the Y subscript into the 2D element
                    ' arrays.
                    Dim YDimIntLen = EMod.MeshProperties.KeyPntsY(J).FirstMeshEltIndex + 1

                    For K As Integer = Zmin To Zmax

                        Dim ZDimIntLen = EMod.MeshProperties.KeyPntsZ(K).FirstMeshEltIndex + 1
                        If (MaterialE.isMaterialFluid(MatGrid(Xmin, J, K))) Then
                            ' A fluid cell is marked only when no 2D element sits at that spot on
                            ' the face, so faces already covered by 2D solids are left out of the
                            ' network.
                            If (s2dInfo.Elm2DMshX(yStripIndxFirst, YDimIntLen, ZDimIntLen) Is Nothing) Then
                                XposMat(J, K) = -1
                            End If

                        End If

                        If (MaterialE.isMaterialFluid(MatGrid(Xmax, J, K))) Then
                            If (s2dInfo.Elm2DMshX(yStripIndxLast, YDimIntLen, ZDimIntLen) Is Nothing) Then
                                XnegMat(J, K) = -1
                            End If

                        End If
                    Next
                Next

                ' Same approach for the Y faces, with the face position taken from the Y key
                ' points and used as the second subscript of Elm2DMshY.
                Dim xStripIndxFirst = EMod.MeshProperties.KeyPntsY(Ymin).FirstMeshEltIndex
                Dim xStripIndxLast = EMod.MeshProperties.KeyPntsY(Ymax + 1).FirstMeshEltIndex


                For I As Integer = Xmin To Xmax

                    Dim XDimIntLen = EMod.MeshProperties.KeyPntsX(I).FirstMeshEltIndex + 1

                    For K As Integer = Zmin To Zmax

                        Dim ZDimIntLen = EMod.MeshProperties.KeyPntsZ(K).FirstMeshEltIndex + 1
                        If (MaterialE.isMaterialFluid(MatGrid(I, Ymin, K))) Then

                            If (s2dInfo.Elm2DMshY(XDimIntLen, xStripIndxFirst, ZDimIntLen) Is Nothing) Then
                                YposMat(I, K) = -1

                            End If

                        End If

                        If (MaterialE.isMaterialFluid(MatGrid(I, Ymax, K))) Then
                            If (s2dInfo.Elm2DMshY(XDimIntLen, xStripIndxLast, ZDimIntLen) Is Nothing) Then
                                YnegMat(I, K) = -1
                            End If
                        End If

                    Next
                Next

                ' Same approach for the Z faces, with the third subscript of Elm2DMshZ.
                Dim zStripIndxFirst = EMod.MeshProperties.KeyPntsZ(Zmin).FirstMeshEltIndex
                Dim zStripIndxLast = EMod.MeshProperties.KeyPntsZ(Zmax + 1).FirstMeshEltIndex


                For J As Integer = Xmin To Xmax
                    Dim XDimIntLen = EMod.MeshProperties.KeyPntsX(J).FirstMeshEltIndex + 1

                    For I As Integer = Ymin To Ymax
                        Dim YDimIntLen = EMod.MeshProperties.KeyPntsY(I).FirstMeshEltIndex + 1

                        If (MaterialE.isMaterialFluid(MatGrid(J, I, Zmin))) Then

                            If (s2dInfo.Elm2DMshZ(XDimIntLen, YDimIntLen, zStripIndxFirst) Is Nothing) Then
                                ZposMat(J, I) = -1
                            End If
                        End If
                        If (MaterialE.isMaterialFluid(MatGrid(J, I, Zmax))) Then
                            If (s2dInfo.Elm2DMshZ(XDimIntLen, YDimIntLen, zStripIndxLast) Is Nothing) Then
                                ZnegMat(J, I) = -1
                            End If
                        End If
                    Next
                Next

            End If

            ' BlkCV_SR is run on each face array with 1. The loops below treat every non-zero
            ' value it leaves as a label, and cells sharing a label are merged into one plane.
            Dim Block As New Solid_UserDefined()
            Block.BlkCV_SR(XposMat, 1)
            Block.BlkCV_SR(XnegMat, 1)
            Block.BlkCV_SR(YposMat, 1)
            Block.BlkCV_SR(YnegMat, 1)
            Block.BlkCV_SR(ZposMat, 1)
            Block.BlkCV_SR(ZnegMat, 1)

            ' One dictionary per face, keyed by label, holds that label's merged rectangle in grid
            ' indices.
            Dim surfaceXpos As New Dictionary(Of Integer, PlaneMatEms)
            Dim surfaceXneg As New Dictionary(Of Integer, PlaneMatEms)
            Dim surfaceYpos As New Dictionary(Of Integer, PlaneMatEms)
            Dim surfaceYneg As New Dictionary(Of Integer, PlaneMatEms)
            Dim surfaceZpos As New Dictionary(Of Integer, PlaneMatEms)
            Dim surfaceZneg As New Dictionary(Of Integer, PlaneMatEms)

            ' The first cell met with a label creates a one-cell rectangle, and later cells only
            ' push Y2 and Z2 outward. For label 5 at (2,3), (2,4) and (3,3), the first cell gives
            ' Y 2–3, Z 3–4, then (2,4) raises Z2 to 5, then (3,3) raises Y2 to 4, ending with Y
            ' 2–4 and Z 3–5.
            For i As Integer = XposMat.GetLowerBound(0) To XposMat.GetUpperBound(0)
                For j As Integer = XposMat.GetLowerBound(1) To XposMat.GetUpperBound(1)
                    Dim record = XposMat(i, j)
                    If (record <> 0) Then
                        If (surfaceXpos.ContainsKey(record)) Then
                            Dim xPln As XPlane = surfaceXpos(record).Pln
                            If (i + 1 > xPln.Y2) Then xPln.Y2 = (i + 1)
                            If (j + 1 > xPln.Z2) Then xPln.Z2 = (j + 1)
                            ' Only the local reference is cleared; the dictionary entry keeps the
                            ' updated plane.
                            xPln = Nothing

                        Else
                            'this is a plane on a mesh edge
                            Dim xPln = New XPlane()
                            ' X holds the grid index of the face here. The coordinate is looked up
                            ' later, once all cells have been merged.
                            xPln.X = Xmin
                            xPln.Y1 = i
                            xPln.Y2 = i + 1
                            xPln.Z1 = j
                            xPln.Z2 = j + 1

                            Dim planeMatEnt = New PlaneMatEms()
                            planeMatEnt.Pln = xPln
                            surfaceXpos.Add(record, planeMatEnt)

                        End If

                    End If

                Next
            Next

            ' Same merge for the Xmax face.
            For i As Integer = XnegMat.GetLowerBound(0) To XnegMat.GetUpperBound(0)
                For j As Integer = XnegMat.GetLowerBound(1) To XnegMat.GetUpperBound(1)
                    Dim record = XnegMat(i, j)
                    If (record <> 0) Then
                        If (surfaceXneg.ContainsKey(record)) Then
                            Dim xPln As XPlane = surfaceXneg(record).Pln
                            If (i + 1 > xPln.Y2) Then xPln.Y2 = (i + 1)
                            If (j + 1 > xPln.Z2) Then xPln.Z2 = (j + 1)
                            xPln = Nothing

                        Else
                            'this is a plane on a mesh edge
                            Dim xPln = New XPlane()
                            ' Stores Xmax, the last cell index. Conversion later adds 1 to reach
                            ' that cell's far edge.
                            xPln.X = Xmax
                            xPln.Y1 = i
                            xPln.Y2 = i + 1
                            xPln.Z1 = j
                            xPln.Z2 = j + 1

                            Dim planeMatEnt = New PlaneMatEms()
                            planeMatEnt.Pln = xPln
                            surfaceXneg.Add(record, planeMatEnt)

                        End If

                    End If

                Next
            Next
            ' Same merge for the Ymin face, with i running over X cells and j over Z cells.
            For i As Integer = YposMat.GetLowerBound(0) To YposMat.GetUpperBound(0)
                For j As Integer = YposMat.GetLowerBound(1) To YposMat.GetUpperBound(1)
                    Dim record = YposMat(i, j)
                    If (record <> 0) Then
                        If (surfaceYpos.ContainsKey(record)) Then
                            Dim yPln As YPlane = surfaceYpos(record).Pln
                            If (i + 1 > yPln.X2) Then yPln.X2 = (i + 1)
                            If (j + 1 > yPln.Z2) Then yPln.Z2 = (j + 1)
                            yPln = Nothing

                        Else
                            Dim yPln = New YPlane()
                            yPln.Y = Ymin
                            yPln.X1 = i
                            yPln.X2 = i + 1
                            yPln.Z1 = j
                            yPln.Z2 = j + 1

                            Dim planeMatEnt = New PlaneMatEms()
                            planeMatEnt.Pln = yPln
                            surfaceYpos.Add(record, planeMatEnt)

                        End If

                    End If

                Next
            Next

            ' Same merge for the Ymax face.
            For i As Integer = YnegMat.GetLowerBound(0) To YnegMat.GetUpperBound(0)
                For j As Integer = YnegMat.GetLowerBound(1) To YnegMat.GetUpperBound(1)
                    Dim record = YnegMat(i, j)
                    If (record <> 0) Then
                        If (surfaceYneg.ContainsKey(record)) Then
                            Dim yPln As YPlane = surfaceYneg(record).Pln
                            If (i + 1 > yPln.X2) Then yPln.X2 = (i + 1)
                            If (j + 1 > yPln.Z2) Then yPln.Z2 = (j + 1)
                            yPln = Nothing

                        Else
                            Dim yPln = New YPlane()
                            yPln.Y = Ymax
                            yPln.X1 = i
                            yPln.X2 = i + 1
                            yPln.Z1 = j
                            yPln.Z2 = j + 1

                            Dim planeMatEnt = New PlaneMatEms()
                            planeMatEnt.Pln = yPln
                            surfaceYneg.Add(record, planeMatEnt)

                        End If

                    End If

                Next
            Next

            ' Same merge for the Zmin face, with i running over X cells and j over Y cells.
            For i As Integer = ZposMat.GetLowerBound(0) To ZposMat.GetUpperBound(0)
                For j As Integer = ZposMat.GetLowerBound(1) To ZposMat.GetUpperBound(1)
                    Dim record = ZposMat(i, j)
                    If (record <> 0) Then
                        If (surfaceZpos.ContainsKey(record)) Then
                            Dim zPln As ZPlane = surfaceZpos(record).Pln
                            If (i + 1 > zPln.X2) Then zPln.X2 = (i + 1)
                            If (j + 1 > zPln.Y2) Then zPln.Y2 = (j + 1)
                            zPln = Nothing

                        Else
                            Dim zPln = New ZPlane()
                            zPln.Z = Zmin
                            zPln.X1 = i
                            zPln.X2 = i + 1
                            zPln.Y1 = j
                            zPln.Y2 = j + 1
                            Dim planeMatEnt = New PlaneMatEms()
                            planeMatEnt.Pln = zPln
                            surfaceZpos.Add(record, planeMatEnt)

                        End If

                    End If

                Next
            Next


            ' Same merge for the Zmax face.
            For i As Integer = ZnegMat.GetLowerBound(0) To ZnegMat.GetUpperBound(0)
                For j As Integer = ZnegMat.GetLowerBound(1) To ZnegMat.GetUpperBound(1)
                    Dim record = ZnegMat(i, j)
                    If (record <> 0) Then
                        If (surfaceZneg.ContainsKey(record)) Then
                            Dim zPln As ZPlane = surfaceZneg(record).Pln
                            If (i + 1 > zPln.X2) Then zPln.X2 = (i + 1)
                            If (j + 1 > zPln.Y2) Then zPln.Y2 = (j + 1)
                            zPln = Nothing

                        Else
                            Dim zPln = New ZPlane()
                            zPln.Z = Zmax
                            zPln.X1 = i
                            zPln.X2 = i + 1
                            zPln.Y1 = j
                            zPln.Y2 = j + 1

                            Dim planeMatEnt = New PlaneMatEms()
                            planeMatEnt.Pln = zPln
                            surfaceZneg.Add(record, planeMatEnt)

                        End If

                    End If

                Next
            Next

            ' Converts each merged rectangle from grid indices to coordinates. A span Y1..Y2
            ' becomes KeyPntsY(Y1).XK to KeyPntsY(Y2).XK; this works because Y2 was stored as one
            ' past the last cell, which is the key point at that cell's far edge.
            For Each PlaneInfo In surfaceXpos

                Dim PlaneMatEntity = PlaneInfo.Value

                Dim xPln = DirectCast(PlaneMatEntity.Pln, XPlane)

                Dim planeEntity = New XPlane()

                ' For the Xmin face, the near edge of cell 0 is the face position.
                planeEntity.X = EMod.MeshProperties.KeyPntsX(xPln.X).XK
                planeEntity.Y1 = EMod.MeshProperties.KeyPntsY(xPln.Y1).XK
                planeEntity.Y2 = EMod.MeshProperties.KeyPntsY(xPln.Y2).XK

                planeEntity.Z1 = EMod.MeshProperties.KeyPntsZ(xPln.Z1).XK
                planeEntity.Z2 = EMod.MeshProperties.KeyPntsZ(xPln.Z2).XK

                planeEntity.Direction = PlnDirEnum.Xpos


                Dim YLen As Single = planeEntity.Y2 - planeEntity.Y1
                Dim ZLen As Single = planeEntity.Z2 - planeEntity.Z1


                ' Both sides must be at least MinTolerance_. With RadMin 0.01, a strip 0.005 wide
                ' never enters the network.
                If YLen >= MinTolerance_ And ZLen >= MinTolerance_ Then

                    ' Splitting happens only when the flag is set and a side exceeds
                    ' MaxTolerance_. Otherwise the whole rectangle is added as a single surface.
                    If blnSplitWithTol AndAlso (YLen > MaxTolerance_ Or ZLen > MaxTolerance_) Then
                        Dim splitPlaneList = New List(Of Plane)
                        ' Sides are cut into equal parts, using the fewest parts that keep each
                        ' one at or under MaxTolerance_. With YLen 2.5, ZLen 0.8 and MaxTolerance_
                        ' 1, that gives 3 by 1 pieces, each 0.833 by 0.8.
                        Dim nSplitsY As Integer = Math.Ceiling(YLen / MaxTolerance_)
                        Dim nSplitsZ As Integer = Math.Ceiling(ZLen / MaxTolerance_)
                        Dim newDeltaY = YLen / nSplitsY
                        Dim newDeltaZ = ZLen / nSplitsZ

                        For k = 1 To nSplitsY
                            For m = 1 To nSplitsZ
                                Dim newPlane = New XPlane()
                                newPlane.Direction = planeEntity.Direction
                                newPlane.X = planeEntity.X
                                newPlane.Y1 = planeEntity.Y1 + (k - 1) * newDeltaY
                                newPlane.Y2 = planeEntity.Y1 + k * newDeltaY
                                newPlane.Z1 = planeEntity.Z1 + (m - 1) * newDeltaZ
                                newPlane.Z2 = planeEntity.Z1 + m * newDeltaZ

                                Dim newPlaneInfo = New PlaneMatEms
                                newPlaneInfo.Mat = Nothing
                                ' Every outer-face surface starts with emissivity 1 and no
                                ' material, whether or not it was split.
                                ' modify_radiation_surfs_emissivity can change this later.
                                newPlaneInfo.Emiss = 1
                                newPlaneInfo.Pln = newPlane
                                EMod.BCRadiationNetworkPlanes.Add(newPlaneInfo)


                            Next
                        Next


                    Else
                        ' The dictionary's own entry is reused, with its grid-index plane replaced
                        ' by the coordinate plane before it is added.
                        PlaneMatEntity.Pln = planeEntity
                        PlaneMatEntity.Mat = Nothing
                        PlaneMatEntity.Emiss = 1
                        EMod.BCRadiationNetworkPlanes.Add(PlaneMatEntity)

                    End If


                End If

            Next

            For Each PlaneInfo In surfaceXneg

                Dim PlaneMatEntity = PlaneInfo.Value

                Dim xPln = DirectCast(PlaneMatEntity.Pln, XPlane)

                Dim planeEntity = New XPlane()

                ' The face sits at the far edge of the last cell. With MatGridUB(0) 10, Xmax is 9
                ' and X becomes KeyPntsX(10).XK.
                planeEntity.X = EMod.MeshProperties.KeyPntsX(xPln.X + 1).XK
                planeEntity.Y1 = EMod.MeshProperties.KeyPntsY(xPln.Y1).XK
                planeEntity.Y2 = EMod.MeshProperties.KeyPntsY(xPln.Y2).XK

                planeEntity.Z1 = EMod.MeshProperties.KeyPntsZ(xPln.Z1).XK
                planeEntity.Z2 = EMod.MeshProperties.KeyPntsZ(xPln.Z2).XK

                planeEntity.Direction = PlnDirEnum.Xneg
                Dim YLen As Single = planeEntity.Y2 - planeEntity.Y1
                Dim ZLen As Single = planeEntity.Z2 - planeEntity.Z1

                If YLen >= MinTolerance_ And ZLen >= MinTolerance_ Then
                    If blnSplitWithTol AndAlso (YLen > MaxTolerance_ Or ZLen > MaxTolerance_) Then

                        Dim splitPlaneList = New List(Of Plane)
                        Dim nSplitsY As Integer = Math.Ceiling(YLen / MaxTolerance_)
                        Dim nSplitsZ As Integer = Math.Ceiling(ZLen / MaxTolerance_)
                        Dim newDeltaY = YLen / nSplitsY
                        Dim newDeltaZ = ZLen / nSplitsZ

                        For k = 1 To nSplitsY
                            For m = 1 To nSplitsZ

                                Dim newPlane = New XPlane()
                                newPlane.Direction = planeEntity.Direction
                                newPlane.X = planeEntity.X
                                newPlane.Y1 = planeEntity.Y1 + (k - 1) * newDeltaY
                                newPlane.Y2 = planeEntity.Y1 + k * newDeltaY
                                newPlane.Z1 = planeEntity.Z1 + (m - 1) * newDeltaZ
                                newPlane.Z2 = planeEntity.Z1 + m * newDeltaZ

                                Dim newPlaneInfo = New PlaneMatEms
                                newPlaneInfo.Mat = Nothing
                                newPlaneInfo.Emiss = 1
                                newPlaneInfo.Pln = newPlane
                                EMod.BCRadiationNetworkPlanes.Add(newPlaneInfo)


                            Next
                        Next
                    Else
                        PlaneMatEntity.Pln = planeEntity
                        PlaneMatEntity.Mat = Nothing
                        PlaneMatEntity.Emiss = 1
                        EMod.BCRadiationNetworkPlanes.Add(PlaneMatEntity)


                    End If
                End If

            Next


            ' Same conversion, filter and split for the Ymin face, with direction Ypos.
            For Each PlaneInfo In surfaceYpos

                Dim PlaneMatEntity = PlaneInfo.Value

                Dim yPln = DirectCast(PlaneMatEntity.Pln, YPlane)

                Dim planeEntity = New YPlane()

                planeEntity.Y = EMod.MeshProperties.KeyPntsY(yPln.Y).XK
                planeEntity.X1 = EMod.MeshProperties.KeyPntsX(yPln.X1).XK
                planeEntity.X2 = EMod.MeshProperties.KeyPntsX(yPln.X2).XK

                planeEntity.Z1 = EMod.MeshProperties.KeyPntsZ(yPln.Z1).XK
                planeEntity.Z2 = EMod.MeshProperties.KeyPntsZ(yPln.Z2).XK

                planeEntity.Direction = PlnDirEnum.Ypos

                Dim XLen As Single = planeEntity.X2 - planeEntity.X1
                Dim ZLen As Single = planeEntity.Z2 - planeEntity.Z1

                If XLen >= MinTolerance_ And ZLen >= MinTolerance_ Then
                    If blnSplitWithTol AndAlso (XLen > MaxTolerance_ Or ZLen > MaxTolerance_) Then
                        Dim splitPlaneList = New List(Of Plane)
                        Dim nSplitsX As Integer = Math.Ceiling(XLen / MaxTolerance_)
                        Dim nSplitsZ As Integer = Math.Ceiling(ZLen / MaxTolerance_)
                        Dim newDeltaX = XLen / nSplitsX
                        Dim newDeltaZ = ZLen / nSplitsZ

                        For k = 1 To nSplitsX
                            For m = 1 To nSplitsZ
                                Dim newPlane = New YPlane()
                                newPlane.Direction = planeEntity.Direction
                                newPlane.Y = planeEntity.Y
                                newPlane.X1 = planeEntity.X1 + (k - 1) * newDeltaX
                                newPlane.X2 = planeEntity.X1 + k * newDeltaX
                                newPlane.Z1 = planeEntity.Z1 + (m - 1) * newDeltaZ
                                newPlane.Z2 = planeEntity.Z1 + m * newDeltaZ

                                Dim newPlaneInfo = New PlaneMatEms
                                newPlaneInfo.Mat = Nothing
                                newPlaneInfo.Emiss = 1
                                newPlaneInfo.Pln = newPlane
                                EMod.BCRadiationNetworkPlanes.Add(newPlaneInfo)


                            Next
                        Next

                    Else

                        PlaneMatEntity.Pln = planeEntity
                        PlaneMatEntity.Mat = Nothing
                        PlaneMatEntity.Emiss = 1
                        EMod.BCRadiationNetworkPlanes.Add(PlaneMatEntity)

                    End If
                End If

            Next
            ' Same for the Ymax face, using Y + 1 for the far edge and direction Yneg.
            For Each PlaneInfo In surfaceYneg

                Dim PlaneMatEntity = PlaneInfo.Value

                Dim yPln = DirectCast(PlaneMatEntity.Pln, YPlane)

                Dim planeEntity = New YPlane()

                planeEntity.Y = EMod.MeshProperties.KeyPntsY(yPln.Y + 1).XK
                planeEntity.X1 = EMod.MeshProperties.KeyPntsX(yPln.X1).XK
                planeEntity.X2 = EMod.MeshProperties.KeyPntsX(yPln.X2).XK

                planeEntity.Z1 = EMod.MeshProperties.KeyPntsZ(yPln.Z1).XK
                planeEntity.Z2 = EMod.MeshProperties.KeyPntsZ(yPln.Z2).XK

                planeEntity.Direction = PlnDirEnum.Yneg

                Dim XLen As Single = planeEntity.X2 - planeEntity.X1
                Dim ZLen As Single = planeEntity.Z2 - planeEntity.Z1

                If XLen >= MinTolerance_ And ZLen >= MinTolerance_ Then
                    If blnSplitWithTol AndAlso (XLen > MaxTolerance_ Or ZLen > MaxTolerance_) Then
                        Dim splitPlaneList = New List(Of Plane)
                        Dim nSplitsX As Integer = Math.Ceiling(XLen / MaxTolerance_)
                        Dim nSplitsZ As Integer = Math.Ceiling(ZLen / MaxTolerance_)
                        Dim newDeltaX = XLen / nSplitsX
                        Dim newDeltaZ = ZLen / nSplitsZ

                        For k = 1 To nSplitsX
                            For m = 1 To nSplitsZ
                                Dim newPlane = New YPlane()
                                newPlane.Direction = planeEntity.Direction
                                newPlane.Y = planeEntity.Y
                                newPlane.X1 = planeEntity.X1 + (k - 1) * newDeltaX
                                newPlane.X2 = planeEntity.X1 + k * newDeltaX
                                newPlane.Z1 = planeEntity.Z1 + (m - 1) * newDeltaZ
                                newPlane.Z2 = planeEntity.Z1 + m * newDeltaZ

                                Dim newPlaneInfo = New PlaneMatEms
                                newPlaneInfo.Mat = Nothing
                                newPlaneInfo.Emiss = 1
                                newPlaneInfo.Pln = newPlane
                                EMod.BCRadiationNetworkPlanes.Add(newPlaneInfo)


                            Next
                        Next
                    Else

                        PlaneMatEntity.Pln = planeEntity
                        PlaneMatEntity.Mat = Nothing
                        PlaneMatEntity.Emiss = 1
                        EMod.BCRadiationNetworkPlanes.Add(PlaneMatEntity)

                    End If
                End If

            Next
            ' Same for the Zmin face, with direction Zpos.
            For Each PlaneInfo In surfaceZpos

                Dim PlaneMatEntity = PlaneInfo.Value


                Dim zPln = DirectCast(PlaneMatEntity.Pln, ZPlane)

                Dim planeEntity = New ZPlane()

                planeEntity.Z = EMod.MeshProperties.KeyPntsZ(zPln.Z).XK
                planeEntity.X1 = EMod.MeshProperties.KeyPntsX(zPln.X1).XK
                planeEntity.X2 = EMod.MeshProperties.KeyPntsX(zPln.X2).XK

                planeEntity.Y1 = EMod.MeshProperties.KeyPntsY(zPln.Y1).XK
                planeEntity.Y2 = EMod.MeshProperties.KeyPntsY(zPln.Y2).XK

                planeEntity.Direction = PlnDirEnum.Zpos

                Dim XLen As Single = planeEntity.X2 - planeEntity.X1
                Dim YLen As Single = planeEntity.Y2 - planeEntity.Y1

                If XLen >= MinTolerance_ And YLen >= MinTolerance_ Then
                    If blnSplitWithTol AndAlso (XLen > MaxTolerance_ Or YLen > MaxTolerance_) Then
                        Dim splitPlaneList = New List(Of Plane)
                        Dim nSplitsX As Integer = Math.Ceiling(XLen / MaxTolerance_)
                        Dim nSplitsY As Integer = Math.Ceiling(YLen / MaxTolerance_)
                        Dim newDeltaX = XLen / nSplitsX
                        Dim newDeltaY = YLen / nSplitsY

                        For k = 1 To nSplitsX
                            For m = 1 To nSplitsY
                                Dim newPlane = New ZPlane()
                                newPlane.Direction = planeEntity.Direction
                                newPlane.Z = planeEntity.Z
                                newPlane.X1 = planeEntity.X1 + (k - 1) * newDeltaX
                                newPlane.X2 = planeEntity.X1 + k * newDeltaX
                                newPlane.Y1 = planeEntity.Y1 + (m - 1) * newDeltaY
                                newPlane.Y2 = planeEntity.Y1 + m * newDeltaY

                                Dim newPlaneInfo = New PlaneMatEms
                                newPlaneInfo.Mat = Nothing
                                newPlaneInfo.Emiss = 1
                                newPlaneInfo.Pln = newPlane
                                EMod.BCRadiationNetworkPlanes.Add(newPlaneInfo)


                            Next
                        Next

                    Else

                        PlaneMatEntity.Pln = planeEntity
                        PlaneMatEntity.Mat = Nothing
                        PlaneMatEntity.Emiss = 1
                        EMod.BCRadiationNetworkPlanes.Add(PlaneMatEntity)

                    End If
                End If

            Next
            ' Same for the Zmax face, using Z + 1 for the far edge and direction Zneg.
            For Each PlaneInfo In surfaceZneg

                Dim PlaneMatEntity = PlaneInfo.Value

                Dim zPln = DirectCast(PlaneMatEntity.Pln, ZPlane)

                Dim planeEntity = New ZPlane()

                planeEntity.Z = EMod.MeshProperties.KeyPntsZ(zPln.Z + 1).XK
                planeEntity.X1 = EMod.MeshProperties.KeyPntsX(zPln.X1).XK
                planeEntity.X2 = EMod.MeshProperties.KeyPntsX(zPln.X2).XK

                planeEntity.Y1 = EMod.MeshProperties.KeyPntsY(zPln.Y1).XK
                planeEntity.Y2 = EMod.MeshProperties.KeyPntsY(zPln.Y2).XK

                planeEntity.Direction = PlnDirEnum.Zneg

                Dim XLen As Single = planeEntity.X2 - planeEntity.X1
                Dim YLen As Single = planeEntity.Y2 - planeEntity.Y1

                If XLen >= MinTolerance_ And YLen >= MinTolerance_ Then
                    If blnSplitWithTol AndAlso (XLen > MaxTolerance_ Or YLen > MaxTolerance_) Then
                        Dim splitPlaneList = New List(Of Plane)
                        Dim nSplitsX As Integer = Math.Ceiling(XLen / MaxTolerance_)
                        Dim nSplitsY As Integer = Math.Ceiling(YLen / MaxTolerance_)
                        Dim newDeltaX = XLen / nSplitsX
                        Dim newDeltaY = YLen / nSplitsY

                        For k = 1 To nSplitsX
                            For m = 1 To nSplitsY
                                Dim newPlane = New ZPlane()
                                newPlane.Direction = planeEntity.Direction
                                newPlane.Z = planeEntity.Z
                                newPlane.X1 = planeEntity.X1 + (k - 1) * newDeltaX
                                newPlane.X2 = planeEntity.X1 + k * newDeltaX
                                newPlane.Y1 = planeEntity.Y1 + (m - 1) * newDeltaY
                                newPlane.Y2 = planeEntity.Y1 + m * newDeltaY

                                Dim newPlaneInfo = New PlaneMatEms
                                newPlaneInfo.Mat = Nothing
                                newPlaneInfo.Emiss = 1
                                newPlaneInfo.Pln = newPlane
                                EMod.BCRadiationNetworkPlanes.Add(newPlaneInfo)


                            Next

                        Next
                    Else


                        PlaneMatEntity.Pln = planeEntity
                        PlaneMatEntity.Mat = Nothing
                        PlaneMatEntity.Emiss = 1
                        EMod.BCRadiationNetworkPlanes.Add(PlaneMatEntity)

                    End If
                End If

            Next
        End Sub
        ''' <summary>
        ''' Writes the network surfaces to View_In.dat, runs the external view-factor program on it,
        ''' and waits for it to finish before building the model view data.
        ''' EMod.BCRadiationNetworkPlanes must already be filled by create_radiation_network.
        ''' </summary>
        Public Shared Sub Calculate_ViewFactors_new()

            ' setVerticesAndSurfaces is given the network planes before lstVertices and
            ' lstVBasedSurfs are written out below.
            setVerticesAndSurfaces(EMod.BCRadiationNetworkPlanes)


            Dim fileFlStrm As FileStream
            Dim writeStream As StreamWriter
            ' FileMode.Create overwrites any existing View_In.dat in the model folder. ASCII
            ' encoding turns any non-ASCII character into "?".
            fileFlStrm = New FileStream(EMod.FilePath & "\" & "View_In.dat", FileMode.Create)
            writeStream = New StreamWriter(CType(fileFlStrm, IO.Stream), System.Text.Encoding.ASCII)

            ' The title, control and format lines are written verbatim, in the input format the
            ' external program reads.
            writeStream.WriteLine("T Radiation Viewfactor Calculation for ElectroFlo")
            writeStream.WriteLine("C  encl=1 list=1 eps=1.0e-5 emit=0")
            writeStream.WriteLine("F  3")
            writeStream.WriteLine("!  #   x    y    z      coordinates of vertices")

            Dim XdimRng As Double = EMod.LastXkeyVal - EMod.FirstXkeyVal
            Dim YdimRng As Double = EMod.LastYkeyVal - EMod.FirstYkeyVal
            Dim ZdimRng As Double = EMod.LastZkeyVal - EMod.FirstZkeyVal

            Dim maxDim = Math.Max(XdimRng, Math.Max(YdimRng, ZdimRng))
            ' Coordinates are scaled so that the largest model extent becomes 100. A model 0.5
            ' long in its largest direction gives factor 200, so a vertex at x 0.25 is written as
            ' 50.
            Dim factor = 100 / maxDim
            Dim quote, cmdName As String

            For i As Integer = 0 To lstVertices.Count - 1
                Dim point = lstVertices(i)
                ' Vertices are numbered from 1. CStrInvariant keeps the decimal point independent
                ' of the machine's locale.
                writeStream.WriteLine("V " & (i + 1) & " " & Utility.CStrInvariant(point.X * factor) & " " & Utility.CStrInvariant(point.Y * factor) & " " & Utility.CStrInvariant(point.Z * factor))

            Next

            writeStream.WriteLine("!  #   v1  v2  v3  v4 base cmb  emit  name      surface data")

            For i As Integer = 0 To lstVBasedSurfs.Count - 1

                Dim surface = lstVBasedSurfs(i)

                ' Each surface lists its four corners as 1-based positions in lstVertices and is
                ' named srf-N in list order. Following the column header written above, base and
                ' cmb are 0 and emit is written as 0.999 for every surface, whatever its Emiss.
                writeStream.WriteLine("S " & (i + 1) & " " & lstVertices.IndexOf(surface.P1) + 1 & " " & lstVertices.IndexOf(surface.P2) + 1 & " " & lstVertices.IndexOf(surface.P3) + 1 & " " & lstVertices.IndexOf(surface.P4) + 1 & " 0 0 0.999 srf-" & i + 1)
            Next

            writeStream.WriteLine("End of data")
            ' The writer is closed before the program starts, so the file is complete on disk when
            ' it is read.
            writeStream.Close()
            fileFlStrm.Close()

            ' The external program runs with the model folder as the current directory, which
            ' stays changed after this method returns.
            IO.Directory.SetCurrentDirectory(EMod.FilePath)

            quote = """"
            cmdName = quote & PthGUI & "RADVIEW.exe" & quote
            ' Both paths are quoted so that folders with spaces survive. With Wait set to True and
            ' Timeout -1, Shell blocks until the program exits.
            Shell(cmdName & " " & quote & EMod.FilePath & "\View_In.dat" & quote & " " & quote & EMod.FilePath & "\VIEWF.out" & quote, AppWinStyle.NormalFocus, True, -1)

            ' Runs only after the program has exited, so VIEWF.out from this run has had the
            ' chance to be written.
            run.CreateModelViewDAT_new()
        End Sub

        ''' <summary>
        ''' Returns the network surfaces whose emissivity equals Emissivity_ exactly. The comparison
        ''' is on Single values, so 0.9 matches only a value stored from the same conversion.
        ''' </summary>
        Public Function GetPlanesByEmissivity(ByVal Emissivity_ As Single) As List(Of PlaneMatEms)
            Dim planes As New List(Of PlaneMatEms)

            For Each plnMatEms In EMod.BCRadiationNetworkPlanes
                If (plnMatEms.Emiss = Emissivity_) Then
                    planes.Add(plnMatEms)
                End If
            Next

            Return planes

        End Function

        ''' <summary>
        ''' Returns network surfaces that lie on one given coordinate plane, for example every X
        ''' plane at x_, compared by exact equality.
        ''' </summary>
        Public Function GetPlanesByAxis(ByVal Xaxis_ As Boolean, ByVal Yaxis_ As Boolean, ByVal Zaxis_ As Boolean, ByVal x_ As Double, ByVal y_ As Double, ByVal z_ As Double) As List(Of PlaneMatEms)
            Dim retColl As New List(Of PlaneMatEms)

            For Each plnMatEms In EMod.BCRadiationNetworkPlanes
                ' The flags are tested in the order X, Y, Z, and only the first true one is used.
                ' With Xaxis_ and Yaxis_ both true, only X planes at x_ are returned; with none
                ' true, the list is empty.
                If Xaxis_ Then
                    If (TypeOf (plnMatEms.Pln) Is XPlane) AndAlso (x_ = DirectCast(plnMatEms.Pln, XPlane).X) Then
                        retColl.Add(plnMatEms)
                    End If

                ElseIf Yaxis_ Then
                    If (TypeOf (plnMatEms.Pln) Is YPlane) AndAlso (y_ = DirectCast(plnMatEms.Pln, YPlane).Y) Then
                        retColl.Add(plnMatEms)
                    End If
                ElseIf Zaxis_ Then
                    If (TypeOf (plnMatEms.Pln) Is ZPlane) AndAlso (z_ = DirectCast(plnMatEms.Pln, ZPlane).Z) Then
                        retColl.Add(plnMatEms)
                    End If
                End If

            Next
            Return retColl
        End Function

    End Class

End Module
