''' <summary>
''' Keeps named groups of model objects (solids, boundary conditions, links, nodes and vias) and
''' applies one command to every member of a group at once. A group and each of its members point at
''' each other: the group holds the member in one of its collections, and the member holds the group
''' in its GroupList. create_group and modify_group set up both sides of that link from a bracketed
''' member string. Delete either unlinks the group or deletes the members themselves. The move,
''' rotate, mirror and scale commands look up groups by name and pass the transform on to each
''' member's own method. Every public command echoes a rebuilt command line through PrintCmd and
''' then prints a status comment.
''' </summary>
Module GlbGroup
    ''' <summary>
    ''' Serializable, so the group and its member collections are saved along with the model. Every
    ''' object held here should also list this group in its own GroupList.
    ''' </summary>
    <Serializable()> Public Class Group
		''' <summary>
		''' The name the group is registered under in EMod.Groups and looked up by in every command
		''' below. ToString also returns it.
		''' </summary>
		Public Name As String
		Public Solids As New List(Of GlbGeom.Solid)
		Public BCList As New List(Of GlbBC.BC)
		''' <summary>
		''' Keyed by link name, so the same link can't be held twice. modify_group checks the key
		''' before adding.
		''' </summary>
		Public Links As New Dictionary(Of String, GlbLink.Link)
		Public Nodes As New List(Of GlbLink.Node)
        ''' <summary>
        ''' Keyed by via name, in the same way as Links.
        ''' </summary>
        Public Vias As New Dictionary(Of String, GlbVia.Via)
        ''' <summary>
        ''' DeleteBCsGeometry chooses between two outcomes. If False, the members stay in the model
        ''' and only their back-references to this group are removed. If True, every BC, solid,
        ''' link, node and via in the group is deleted from the model. In both cases the group then
        ''' drops out of EMod.Groups and the Paraview group list.
        ''' </summary>
        Public Sub Delete(ByVal DeleteBCsGeometry As Boolean)
            ' Unlink-only mode: each member's GroupList loses this group, so no member is left
            ' pointing at a group that is about to be removed.
            If Not DeleteBCsGeometry Then
                'remove group from list of solids it belongs to
                For Each sld As GlbGeom.Solid In Solids
                    sld.GroupList.Remove(Me)
                Next
                'remove group from list of BCs it belongs to
                For Each bc As GlbBC.BC In BCList
                    bc.GroupList.Remove(Me)
                Next
                'remove group from list of links it belongs to
                For Each lk As GlbLink.Link In Links.Values
                    lk.GroupList.Remove(Me)
                Next
                'remove group from list of nodes it belongs to
                For Each nd As GlbLink.Node In Nodes
                    nd.GroupList.Remove(Me)
                Next
                'remove group from list of vias it belongs to
                For Each v As GlbVia.Via In Vias.Values
                    v.GroupList.Remove(Me)
                Next
            Else
                ' Walks backward so the indices still left stay valid if BC.Delete takes the BC
                ' out of this list.
                For i As Integer = BCList.Count - 1 To 0 Step -1
                    BCList(i).Delete()
                Next
                ' Solids are deleted in one call with a space-separated list of names. For Solids
                ' A, B the backward loop builds "B A ", and TrimEnd leaves "B A".
                Dim solidNames As String = ""
                For i As Integer = Solids.Count - 1 To 0 Step -1
                    solidNames &= Solids(i).Name & " "
                Next
                solidNames = solidNames.TrimEnd(" ")
                ' delete_solids is reached through a new, empty Solid. Only the name string
                ' decides which solids are deleted.
                Dim sld As New GlbGeom.Solid
                sld.delete_solids(solidNames)
                ' Link names are copied first so the dictionary is not being enumerated while
                ' delete_link might remove entries from it.
                Dim lkNames As New List(Of String)
                For Each lkName As String In Links.Keys
                    lkNames.Add(lkName)
                Next
                For Each lkName As String In lkNames
                    Links.Item(lkName).delete_link(lkName)
                Next
                ' Backward for the same reason as the BC loop: delete_node may shrink Nodes.
                For i As Integer = Nodes.Count - 1 To 0 Step -1
                    Nodes(i).delete_node(Nodes(i).Name)
                Next
                ' Same copy-then-delete pattern as the links, for the via dictionary.
                Dim viaNames As New List(Of String)
                For Each viaName As String In Vias.Keys
                    viaNames.Add(viaName)
                Next
                For Each viaName As String In viaNames
                    Vias.Item(viaName).delete_via(viaName)
                Next
            End If
            ' Only Solids and BCList are cleared here. Links, Nodes and Vias keep whatever entries
            ' the branch above left in them.
            Solids.Clear()
            BCList.Clear()
            EMod.Groups.Remove(Me)
            ' The group is removed from the Paraview list only if it was listed there.
            If EMod.ParaviewVars.GroupList.Contains(Me) Then
                EMod.ParaviewVars.GroupList.Remove(Me)
            End If
        End Sub
        ''' <summary>
        ''' Deletes one named group. The flag arrives as a String and is converted to the Boolean
        ''' that Delete expects, so text such as "True" or "False" selects the mode.
        ''' </summary>
        Public Sub delete_group(ByVal grpName As String, ByVal deleteBCsAndGeometry As String)
            Dim grp As Group = GlbDefinition.User.getObjectFromList(grpName, EMod.Groups)
            ' The Delete call is wrapped in incMultiFuncLevel/decMultiFuncLevel, the same pair
            ' every multi-step command in this file uses around its inner work. The pair must stay
            ' balanced.
            GlbDefinition.User.incMultiFuncLevel()
            grp.Delete(deleteBCsAndGeometry)
            GlbDefinition.User.decMultiFuncLevel()
            ' The recorded command is rebuilt from the raw arguments. True is passed here and
            ' False to PrintComment, which keeps the command line and the status message apart.
            GlbDefinition.User.PrintCmd("grp.delete_group(" & grpName & ", " & deleteBCsAndGeometry & ")", True)
            GlbDefinition.User.PrintComment("Group <" & grpName & "> deleted successfully", False)
        End Sub
        ''' <summary>
        ''' RemoveEmptyEntries means repeated spaces in the name list give no empty names. "g1  g2"
        ''' deletes exactly g1 and g2.
        ''' </summary>
        Public Sub delete_groups(ByVal grpNameStr As String, ByVal deleteBCsAndGeometry As String)
            Dim grpNames() As String = grpNameStr.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            GlbDefinition.User.incMultiFuncLevel()
            For i As Integer = 0 To grpNames.Length - 1
                ' Each name is looked up just before its group is deleted, so earlier groups are
                ' already gone when a later lookup runs.
                Dim grp As Group = GlbDefinition.User.getObjectFromList(grpNames(i), EMod.Groups)
                grp.Delete(deleteBCsAndGeometry)
            Next
            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("grp.delete_groups(" & grpNameStr & ", " & deleteBCsAndGeometry & ")", True)
            GlbDefinition.User.PrintComment("Groups <" & grpNameStr & "> deleted successfully", False)
        End Sub
        ''' <summary>
        ''' Called on a new Group instance, which becomes the group. The member string is a run of
        ''' "[type name]" entries, for example "[convection c1][link L1][box s1]".
        ''' </summary>
        Public Sub create_group(ByVal grpName As String, ByVal memberListStr As String)
            ' An empty member list returns at once: nothing is registered and nothing is printed.
            If memberListStr = "" Then
                Exit Sub
            End If
            ' If the name is already taken, the call turns into adding members to the existing
            ' group, and this instance is never registered.
            If GlbDefinition.User.ObjectExistsInList(grpName, EMod.Groups) Then
                modify_group(grpName, memberListStr)
                Exit Sub
            End If
            ' The name is checked only when errorCheckName is set.
            If GlbDefinition.User.errorCheckName Then
                GlbDefinition.User.checkValidName(grpName)
            End If
            Name = grpName
            ' The group is registered before the members are parsed. An exception on a later entry
            ' leaves it in EMod.Groups with only the members already added.
            EMod.Groups.Add(Me)

            ' Parsing trace: "[convection c1][link L1]" loses its trailing "]" to become
            ' "[convection c1][link L1", splits on "]" into "[convection c1" and "[link L1", and
            ' each piece loses its leading "[" to become "convection c1" and "link L1".
            memberListStr = memberListStr.TrimEnd("]")
            Dim memberList() As String = memberListStr.Split("]")
            For i As Integer = 0 To memberList.Length - 1
                memberList(i) = memberList(i).TrimStart("[")
                ' An entry is used only if it splits into exactly two words, type and name. An
                ' entry with a name containing spaces, or with extra spaces, is skipped without
                ' notice.
                Dim member() As String = memberList(i).Split(" ")
                If member.Length = 2 Then
                    Dim memberName As String = member(1)
                    ' The type keyword ignores case. Each BC type is looked up by name in its own
                    ' EMod collection, and both sides of the link are recorded: the BC's GroupList
                    ' gets this group and BCList gets the BC.
                    Select Case member(0).ToLower()
                        Case "convection"
                            ' Item on these EMod collections takes the member name. A name that is
                            ' not present fails at this lookup before anything is linked.
                            Dim bc As BCConvection.Convection = EMod.BCConvections.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "current"
                            Dim bc As BCCurrent.Current = EMod.BCCurrents.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "heatedvolume"
                            Dim bc As BCHeatedVolume.HeatedVolume = EMod.BCHeatedVolumes.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "heatflux"
                            Dim bc As BCHeatFlux.HeatFlux = EMod.BCHeatFluxes.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "pointsource"
                            Dim bc As BCPointSource.PointSource = EMod.BCPointSources.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "porosity"
                            Dim bc As BCPorosity.Porosity = EMod.BCPorosities.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "radiation"
                            Dim bc As BCRadiation.Radiation = EMod.BCRadiations.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "resistance"
                            Dim bc As BCResist.Resistance = EMod.BCResistances.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "temperature"
                            Dim bc As BCTemp.Temperature = EMod.BCTemperatures.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "velocity"
                            Dim bc As BCVelocity.Velocity = EMod.BCVelocities.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "voltage"
                            Dim bc As BCVoltage.Voltage = EMod.BCVoltages.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        ' Links are stored under lk.Name, not under the name given in the entry.
                        Case "link"
                            Dim lk As GlbLink.Link = EMod.Links.Item(memberName)
                            lk.GroupList.Add(Me)
                            Links.Add(lk.Name, lk)
                        Case "node"
                            ' Nodes are found through getObjectFromList over EMod.Nodes instead of
                            ' a keyed Item lookup.
                            Dim nd As GlbLink.Node = GlbDefinition.User.getObjectFromList(memberName, EMod.Nodes)
                            nd.GroupList.Add(Me)
                            Nodes.Add(nd)
                        Case "heatexchanger"
                            Dim bc As BCHeatExchanger.HeatExchanger = EMod.BCHeatExchangers.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case "via"
                            ' Vias, like links, are keyed by their own Name in the group's
                            ' dictionary.
                            Dim vv As GlbVia.Via = EMod.Vias.Item(memberName)
                            vv.GroupList.Add(Me)
                            Vias.Add(vv.Name, vv)
                        Case "externalwire"
                            Dim bc As BCExternalWire.ExternalWire = EMod.BCExternalWires.Item(memberName)
                            bc.GroupList.Add(Me)
                            BCList.Add(bc)
                        Case Else
                            ' Any other keyword is accepted only if isSolidTypeName says it names
                            ' a solid type. The solid is then found by name. Every other keyword
                            ' raises an exception.
                            If isSolidTypeName(member(0)) Then
                                Dim sol As GlbGeom.Solid = EMod.Solid_GetByName(memberName)
                                sol.GroupList.Add(Me)
                                Solids.Add(sol)
                            Else
                                Throw New Exception("Case not implemented for " & member(0))
                            End If
                    End Select
                End If
            Next

            ' The command is echoed with the trimmed member string, so the trailing "]" is missing
            ' from the printed text.
            GlbDefinition.User.PrintCmd("grp.create_group(" & grpName & ", " & memberListStr & ")", True)
            GlbDefinition.User.PrintComment("Group <" & grpName & "> created successfully", False)
        End Sub
        ''' <summary>
        ''' Adds members to an existing group using the same "[type name]" syntax and the same
        ''' parsing as create_group. Works on the looked-up group rather than Me, so any instance
        ''' can call it. Members already in the group are skipped, which makes repeating an entry
        ''' harmless.
        ''' </summary>
        Public Sub modify_group(ByVal grpName As String, ByVal memberListStr As String)
            Dim grp As Group = GlbDefinition.User.getObjectFromList(grpName, EMod.Groups)

            ' Same parsing as create_group: trim the trailing "]", split on "]", trim each leading
            ' "[", and accept only two-word entries.
            memberListStr = memberListStr.TrimEnd("]")
            Dim memberList() As String = memberListStr.Split("]")
            For i As Integer = 0 To memberList.Length - 1
                memberList(i) = memberList(i).TrimStart("[")
                Dim member() As String = memberList(i).Split(" ")
                If member.Length = 2 Then
                    Dim memberName As String = member(1)
                    Select Case member(0).ToLower()
                        Case "convection"
                            Dim bc As BCConvection.Convection = EMod.BCConvections.Item(memberName)
                            ' The BC is linked in both directions only if it is not already in
                            ' BCList, so a second "[convection c1]" adds nothing.
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "current"
                            Dim bc As BCCurrent.Current = EMod.BCCurrents.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "heatedvolume"
                            Dim bc As BCHeatedVolume.HeatedVolume = EMod.BCHeatedVolumes.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "heatflux"
                            Dim bc As BCHeatFlux.HeatFlux = EMod.BCHeatFluxes.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "pointsource"
                            Dim bc As BCPointSource.PointSource = EMod.BCPointSources.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "porosity"
                            Dim bc As BCPorosity.Porosity = EMod.BCPorosities.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "radiation"
                            Dim bc As BCRadiation.Radiation = EMod.BCRadiations.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "resistance"
                            Dim bc As BCResist.Resistance = EMod.BCResistances.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "temperature"
                            Dim bc As BCTemp.Temperature = EMod.BCTemperatures.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "velocity"
                            Dim bc As BCVelocity.Velocity = EMod.BCVelocities.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "voltage"
                            Dim bc As BCVoltage.Voltage = EMod.BCVoltages.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "link"
                            ' For links the key check comes before the lookup, so a link already
                            ' in the group is not looked up again.
                            If Not grp.Links.ContainsKey(memberName) Then
                                Dim lk As GlbLink.Link = EMod.Links.Item(memberName)
                                lk.GroupList.Add(grp)
                                grp.Links.Add(lk.Name, lk)
                            End If
                        Case "node"
                            Dim nd As GlbLink.Node = GlbDefinition.User.getObjectFromList(memberName, EMod.Nodes)
                            If Not grp.Nodes.Contains(nd) Then
                                nd.GroupList.Add(grp)
                                grp.Nodes.Add(nd)
                            End If
                        Case "heatexchanger"
                            Dim bc As BCHeatExchanger.HeatExchanger = EMod.BCHeatExchangers.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case "via"
                            ' For vias the lookup comes before the key check, so the name must
                            ' exist in EMod.Vias even when the via is already a member.
                            Dim vv As GlbVia.Via = EMod.Vias.Item(memberName)
                            If Not grp.Vias.ContainsKey(memberName) Then
                                vv.GroupList.Add(grp)
                                grp.Vias.Add(vv.Name, vv)
                            End If
                        Case "externalwire"
                            Dim bc As BCExternalWire.ExternalWire = EMod.BCExternalWires.Item(memberName)
                            If Not grp.BCList.Contains(bc) Then
                                bc.GroupList.Add(grp)
                                grp.BCList.Add(bc)
                            End If
                        Case Else
                            ' Solids are checked by object identity in grp.Solids. An unknown type
                            ' keyword raises an exception, as in create_group.
                            If isSolidTypeName(member(0)) Then
                                Dim sol As GlbGeom.Solid = EMod.Solid_GetByName(memberName)
                                If Not grp.Solids.Contains(sol) Then
                                    sol.GroupList.Add(grp)
                                    grp.Solids.Add(sol)
                                End If
                            Else
                                Throw New Exception("Case not implemented for " & member(0))
                            End If
                    End Select
                End If
            Next

            ' As in create_group, the echoed member string has no trailing "]".
            GlbDefinition.User.PrintCmd("grp.modify_group(" & grpName & ", " & memberListStr & ")", True)
            GlbDefinition.User.PrintComment("Group <" & grpName & "> modified successfully", False)
        End Sub
        ''' <summary>
        ''' Moves or copies every member of each named group by dX_, dY_, dZ_ in coordinate frame
        ''' Coord_. Copies decides the mode: a count above zero copies the solids, zero moves them
        ''' in place. Copies is a String and is converted for the numeric comparison.
        ''' </summary>
        Public Sub move_groups(ByVal NamesStr As String, ByVal dX_ As String, ByVal dY_ As String, ByVal dZ_ As String, _
                     ByVal Coord_ As String, ByVal Copies As String, ByVal CopyBCs_ As String)
            GlbDefinition.User.incMultiFuncLevel()

            ' The frame is looked up once by name and shared by every group. The solid methods get
            ' the frame name, while the links, nodes and BCs get the CoordFrame object.
            Dim Coord As CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, EMod.CoordFrames)
            ' Splits on single spaces without removing empties. Two spaces in a row pass an empty
            ' name to getObjectFromList, unlike in delete_groups.
            Dim grpNames() As String = NamesStr.Split(" ")
            For i As Integer = 0 To grpNames.Length - 1
                Dim grp As Group = GlbDefinition.User.getObjectFromList(grpNames(i), EMod.Groups)
                If Copies > 0 Then
                    'copy solids
                    For Each sld As GlbGeom.Solid In grp.Solids
                        ' Each solid is copied with its own Overwrite setting and the caller's
                        ' CopyBCs_ flag. CopyBCs_ is not used by any other call in this method.
                        sld.Copy_Solid(dX_, dY_, dZ_, Copies, Coord_, sld.Overwrite, CopyBCs_, "", "")
                    Next
                Else
                    'move solids
                    For Each sld As GlbGeom.Solid In grp.Solids
                        sld.move(sld, dX_, dY_, dZ_, Coord_)
                    Next
                End If
                'move links
                For Each lk As GlbLink.Link In grp.Links.Values
                    ' Links, nodes and BCs always take the Copies count and choose between moving
                    ' and copying themselves, so there is no branch for them here.
                    lk.Move(Coord, Copies, dX_, dY_, dZ_, "", "")
                Next
                'move nodes
                For Each nd As GlbLink.Node In grp.Nodes
                    nd.Move(Coord, Copies, dX_, dY_, dZ_, "", "")
                Next

                'move BCs
                For Each bc As GlbBC.BC In grp.BCList
                    bc.Move(Coord, Copies, dX_, dY_, dZ_)
                Next
            Next
            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("grp.move_groups(" & NamesStr & ", " & dX_ & ", " & dY_ & ", " & dZ_ & ", " & Coord_ & ", " & Copies & ", " & CopyBCs_ & ")", True)
            GlbDefinition.User.PrintComment("Groups < " & NamesStr & " > moved successfully", False)
        End Sub
        ''' <summary>
        ''' Rotates each named group's members by Rotangle about the origin (xori, yori, zori) in
        ''' frame Coord_. idirect selects the rotation axis code passed to each member method, and
        ''' Copies gives the number of rotated copies.
        ''' </summary>
        Public Sub rotate_groups(ByVal NamesStr As String, ByVal xori As Single, ByVal yori As Single, ByVal zori As Single, _
                       ByVal Rotangle As Single, ByVal idirect As Byte, ByVal Copies As Integer, ByVal Coord_ As String)
            GlbDefinition.User.incMultiFuncLevel()

            Dim Coord As CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, EMod.CoordFrames)
            Dim grpNames() As String = NamesStr.Split(" ")
            For i As Integer = 0 To grpNames.Length - 1
                Dim grp As Group = GlbDefinition.User.getObjectFromList(grpNames(i), EMod.Groups)
                For Each sld As GlbGeom.Solid In grp.Solids
                    ' Solids are rotated with CopyBCs False. BCs in the group are handled by their
                    ' own Rotate below, not through the solid.
                    sld.Rotate_Solid(xori, yori, zori, Rotangle, idirect, Copies, Coord_, sld.Overwrite, False, "", "") 'CopyBCs false
                Next
                'rotate links
                For Each lk As GlbLink.Link In grp.Links.Values
                    ' Links, nodes and BCs get the same arguments, reordered to (frame, copies,
                    ' direction, origin, angle).
                    lk.Rotate(Coord, Copies, idirect, xori, yori, zori, Rotangle, "", "")
                Next
                'rotate nodes
                For Each nd As GlbLink.Node In grp.Nodes
                    nd.Rotate(Coord, Copies, idirect, xori, yori, zori, Rotangle, "", "")
                Next
                'rotate BCs
                For Each bc As GlbBC.BC In grp.BCList
                    bc.Rotate(Coord, Copies, idirect, xori, yori, zori, Rotangle)
                Next
            Next
            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("grp.rotate_groups(" & NamesStr & ", " & xori & ", " & yori & ", " & zori & ", " & Rotangle & ", " & idirect & ", " & Copies & ", " & Coord_ & ")", True)
            GlbDefinition.User.PrintComment("Groups < " & NamesStr & " > rotated successfully", False)
        End Sub
        ''' <summary>
        ''' Mirrors each named group's members about the plane at value mirV along direction iDirect
        ''' in frame Coord_. The Copies count goes to every member method.
        ''' </summary>
        Public Sub mirror_groups(ByVal NamesStr As String, ByVal mirV As Single, ByVal iDirect As String, _
                       ByVal Copies As String, ByVal Coord_ As String)
            GlbDefinition.User.incMultiFuncLevel()

            Dim Coord As CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, EMod.CoordFrames)
            Dim grpNames() As String = NamesStr.Split(" ")
            For i As Integer = 0 To grpNames.Length - 1
                Dim grp As Group = GlbDefinition.User.getObjectFromList(grpNames(i), EMod.Groups)
                For Each sld As GlbGeom.Solid In grp.Solids
                    ' As with rotation, CopyBCs is False for solids. Group BCs are mirrored by
                    ' their own Mirror call.
                    sld.Mirror_Solid(mirV, iDirect, Copies, Coord_, sld.Overwrite, False, "", "") 'copybcs false
                Next
                'mirror links
                For Each lk As GlbLink.Link In grp.Links.Values
                    lk.Mirror(Coord, Copies, iDirect, mirV, "", "")
                Next
                'mirror nodes
                For Each nd As GlbLink.Node In grp.Nodes
                    nd.Mirror(Coord, Copies, iDirect, mirV, "", "")
                Next
                'mirror BCs
                For Each bc As GlbBC.BC In grp.BCList
                    bc.Mirror(Coord, Copies, iDirect, mirV)
                Next
            Next
            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("grp.mirror_groups(" & NamesStr & ", " & mirV & ", " & iDirect & ", " & Copies & ", " & Coord_ & ")", True)
            GlbDefinition.User.PrintComment("Groups < " & NamesStr & " > mirrored successfully", False)
        End Sub
        ''' <summary>
        ''' Scales each named group's members in frame Coord_. Solids turn the Copies count into a
        ''' yes/no copy flag, while links, nodes and BCs receive the count itself.
        ''' </summary>
        Public Sub scale_groups(ByVal NamesStr As String, ByVal xScale As String, ByVal yScale As String, ByVal zScale As String, _
                      ByVal Copies As String, ByVal Coord_ As String)
            GlbDefinition.User.incMultiFuncLevel()

            Dim Coord As CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, EMod.CoordFrames)
            Dim CopyFlg As Boolean = False
            ' Any count above zero sets CopyFlg. For example, Copies "2" gives True and "0" gives
            ' False.
            If Copies > 0 Then
                CopyFlg = True
            End If
            Dim grpNames() As String = NamesStr.Split(" ")
            For i As Integer = 0 To grpNames.Length - 1
                Dim grp As Group = GlbDefinition.User.getObjectFromList(grpNames(i), EMod.Groups)
                'scale solids
                For Each sld As GlbGeom.Solid In grp.Solids
                    ' Solids get all three factors xScale, yScale and zScale, along with their own
                    ' Overwrite setting.
                    sld.Scale_Solid(xScale, yScale, zScale, CopyFlg, Coord_, sld.Overwrite, False, "", "") 'copybcs false
                Next
                'scale links
                For Each lk As GlbLink.Link In grp.Links.Values
                    ' Links, nodes and BCs get only xScale as their factor, together with the
                    ' frame and the copy count.
                    lk.Scale(Coord, Copies, xScale, "", "")
                Next
                'scale nodes
                For Each nd As GlbLink.Node In grp.Nodes
                    nd.Scale(Coord, Copies, xScale, "", "")
                Next
                'scale BCs
                For Each bc As GlbBC.BC In grp.BCList
                    bc.Scale(Coord, Copies, xScale)
                Next
            Next

            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("grp.scale_groups(" & NamesStr & ", " & xScale & ", " & yScale & ", " & zScale & ", " & Copies & ", " & Coord_ & ")", True)
            GlbDefinition.User.PrintComment("Groups < " & NamesStr & " > scaled successfully", False)
        End Sub
        ''' <summary>
        ''' A group shows as its Name wherever it is turned into text, including the string lookups
        ''' used above.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
End Module
