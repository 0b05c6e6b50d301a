''' <summary>
''' Defines solid-resistance boundary conditions. Each one ties a main solid either to a set of
''' neighbouring solids or, when the all-solids switch is on, to six face-direction flags, and
''' carries an interface material, a thickness and a fluid-resistance flag. The command methods
''' parse space-separated text arguments and build or change instances. They register each one in
''' GlbModelE.EMod.BCSolidResistances by name, then echo the command and a status line through
''' GlbDefinition.User. Links run both ways: the resistance holds its solids, and each linked solid
''' carries the resistance in its BCList, so every change to the solid set must update both sides.
''' </summary>
Module BCResistSolid

    <Serializable()> Public Class SolidResistance
        Inherits GlbBC.BC

        ''' <summary>
        ''' Set only through SetMainSolid, which keeps this solid's BCList in step; SetMainSolid
        ''' links it by BCList but never adds it to solids.
        ''' </summary>
        Public solidMain As GlbGeom.Solid   'This should be the only solid marked as in this block
        ''' <summary>
        ''' Filled by setPlaneInfo only when resistanceToAllSolids is False; every entry also has
        ''' this resistance in its BCList.
        ''' </summary>
        Public solids As New List(Of GlbGeom.Solid) 'All solids included in the group (including the main solid)
        Public mat As New GlbMat.MaterialE
        Public thickness As Single
        Public includeResToFluid As Boolean

        'This is for when you select resist to all solids
        Public resistanceToAllSolids As Boolean
        ''' <summary>
        ''' The six direction flags are read from arguments only when resistanceToAllSolids is True;
        ''' otherwise they keep their current values, which are False on a new instance.
        ''' </summary>
        Public resistXNeg As Boolean
        Public resistXPos As Boolean
        Public resistYNeg As Boolean
        Public resistYPos As Boolean
        Public resistZNeg As Boolean
        Public resistZPos As Boolean

        ''' <summary>
        ''' Unlinks this resistance from every solid in solids before emptying the list, so no solid
        ''' keeps a stale BCList entry; solidMain and its link are left as they are.
        ''' </summary>
        Protected Sub ClearBlkSolLinks()
            For Each sol As GlbGeom.Solid In solids
                sol.BCList.Remove(Me)
            Next
            solids.Clear()
        End Sub


        ''' <summary>
        ''' Creates one resistance per main solid named in SolidMainList_, all sharing the same
        ''' neighbour list and settings; with prefix R and main solids A and B it makes two
        ''' resistances, each named R_ followed by the index getNextNameIndexDict returns for R_.
        ''' </summary>
        Sub create_solidresistances(ByVal NamePrefix_ As String, ByVal SolidMainList_ As String, _
                                    ByVal SListstr As String, ByVal Include_ As String, _
                                    ByVal MatName_ As String, ByVal Thickness_ As String, _
                                    ByVal ResistToFluid_ As String, ByVal Hidden_ As String, _
                                    ByVal ResToAllSolids_ As String, ByVal XPos_ As String, _
                                    ByVal Xneg_ As String, ByVal YPos_ As String, ByVal YNeg_ As String,
                                    ByVal ZPos_ As String, ByVal ZNeg_ As String)
            ' The level is raised while the per-solid calls run and lowered in the Finally block,
            ' so it stays balanced even when one creation throws.
            GlbDefinition.User.incMultiFuncLevel()
            Try

            Dim solListMain As List(Of GlbGeom.Solid) = getSolidsFromSListStr(SolidMainList_)

            'Loop through each main solid
            For j As Integer = 0 To solListMain.Count - 1
                'call create_solidresistance for each, including the specific main solid
                '   the solidList doesn't include this solid to start with, but within each solidResistance, this will be the main solid regardless

                Dim Name As String = NamePrefix_ & "_" & GlbDefinition.User.getNextNameIndexDict(NamePrefix_ & "_", GlbModelE.EMod.BCSolidResistances)
                Dim solidMainName As String = solListMain(j).Name
                Dim solidRes As New SolidResistance
                solidRes.create_solidresistance(Name, solidMainName, SListstr, Include_, _
                                  MatName_, Thickness_, _
                                  ResistToFluid_, Hidden_, ResToAllSolids_, XPos_, Xneg_, _
                                  YPos_, YNeg_, ZPos_, ZNeg_)
            Next

            Finally
                GlbDefinition.User.decMultiFuncLevel()
            End Try
            ' Reached only when every creation succeeded; after an exception, resistances already
            ' created stay registered and this group command is not printed.
            GlbDefinition.User.PrintCmd("sresistance.create_solidresistances(" & NamePrefix_ & ", " & SolidMainList_ & ", " & SListstr & ", " & Include_ & ", " & _
                                MatName_ & ", " & Thickness_ & ", " & _
                                ResistToFluid_ & ", " & Hidden_ & ", " & ResToAllSolids_ & ", " & XPos_ & ", " & Xneg_ & ", " & _
                                YPos_ & ", " & YNeg_ & ", " & ZPos_ & ", " & ZNeg_ & ")", True)

            GlbDefinition.User.PrintComment("Solid Resistances < " & NamePrefix_ & " > created successfully", False)
        End Sub

        Sub create_solidresistance(ByVal Name_ As String, ByVal SolidMain_ As String, _
                                    ByVal SListstr As String, ByVal Include_ As String, _
                                    ByVal MatName_ As String, ByVal Thickness_ As String, _
                                    ByVal ResistToFluid_ As String, ByVal Hidden_ As String, _
                                    ByVal ResToAllSolids_ As String, ByVal XPos_ As String, _
                                    ByVal Xneg_ As String, ByVal YPos_ As String, ByVal YNeg_ As String,
                                    ByVal ZPos_ As String, ByVal ZNeg_ As String)
            If GlbDefinition.User.errorCheckName = True Then
                If Not GlbModelE.EMod.BCSolidResistances.ContainsKey(Name_) = True Then
                Else
                    Throw New System.ArgumentException("Name already exists")
                End If
            End If

            ' Text arguments go through CBool and CSng, so values such as True, False, 1, 0 or 0.5
            ' are accepted and anything else throws before the instance is registered.
            Name = Name_
            Hidden = CBool(Hidden_)
            Include = CBool(Include_)
            thickness = CSng(Thickness_)
            includeResToFluid = CBool(ResistToFluid_)
            mat = GlbDefinition.User.getMatFromNameOrCreateNew(MatName_)

            ' SetMainSolid needs a real solid, since it reads sol.BCList without a Nothing check.
            Dim solMain As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(SolidMain_)
            SetMainSolid(solMain)

            ' False links the solids listed in SListstr through setPlaneInfo; True ignores
            ' SListstr and stores the six direction flags instead.
            resistanceToAllSolids = CBool(ResToAllSolids_)

            'Set up for resistances between all solids and the fluid
            If Not resistanceToAllSolids Then
                setPlaneInfo(SListstr)
            Else
                resistXNeg = CBool(Xneg_)
                resistXPos = CBool(XPos_)
                resistYPos = CBool(YPos_)
                resistYNeg = CBool(YNeg_)
                resistZPos = CBool(ZPos_)
                resistZNeg = CBool(ZNeg_)
            End If


            ' Registered only after every conversion above has succeeded, keyed by the name
            ' exactly as given.
            GlbModelE.EMod.BCSolidResistances.Add(Name, Me)

            GlbDefinition.User.PrintCmd("sresistance.create_solidresistance(" & Name_ & ", " & SolidMain_ & ", " & SListstr & ", " & Include_ & ", " & _
                                    MatName_ & ", " & Thickness_ & ", " & _
                                    ResistToFluid_ & ", " & Hidden_ & ", " & ResToAllSolids_ & ", " & XPos_ & ", " & Xneg_ & ", " & _
                                    YPos_ & ", " & YNeg_ & ", " & ZPos_ & ", " & ZNeg_ & ")", True)

            GlbDefinition.User.PrintComment("Solid Resistance < " & Name_ & " > created successfully", False)
        End Sub

        Sub delete_solidresistance(ByVal Name_ As String)
            Dim BC_selected As SolidResistance = GlbModelE.EMod.BCSolidResistances(Name_)
            Delete(Name_, GlbModelE.EMod.BCSolidResistances)

            GlbDefinition.User.PrintCmd("sresistance.delete_solidresistance(" & Name_ & ")", True)
            GlbDefinition.User.PrintComment("Solid Resistance < " & Name_ & " > deleted successfully", False)
        End Sub

        Sub modify_interface(ByVal Names_ As String, ByVal MatName_ As String, ByVal Thickness_ As String, ByVal ResistToFluid_ As String)
            Dim sep As Char() = CType(" ", Char())
            ' Empty entries are dropped, so "R_1  R_2" updates two resistances with the same
            ' material, thickness and flag.
            Dim namesList() As String = Names_.Split(sep, StringSplitOptions.RemoveEmptyEntries)

            For i As Integer = 0 To namesList.Length - 1
                Dim sRes As SolidResistance = GlbModelE.EMod.BCSolidResistances(namesList(i))

                ' Thickness_ is converted first in each pass, so an unparsable thickness throws
                ' before any resistance changes; a bad ResistToFluid_ fails after the first
                ' resistance's thickness has already been set.
                sRes.thickness = CSng(Thickness_)
                sRes.includeResToFluid = CBool(ResistToFluid_)
                sRes.mat = GlbDefinition.User.getMatFromNameOrCreateNew(MatName_)
            Next

            GlbDefinition.User.PrintCmd("sresistance.modify_interface(" & Names_ & ", " & MatName_ & ", " & Thickness_ & ", " & ResistToFluid_ & ")", True)
            GlbDefinition.User.PrintComment("Solid Resistances < " & Names_ & " > modified interface successfully", False)
        End Sub

        ''' <summary>
        ''' Rebuilds the solid links of each named resistance with one shared main solid and
        ''' neighbour list, using the same mode choice as create_solidresistance.
        ''' </summary>
        Sub modify_solids(ByVal Names_ As String, ByVal SolidMain_ As String, ByVal SListstr As String, ByVal ResToAllSolids_ As String, ByVal XPos_ As String, _
                                    ByVal Xneg_ As String, ByVal YPos_ As String, ByVal YNeg_ As String,
                                    ByVal ZPos_ As String, ByVal ZNeg_ As String)
            Dim sep As Char() = CType(" ", Char())
            Dim namesList() As String = Names_.Split(sep, StringSplitOptions.RemoveEmptyEntries)

            For i As Integer = 0 To namesList.Length - 1
                Dim sRes As SolidResistance = GlbModelE.EMod.BCSolidResistances(namesList(i))

                Dim solMain As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(SolidMain_)

                'Set up for resistances between all solids and the fluid
                For Each sol As GlbGeom.Solid In sRes.solids
                    ' Old links are removed from each solid's BCList before the list is cleared;
                    ' clearing first would leave those solids still pointing at this resistance.
                    sol.BCList.Remove(sRes)
                Next

                sRes.solids.Clear()
                sRes.SetMainSolid(solMain)
                sRes.resistanceToAllSolids = CBool(ResToAllSolids_)
                ' In all-solids mode solids stays empty after the clear; in list mode the
                ' direction flags keep their earlier values.
                If Not sRes.resistanceToAllSolids Then
                    sRes.setPlaneInfo(SListstr)
                Else
                    sRes.resistXNeg = CBool(Xneg_)
                    sRes.resistXPos = CBool(XPos_)
                    sRes.resistYPos = CBool(YPos_)
                    sRes.resistYNeg = CBool(YNeg_)
                    sRes.resistZPos = CBool(ZPos_)
                    sRes.resistZNeg = CBool(ZNeg_)
                End If

            Next

            GlbDefinition.User.PrintCmd("sresistance.modify_solids(" & Names_ & ", " & SolidMain_ & ", " & SListstr & ", " & ResToAllSolids_ & ", " & XPos_ & ", " & Xneg_ & ", " & YPos_ & ", " & YNeg_ & ", " & ZPos_ & ", " & ZNeg_ & ")", True)
            GlbDefinition.User.PrintComment("Solid Resistances < " & Names_ & " > modified solids successfully", False)
        End Sub

        ''' <summary>
        ''' Unlinks the previous main solid first; passing the current main solid removes its link
        ''' and then adds it back.
        ''' </summary>
        Sub SetMainSolid(ByVal sol As GlbGeom.Solid)
            If solidMain IsNot Nothing Then
                solidMain.BCList.Remove(Me)
            End If
            solidMain = sol
            If Not sol.BCList.Contains(Me) Then
                sol.BCList.Add(Me)
            End If
        End Sub

        ''' <summary>
        ''' Appends to solids without clearing it, so callers start from an empty list: a new
        ''' instance, or one that modify_solids has just cleared.
        ''' </summary>
        Sub setPlaneInfo(ByVal SListStr As String)

            ' Tokens split on single spaces and then on dots; a one-part token (S1) or a two-part
            ' token (S1.2) links the solid named by its first part, and tokens with more parts are
            ' skipped. For "S1 S1.2  S2" the empty token is skipped and solids becomes S1, S2,
            ' each linked once.
            Dim strAry() As String = SListStr.Split(CType(" ", Char()))

            For i As Integer = 0 To strAry.Length - 1
                If strAry(i) = "" Then
                    Continue For
                End If
                Dim pStrAry() As String = strAry(i).Split(CType(".", Char()))
                If pStrAry.Length = 1 Then
                    ' This assumes that every solid listed is a surface- not an edge
                    ' It also assumes that each of these surfaces are NOT main solids
                    Dim sol As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(pStrAry(0))


                    ' The Contains check keeps a solid named twice from being added or linked
                    ' twice.
                    If Not solids.Contains(sol) Then
                        solids.Add(sol)
                        sol.BCList.Add(Me)
                    End If
                ElseIf pStrAry.Length = 2 Then
                    Dim sol As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(pStrAry(0))


                    If Not solids.Contains(sol) Then
                        solids.Add(sol)
                        sol.BCList.Add(Me)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Applies the same token rules as setPlaneInfo but only collects solids, without touching
        ''' any BCList; create_solidresistances uses it to find the main solids.
        ''' </summary>
        Function getSolidsFromSListStr(ByVal SlistStr As String) As List(Of GlbGeom.Solid)
            Dim solList As New List(Of GlbGeom.Solid)

            Dim strAry() As String = SlistStr.Split(CType(" ", Char()))

            For i As Integer = 0 To strAry.Length - 1
                If strAry(i) = "" Then
                    Continue For
                End If
                Dim pStrAry() As String = strAry(i).Split(CType(".", Char()))
                If pStrAry.Length = 1 Then
                    ' This assumes that every solid listed is a surface- not an edge
                    ' It also assumes that each of these surfaces are NOT main solids
                    Dim sol As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(pStrAry(0))

                    If Not solList.Contains(sol) Then
                        solList.Add(sol)
                    End If
                ElseIf pStrAry.Length = 2 Then
                    Dim sol As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(pStrAry(0))

                    If Not solList.Contains(sol) Then
                        solList.Add(sol)
                    End If
                End If
            Next

            Return solList
        End Function

        ''' <summary>
        ''' Empty override: color and value changes have no effect on a solid resistance.
        ''' </summary>
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
        End Sub

        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)

        End Sub
    End Class


End Module
