' Shared base for boundary conditions. It renames a condition and re-keys it in the per-type
' dictionaries on EMod, changes its unit while logging an undo command, and detaches surfaces. It
' also replaces a condition with copies that cover everything outside a given box. For
' surface-based conditions, create_helper must run its steps in order: validation, then
' setBCSurfValues (which sets PlaneSW), then setPlaneInfo (which reads PlaneSW to choose between a
' list of block surfaces and plain coordinates). TSurfaces and each surface's BCList are kept as
' two sides of one link. Option Strict Off allows the implicit narrowing conversions used
' throughout.
Option Strict Off
Option Explicit On

Partial Module GlbBC

    Partial Public MustInherit Class BC
        Inherits GlbDefinition.EFlo_Object
        ''' <summary>
        ''' Renames only when newName_ is non-empty and differs from name_; otherwise nothing
        ''' happens and nothing is printed. The duplicate check and the optional name check both run
        ''' before anything is changed. The object keeps its identity: its Name is updated, then it
        ''' is removed from its type's dictionary under the old key and added back under the new
        ''' key.
        ''' </summary>
        Sub modify_BC_name(name_ As String, newName_ As String, typeStr_ As String)
            Dim bc_ As BC
            bc_ = User.getBCOfType(name_, typeStr_)

            If newName_ <> "" And newName_ <> name_ Then
                ' Uniqueness is checked only within the same type, so a convection and a current
                ' may share a name.
                If User.getBCOfType(newName_, typeStr_) IsNot Nothing Then Throw New Exception(typeStr_ & " with name < " & newName_ & " > already exists")
                If User.errorCheckName Then User.checkValidName(newName_)
                bc_.Name = newName_
                ' Types are matched case-insensitively, so "HeatFlux" and "heatflux" both select
                ' BCHeatFluxes.
                Select Case typeStr_.ToLower
                    Case "convection"
                        EMod.BCConvections.Remove(name_)
                        EMod.BCConvections.Add(newName_, bc_)
                    Case "current"
                        EMod.BCCurrents.Remove(name_)
                        EMod.BCCurrents.Add(newName_, bc_)
                    Case "externalwire"
                        EMod.BCExternalWires.Remove(name_)
                        EMod.BCExternalWires.Add(newName_, bc_)
                    Case "heatedvolume"
                        EMod.BCHeatedVolumes.Remove(name_)
                        EMod.BCHeatedVolumes.Add(newName_, bc_)
                    Case "heatflux"
                        EMod.BCHeatFluxes.Remove(name_)
                        EMod.BCHeatFluxes.Add(newName_, bc_)
                    Case "pointsource"
                        EMod.BCPointSources.Remove(name_)
                        EMod.BCPointSources.Add(newName_, bc_)
                    Case "porosity"
                        EMod.BCPorosities.Remove(name_)
                        EMod.BCPorosities.Add(newName_, bc_)
                    Case "radiation"
                        EMod.BCRadiations.Remove(name_)
                        EMod.BCRadiations.Add(newName_, bc_)
                    Case "resistance"
                        EMod.BCResistances.Remove(name_)
                        EMod.BCResistances.Add(newName_, bc_)
                    Case "temperature"
                        EMod.BCTemperatures.Remove(name_)
                        EMod.BCTemperatures.Add(newName_, bc_)
                    Case "velocity"
                        EMod.BCVelocities.Remove(name_)
                        EMod.BCVelocities.Add(newName_, bc_)
                    Case "voltage"
                        EMod.BCVoltages.Remove(name_)
                        EMod.BCVoltages.Add(newName_, bc_)
                    Case "inletoutlet"
                        EMod.BCInletOutlets.Remove(name_)
                        EMod.BCInletOutlets.Add(newName_, bc_)
                    Case Else
                        Throw New Exception("this type has not been implemented in modify_BC_name yet")
                End Select
                ' The command and the success message are printed only when a rename took place.
                User.PrintCmd(typeStr_ & ".modify_BC_name(" & name_ & ", " & newName_ & ", " & typeStr_ & ")", True)
                User.PrintComment(typeStr_ & " < " & name_ & " > modified successfully", False)
            End If
        End Sub
        ''' <summary>
        ''' The command string is built before any change, so it holds the old unit. This lets
        ''' PrintUndoRedo record the reverse of the call. Only types that have a unit list are
        ''' accepted, and even then only when the unit actually differs. If unitStr_ equals the
        ''' current unit, nothing changes, but the undo and command lines are still printed.
        ''' </summary>
        Sub modify_BC_unit(name_ As String, unitStr_ As String, typeStr_ As String)
            Dim bc_ As BC
            bc_ = User.getBCOfType(name_, typeStr_)
            Dim cmd As String
            cmd = typeStr_ & ".modify_BC_unit(" & name_ & ", " & bc_.Unit & ", " & typeStr_ & ")"
            If unitStr_ <> bc_.Unit Then
                Dim u_ As GlbUnitE.UnitE
                Select Case typeStr_.ToLower
                    Case "convection"
                        ' The stored value is the Name of the unit object found in the type's
                        ' list, not the raw input string.
                        u_ = User.getObjectFromList(unitStr_, EMod.ConvectionUnits)
                    Case "current"
                        u_ = User.getObjectFromList(unitStr_, EMod.CurrentUnits)
                    Case "heatedvolume"
                        u_ = User.getObjectFromList(unitStr_, EMod.PowerUnits)
                    Case "heatflux"
                        u_ = User.getObjectFromList(unitStr_, EMod.HeatFluxUnits)
                    Case "resistance"
                        u_ = User.getObjectFromList(unitStr_, EMod.ResistanceUnits)
                    Case "temperature"
                        u_ = User.getObjectFromList(unitStr_, EMod.TemperatureUnits)
                    Case "velocity"
                        u_ = User.getObjectFromList(unitStr_, EMod.VelocityUnits)
                    Case "voltage"
                        u_ = User.getObjectFromList(unitStr_, EMod.VoltageUnits)
                    Case Else
                        Throw New Exception("this type has not been implemented in getBCOfType yet")
                End Select
                bc_.Unit = u_.Name
            End If
            ' The undo entry (old unit) is printed before the forward command (new unit).
            User.PrintUndoRedo(cmd)
            User.PrintCmd(typeStr_ & ".modify_BC_unit(" & name_ & ", " & unitStr_ & ", " & typeStr_ & ")", True)
            User.PrintComment(typeStr_ & " < " & name_ & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Selects how the condition's location is given. check_BCwSurfs_parameters validates
        ''' coordinates and direction only when this is 1. setPlaneInfo uses the surface list when
        ''' it equals EFType.Geometry and coordinates otherwise.
        ''' </summary>
        Public PlaneSW As Byte = 1
        Public GroupList As New List(Of GlbGroup.Group)
        ''' <summary>
        ''' Name of the condition's unit; modify_BC_unit replaces it.
        ''' </summary>
        Public Unit As String

        ''' <summary>
        ''' Breaks the link in both directions: the surface's BCList and this condition's own
        ''' surface list. BCwSurfs and BCwRegion keep surfaces in TSurfaces, while BCwPtSurfBlk
        ''' keeps them in Surfaces. Any other type only gets a warning, and its links stay in place.
        ''' The assignments from Me to a subclass rely on the TypeOf test just above.
        ''' </summary>
        Sub RemoveSurface(ByVal surf As GlbSurface.Surface)
            If TypeOf Me Is BCwSurfs Then
                Dim bc As BCwSurfs = Me
                surf.BCList.Remove(Me)
                bc.TSurfaces.Remove(surf)
            ElseIf TypeOf Me Is BCwRegion Then
                Dim bc As BCwRegion = Me
                surf.BCList.Remove(Me)
                bc.TSurfaces.Remove(surf)
            ElseIf TypeOf Me Is BCwPtSurfBlk Then
                Dim bc As BCwPtSurfBlk = Me
                surf.BCList.Remove(Me)
                bc.Surfaces.Remove(surf)
            Else
                User.PrintWarn(Me.GetType.Name & " is not supported by RemoveSurface.")
            End If
        End Sub
        ''' <summary>
        ''' Cuts the given box out of this condition. Each slab of the condition that lies outside
        ''' the box becomes a new condition via Copy, and the original is then deleted. Planar
        ''' conditions split only along the two in-plane axes, giving up to four copies. Volumetric
        ''' ones give up to six. When the condition does not reach past the box on one side, the box
        ''' limit is pulled in to the condition's own edge, so later slabs never extend beyond the
        ''' condition.
        ''' </summary>
        Public Sub SubtractInnerRegion(ByVal regX1 As Double, ByVal regX2 As Double, ByVal regY1 As Double, ByVal regY2 As Double, ByVal regZ1 As Double, ByVal regZ2 As Double)
            Dim bc As BC = Me
            Dim dir As GlbGeom.PlnDirEnum
            ' Surface conditions and 2D point/surface/block conditions are treated as planes,
            ' split according to their Direction.
            If TypeOf bc Is BCwSurfs OrElse (TypeOf bc Is BCwPtSurfBlk AndAlso DirectCast(bc, BCwPtSurfBlk).GeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D) Then
                If TypeOf bc Is BCwSurfs Then
                    dir = DirectCast(bc, BCwSurfs).Direction
                ElseIf TypeOf bc Is BCwPtSurfBlk Then
                    dir = DirectCast(bc, BCwPtSurfBlk).Direction
                End If
                Select Case dir
                    ' The normal axis (X) is not compared. The two Y slabs take the full Z extent.
                    ' The Z slabs are limited to the clamped Y range so they do not overlap the Y
                    ' slabs.
                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                        If bc.Y1 < regY1 Then
                            bc.Copy(bc.X1, bc.X2, bc.Y1, regY1, bc.Z1, bc.Z2)
                        Else
                            regY1 = bc.Y1
                        End If
                        If bc.Y2 > regY2 Then
                            bc.Copy(bc.X1, bc.X2, regY2, bc.Y2, bc.Z1, bc.Z2)
                        Else
                            regY2 = bc.Y2
                        End If
                        If bc.Z1 < regZ1 Then
                            bc.Copy(bc.X1, bc.X2, regY1, regY2, bc.Z1, regZ1)
                        End If
                        If bc.Z2 > regZ2 Then
                            bc.Copy(bc.X1, bc.X2, regY1, regY2, regZ2, bc.Z2)
                        End If
                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                        If bc.X1 < regX1 Then
                            bc.Copy(bc.X1, regX1, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                        Else
                            regX1 = bc.X1
                        End If
                        If bc.X2 > regX2 Then
                            bc.Copy(regX2, bc.X2, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                        Else
                            regX2 = bc.X2
                        End If
                        If bc.Z1 < regZ1 Then
                            bc.Copy(regX1, regX2, bc.Y1, bc.Y2, bc.Z1, regZ1)
                        End If
                        If bc.Z2 > regZ2 Then
                            bc.Copy(regX1, regX2, bc.Y1, bc.Y2, regZ2, bc.Z2)
                        End If
                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                        ' Example for a Z plane spanning X 0..10 and Y 0..10, with the box at X
                        ' 2..5 and Y 3..8. The four copies are: X 0..2 with Y 0..10; X 5..10 with
                        ' Y 0..10; X 2..5 with Y 0..3; and X 2..5 with Y 8..10. Together they
                        ' leave a hole at 2..5 by 3..8.
                        If bc.X1 < regX1 Then
                            bc.Copy(bc.X1, regX1, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                        Else
                            ' Clamping example: a condition at X 0..10 with a box from -5 sets
                            ' regX1 to 0. The Y slabs then span 0..regX2 rather than -5..regX2.
                            regX1 = bc.X1
                        End If
                        If bc.X2 > regX2 Then
                            bc.Copy(regX2, bc.X2, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                        Else
                            regX2 = bc.X2
                        End If
                        If bc.Y1 < regY1 Then
                            bc.Copy(regX1, regX2, bc.Y1, regY1, bc.Z1, bc.Z2)
                        End If
                        If bc.Y2 > regY2 Then
                            bc.Copy(regX1, regX2, regY2, bc.Y2, bc.Z1, bc.Z2)
                        End If
                End Select
            ElseIf TypeOf bc Is BCwRegion Then
                Dim bcr As BCwRegion = bc
                ' A region with zero thickness on any axis is handled as a plane, using its
                ' Direction. Otherwise it falls through to the full three-axis split.
                If bc.X1 = bc.X2 OrElse bc.Y1 = bc.Y2 OrElse bc.Z1 = bc.Z2 Then
                    Select Case bcr.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            If bc.Y1 < regY1 Then
                                bc.Copy(bc.X1, bc.X2, bc.Y1, regY1, bc.Z1, bc.Z2)
                            Else
                                regY1 = bc.Y1
                            End If
                            If bc.Y2 > regY2 Then
                                bc.Copy(bc.X1, bc.X2, regY2, bc.Y2, bc.Z1, bc.Z2)
                            Else
                                regY2 = bc.Y2
                            End If
                            If bc.Z1 < regZ1 Then
                                bc.Copy(bc.X1, bc.X2, regY1, regY2, bc.Z1, regZ1)
                            End If
                            If bc.Z2 > regZ2 Then
                                bc.Copy(bc.X1, bc.X2, regY1, regY2, regZ2, bc.Z2)
                            End If
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            If bc.X1 < regX1 Then
                                bc.Copy(bc.X1, regX1, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                            Else
                                regX1 = bc.X1
                            End If
                            If bc.X2 > regX2 Then
                                bc.Copy(regX2, bc.X2, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                            Else
                                regX2 = bc.X2
                            End If
                            If bc.Z1 < regZ1 Then
                                bc.Copy(regX1, regX2, bc.Y1, bc.Y2, bc.Z1, regZ1)
                            End If
                            If bc.Z2 > regZ2 Then
                                bc.Copy(regX1, regX2, bc.Y1, bc.Y2, regZ2, bc.Z2)
                            End If
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            If bc.X1 < regX1 Then
                                bc.Copy(bc.X1, regX1, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                            Else
                                regX1 = bc.X1
                            End If
                            If bc.X2 > regX2 Then
                                bc.Copy(regX2, bc.X2, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                            Else
                                regX2 = bc.X2
                            End If
                            If bc.Y1 < regY1 Then
                                bc.Copy(regX1, regX2, bc.Y1, regY1, bc.Z1, bc.Z2)
                            End If
                            If bc.Y2 > regY2 Then
                                bc.Copy(regX1, regX2, regY2, bc.Y2, bc.Z1, bc.Z2)
                            End If
                    End Select
                Else
                    ' Volumetric split: the two X slabs take the full Y and Z extent. The two Y
                    ' slabs take the clamped X range. The two Z slabs take both clamped X and Y
                    ' ranges, so the six pieces never overlap.
                    If bc.X1 < regX1 Then
                        bc.Copy(bc.X1, regX1, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                    Else
                        regX1 = bc.X1
                    End If
                    If bc.X2 > regX2 Then
                        bc.Copy(regX2, bc.X2, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                    Else
                        regX2 = bc.X2
                    End If
                    If bc.Y1 < regY1 Then
                        bc.Copy(regX1, regX2, bc.Y1, regY1, bc.Z1, bc.Z2)
                    Else
                        regY1 = bc.Y1
                    End If
                    If bc.Y2 > regY2 Then
                        bc.Copy(regX1, regX2, regY2, bc.Y2, bc.Z1, bc.Z2)
                    Else
                        regY2 = bc.Y2
                    End If
                    If bc.Z1 < regZ1 Then
                        bc.Copy(regX1, regX2, regY1, regY2, bc.Z1, regZ1)
                    End If
                    If bc.Z2 > regZ2 Then
                        bc.Copy(regX1, regX2, regY1, regY2, regZ2, bc.Z2)
                    End If
                End If
            ElseIf TypeOf bc Is BCwBlocks OrElse TypeOf bc Is BCwSolsBlks OrElse TypeOf bc Is BCwPtSurfBlk AndAlso DirectCast(bc, BCwPtSurfBlk).GeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D Then
                If bc.X1 < regX1 Then
                    bc.Copy(bc.X1, regX1, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                Else
                    regX1 = bc.X1
                End If
                If bc.X2 > regX2 Then
                    bc.Copy(regX2, bc.X2, bc.Y1, bc.Y2, bc.Z1, bc.Z2)
                Else
                    regX2 = bc.X2
                End If
                If bc.Y1 < regY1 Then
                    bc.Copy(regX1, regX2, bc.Y1, regY1, bc.Z1, bc.Z2)
                Else
                    regY1 = bc.Y1
                End If
                If bc.Y2 > regY2 Then
                    bc.Copy(regX1, regX2, regY2, bc.Y2, bc.Z1, bc.Z2)
                Else
                    regY2 = bc.Y2
                End If
                If bc.Z1 < regZ1 Then
                    bc.Copy(regX1, regX2, regY1, regY2, bc.Z1, regZ1)
                End If
                If bc.Z2 > regZ2 Then
                    bc.Copy(regX1, regX2, regY1, regY2, regZ2, bc.Z2)
                End If
            End If
            ' Runs for every type, whether or not any branch matched. A condition that lies
            ' entirely inside the box, or whose type matches no branch, is simply deleted with no
            ' copies.
            bc.Delete()
        End Sub

        ''' <summary>
        ''' Builds a list of names separated by spaces, with all table names first and then all
        ''' function names. For example, table T1 and function F1 give "T1 F1 " before the string is
        ''' passed to User.TrimBlankSpaceFromEnd. With no tables and no functions, the result is an
        ''' empty string.
        ''' </summary>
        Function getFunTabStr(ByVal var As VariableValue) As String
            Dim str As String
            str = ""
            For i = 0 To var.Tables.Count - 1
                str = str & var.Tables(i).Name & " "
            Next
            For i = 0 To var.Functs.Count - 1
                str = str & var.Functs(i).Name & " "
            Next
            User.TrimBlankSpaceFromEnd(str)
            Return str
        End Function

        ''' <summary>
        ''' Makes the condition appear as its Name wherever it is converted to text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

    <Serializable()>
    Partial Public MustInherit Class BCwSurfs
        Inherits BC

        ''' <summary>
        ''' Surfaces this condition applies to. Each one also lists this condition in its BCList,
        ''' and setPlaneInfo, ClearSurfaceLinks and RemoveSurface update both sides together.
        ''' </summary>
        Public TSurfaces As New List(Of GlbSurface.Surface)
        ''' <summary>
        ''' Plane orientation. It is set only on the coordinate path of setPlaneInfo and is read by
        ''' SubtractInnerRegion.
        ''' </summary>
        Public Direction As GlbGeom.PlnDirEnum

        ''' <summary>
        ''' Runs only when User.errorCheckInput is on. Coordinates and direction are checked only in
        ''' coordinate mode (PlaneSW_ = 1); in surface-list mode they are ignored.
        ''' </summary>
        Protected Sub check_BCwSurfs_parameters( _
                                                ByVal Name_ As String, _
                                                ByVal X1_ As String, _
                                                ByVal Y1_ As String, _
                                                ByVal Z1_ As String, _
                                                ByVal X2_ As String, _
                                                ByVal Y2_ As String, _
                                                ByVal Z2_ As String, _
                                                ByVal dataSW_ As String, _
                                                ByVal Include_ As String, _
                                                ByVal PlaneSW_ As String, _
                                                ByVal Direction_ As String)
            If User.errorCheckInput Then
                Call check_BC_parameters(Name_, dataSW_, Include_)
                ' And binds tighter than Or, so only the exact strings "0" and "1" pass. For
                ' example, "1.0" is numeric but is still rejected.
                If Not IsNumeric(PlaneSW_) Or PlaneSW_ <> "0" And PlaneSW_ <> "1" Then Throw (New Exception("Spec Region / Assoc. Geom flag is invalid"))
                If CInt(PlaneSW_) = 1 Then
                    ' Accepts integer codes 0 through 5, which are then cast to PlnDirEnum for the
                    ' planar check.
                    If Not IsNumeric(Direction_) OrElse CInt(Direction_) < 0 OrElse CInt(Direction_) > 5 Then Throw (New Exception("Direction is invalid"))
                    Call check_XYZNumeric(X1_, Y1_, Z1_, X2_, Y2_, Z2_)
                    Call check_XYZPlanar(CDbl(X1_), CDbl(Y1_), CDbl(Z1_), CDbl(X2_), CDbl(Y2_), CDbl(Z2_), CType(Direction_, GlbGeom.PlnDirEnum))
                    ' A box outside the model bounds only produces a warning; creation still
                    ' continues.
                    Try
                        Call check_XYZinModelBounds(
                                                    CDbl(X1_), CDbl(Y1_), CDbl(Z1_),
                                                    CDbl(X2_), CDbl(Y2_), CDbl(Z2_))
                    Catch ex As Exception
                        User.PrintWarn(Name_ & " is out of the bounds of the model")
                    End Try
                End If
            End If
        End Sub
        ''' <summary>
        ''' Replaces this condition's location. Old surface links are always cleared first, so
        ''' calling it again replaces the location rather than adding to it. In surface mode the
        ''' list uses space-separated tokens, optionally inside brackets. Each token has the form
        ''' Solid, Solid.Block or Solid.Block.Dir. In coordinate mode the six strings are converted
        ''' to numbers and stored as the condition's extent.
        ''' </summary>
        Protected Sub setPlaneInfo( _
                                        ByVal Sliststr_ As String, _
                                        ByVal X1_ As String, _
                                        ByVal Y1_ As String, _
                                        ByVal Z1_ As String, _
                                        ByVal X2_ As String, _
                                        ByVal Y2_ As String, _
                                        ByVal Z2_ As String, _
                                        ByVal Direction_ As String)
            Sliststr_ = Sliststr_.TrimStart("[")
            Sliststr_ = Sliststr_.TrimEnd("]")

            ClearSurfaceLinks()
            If PlaneSW = EFType.Geometry Then
                ' Key planes left from an earlier coordinate-based definition are cleared when
                ' X1Key is set.
                If X1Key IsNot Nothing Then ClearKeyPlanes()
                Dim slist() As String
                slist = Sliststr_.Split(" ")
                For i = 0 To slist.Length - 1
                    ' Empty tokens, such as those produced by repeated spaces, are skipped.
                    If slist(i) <> "" Then
                        Dim slist2() As String
                        slist2 = slist(i).Split(".")
                        If slist2.Length = 1 Then

                            Dim solid As GlbGeom.Solid
                            solid = GlbModelE.EMod.Solid_GetByName(slist2(0))
                            ' A bare solid name links all six surfaces of every block in that
                            ' solid.
                            For Each block In solid.Components.Values
                                For j = 1 To 6
                                    ' The Contains check prevents double links when tokens
                                    ' overlap. For example, "S1 S1.2" links block 2's surfaces
                                    ' only once.
                                    If Not block.BSurfaces_array(j).BCList.Contains(Me) Then
                                        TSurfaces.Add(block.BSurfaces_array(j))
                                        block.BSurfaces_array(j).BCList.Add(Me)
                                    End If
                                Next
                            Next
                        ElseIf slist2.Length = 2 Then
                            Dim block As GlbBlk.Block
                            block = User.getBlockFromName(slist2(0) & "." & slist2(1))
                            For j = 1 To 6
                                If Not block.BSurfaces_array(j).BCList.Contains(Me) Then
                                    TSurfaces.Add(block.BSurfaces_array(j))
                                    block.BSurfaces_array(j).BCList.Add(Me)
                                End If
                            Next
                        ElseIf slist2.Length = 3 Then
                            Dim block As GlbBlk.Block
                            block = User.getBlockFromName(slist2(0) & "." & slist2(1))
                            Dim idir As Byte
                            ' The third part is parsed by SurfDirEnum name (or by its number) and
                            ' narrowed to Byte to select one local surface of the block.
                            idir = [Enum].Parse(GetType(GlbGeom.SurfDirEnum), slist2(2))
                            Dim surf As GlbSurface.Surface
                            surf = block.getSurfofDir_local(idir)
                            If Not surf.BCList.Contains(Me) Then
                                TSurfaces.Add(surf)
                                surf.BCList.Add(Me)
                            End If
                        Else
                            ' A token with four or more parts throws. Links made from earlier
                            ' tokens in the list are left in place.
                            Throw New Exception("Invalid Geometry syntax (syntax = SolidName[.BlockNumber][.SurfaceNumber])")
                        End If
                    End If
                Next
            Else
                ' Coordinate path: the six strings are converted to Double and passed through
                ' User.FixLeftRight before setGlobalBCDimensions stores them.
                Direction = CType(Direction_, GlbGeom.PlnDirEnum)
                Dim X1, X2, Y1, Y2, Z1, Z2 As Double
                X1 = CDbl(X1_) : X2 = CDbl(X2_) : Y1 = CDbl(Y1_) : Y2 = CDbl(Y2_) : Z1 = CDbl(Z1_) : Z2 = CDbl(Z2_)
                User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)
                Call setGlobalBCDimensions(X1, Y1, Z1, X2, Y2, Z2)
            End If
        End Sub
        ''' <summary>
        ''' PlaneSW_ is converted implicitly from String to Byte. It must be set before setPlaneInfo
        ''' runs, because that method picks its branch from PlaneSW.
        ''' </summary>
        Protected Sub setBCSurfValues(ByVal Name_ As String, ByVal Include_ As String, ByVal PlaneSW_ As String)
            Call setBCValues(Name_, Include_)
            PlaneSW = PlaneSW_
        End Sub

        ''' <summary>
        ''' Creation steps in order: optional validation, then name and include values, then
        ''' location. Reordering the last two would make setPlaneInfo read the previous PlaneSW.
        ''' </summary>
        Protected Sub create_helper( _
                                        ByVal Name_ As String, _
                                        ByVal X1_ As String, _
                                        ByVal Y1_ As String, _
                                        ByVal Z1_ As String, _
                                        ByVal X2_ As String, _
                                        ByVal Y2_ As String, _
                                        ByVal Z2_ As String, _
                                        ByVal PlaneSW_ As String, _
                                        ByVal SListstr_ As String, _
                                        ByVal Include_ As String, _
                                        ByVal Direction_ As String, _
                                        ByVal DataSW_ As String)
            If User.errorCheckInput Then
                check_BCwSurfs_parameters( _
                                            Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, _
                                            DataSW_, Include_, PlaneSW_, Direction_)
            End If
            setBCSurfValues(Name_, Include_, PlaneSW_)
            setPlaneInfo(SListstr_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)
        End Sub

        ''' <summary>
        ''' Removes this condition from every linked surface, then empties TSurfaces, leaving
        ''' neither side pointing at the other.
        ''' </summary>
        Protected Sub ClearSurfaceLinks()
            Dim surf As GlbSurface.Surface
            For Each surf In TSurfaces
                surf.BCList.Remove(Me)
            Next
            TSurfaces.Clear()
        End Sub
    End Class
End Module
