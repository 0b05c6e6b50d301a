' Holds the shared code for boundary conditions and sources: input checks, linking to and
' releasing the mesh key points that bound each BC, deletion from its owning collection and from
' the geometry that refers to it, and the hidden and include toggles. The check_ routines throw on
' the first bad value. Key points are shared, so remove_keypt drops a key from the mesh list only
' once no block, BC or user key still uses it. Include changes add or release key points through
' includeBC and unincludeBC, and then the model is remeshed.
Partial Module GlbBC

    Partial Public MustInherit Class BC
        Inherits GlbDefinition.EFlo_Object 'base class for all Boundary conditions and Sources

        ''' <summary>
        ''' Each key is shared with other objects through its BCs, Blocks and UserKeys lists. A
        ''' field can be Nothing when the BC has no key on that axis, and remove_keypt ignores such
        ''' fields.
        ''' </summary>
        Public X1Key As GlbKey.Key 'minimum x coordinate key point of the boundary condition
        Public Y1Key As GlbKey.Key 'minimum y coordinate key point of the boundary condition
        Public Z1Key As GlbKey.Key 'minimum z coordinate key point of the boundary condition
        Public X2Key As GlbKey.Key 'maximum x coordinate key point of the boundary condition
        Public Y2Key As GlbKey.Key 'maximum y coordinate key point of the boundary condition
        Public Z2Key As GlbKey.Key 'maximum z coordinate key point of the boundary condition

        Public Hidden As Boolean 'if true do not show on screen

        ''' <summary>
        ''' Releases all six key points and then forgets them. Because remove_keypt skips Nothing
        ''' keys, calling this a second time does nothing.
        ''' </summary>
        Public Sub ClearKeyPlanes()
            remove_keypt(X1Key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(X2Key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(Y1Key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Y2Key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Z1Key, EMod.MeshProperties.KeyPntsZ)
            remove_keypt(Z2Key, EMod.MeshProperties.KeyPntsZ)
            X1Key = Nothing
            X2Key = Nothing
            Y1Key = Nothing
            Y2Key = Nothing
            Z1Key = Nothing
            Z2Key = Nothing
        End Sub

        ''' <summary>
        ''' Throws on an empty name or on a Constant/Variable flag that is not exactly "0" or "1",
        ''' and only then passes the name to User.checkValidName. And binds tighter than Or, so the
        ''' test reads as "not numeric, or neither "0" nor "1"". For example, "1" passes, while "2"
        ''' and "01" both throw.
        ''' </summary>
        Protected Sub check_BC_parameters(ByVal Name As String, ByVal dataSW_ As String, ByVal Include As String)

            If Name = "" Then
                Throw New Exception("Name is empty")
            ElseIf Not IsNumeric(dataSW_) Or dataSW_ <> "0" And dataSW_ <> "1" Then
                Throw New Exception("Constant/Variable flag is invalid")
            ElseIf Not CBool(Include) And CBool(Include) Then
                Throw New Exception("Include in analysis flag is invalid")
            End If

            User.checkValidName(Name)
        End Sub

        ''' <summary>
        ''' Checks the strings in the fixed order X1, Y1, Z1, X2, Y2, Z2 and throws for the first
        ''' one that IsNumeric rejects, so only one bad value is reported per call.
        ''' </summary>
        Protected Sub check_XYZNumeric(ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String)
            If Not IsNumeric(X1_) Then
                Throw New Exception("X1 value is invalid")
            ElseIf Not IsNumeric(Y1_) Then
                Throw New Exception("Y1 value is invalid")
            ElseIf Not IsNumeric(Z1_) Then
                Throw New Exception("Z1 value is invalid")
            ElseIf Not IsNumeric(X2_) Then
                Throw New Exception("X2 value is invalid")
            ElseIf Not IsNumeric(Y2_) Then
                Throw New Exception("Y2 value is invalid")
            ElseIf Not IsNumeric(Z2_) Then
                Throw New Exception("Z2 value is invalid")
            End If
        End Sub

        ''' <summary>
        ''' For a plane facing along one axis, the pair on that axis must coincide and the other two
        ''' pairs must span at least the model tolerance. A true result from
        ''' isAtLeastAsBigAsTolerance is treated as the pair being apart. Example: Direction Zpos,
        ''' with Z1 = Z2 = 5, X from 0 to 2 and Y from 0 to 3, passes. Setting Y2 to 0 throws the Y
        ''' message instead.
        ''' </summary>
        Protected Sub check_XYZPlanar(ByVal X1_ As Double, ByVal Y1_ As Double, ByVal Z1_ As Double, _
                                        ByVal X2_ As Double, ByVal Y2_ As Double, ByVal Z2_ As Double, ByVal Direction_ As GlbGeom.PlnDirEnum)
            Select Case Direction_
                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                    If User.isAtLeastAsBigAsTolerance(X1_, X2_, 0) Then
                        Throw New Exception("X Values must be equal")
                    ElseIf Not User.isAtLeastAsBigAsTolerance(Y1_, Y2_, 0) Then
                        Throw New Exception("Y Values cannot be within model tolerance < " & EMod.Tolerance & " >")
                    ElseIf Not User.isAtLeastAsBigAsTolerance(Z1_, Z2_, 0) Then
                        Throw New Exception("Z Values cannot be within model tolerance < " & EMod.Tolerance & " >")
                    End If
                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    If User.isAtLeastAsBigAsTolerance(Y1_, Y2_, 0) Then
                        Throw New Exception("Y Values must be equal")
                    ElseIf Not User.isAtLeastAsBigAsTolerance(X1_, X2_, 0) Then
                        Throw New Exception("X Values cannot be within model tolerance < " & EMod.Tolerance & " >")
                    ElseIf Not User.isAtLeastAsBigAsTolerance(Z1_, Z2_, 0) Then
                        Throw New Exception("Z Values cannot be within model tolerance < " & EMod.Tolerance & " >")
                    End If
                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    If User.isAtLeastAsBigAsTolerance(Z1_, Z2_, 0) Then
                        Throw New Exception("Z Values must be equal")
                    ElseIf Not User.isAtLeastAsBigAsTolerance(X1_, X2_, 0) Then
                        Throw New Exception("X Values cannot be within model tolerance < " & EMod.Tolerance & " >")
                    ElseIf Not User.isAtLeastAsBigAsTolerance(Y1_, Y2_, 0) Then
                        Throw New Exception("Y Values cannot be within model tolerance < " & EMod.Tolerance & " >")
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Block form of the same test: every axis must span at least the tolerance, checked X,
        ''' then Y, then Z.
        ''' </summary>
        Protected Sub check_XYZBlock(ByVal X1_ As Double, ByVal Y1_ As Double, ByVal Z1_ As Double, _
                            ByVal X2_ As Double, ByVal Y2_ As Double, ByVal Z2_ As Double)
            If Not User.isAtLeastAsBigAsTolerance(X1_, X2_, 0) Then
                Throw New Exception("X Values cannot be within model tolerance < " & EMod.Tolerance & " >")
            ElseIf Not User.isAtLeastAsBigAsTolerance(Y1_, Y2_, 0) Then
                Throw New Exception("Y Values cannot be within model tolerance < " & EMod.Tolerance & " >")
            ElseIf Not User.isAtLeastAsBigAsTolerance(Z1_, Z2_, 0) Then
                Throw New Exception("Z Values cannot be within model tolerance < " & EMod.Tolerance & " >")
            End If
        End Sub

        ''' <summary>
        ''' Accepts a coordinate up to one tolerance outside the first and last key values on its
        ''' axis. Example with FirstXkeyVal 0, LastXkeyVal 10 and tolerance 0.001: X1 = -0.0005
        ''' passes, since -0.0005 + 0.001 is above 0, while X1 = -0.002 throws.
        ''' </summary>
        Protected Sub check_XYZinModelBounds(ByVal X1_ As Double, ByVal Y1_ As Double, ByVal Z1_ As Double, _
                                    ByVal X2_ As Double, ByVal Y2_ As Double, ByVal Z2_ As Double)
            Dim offset As Double = EMod.Tolerance
            If X1_ + offset < EMod.FirstXkeyVal Or X1_ - offset > EMod.LastXkeyVal Or X2_ + offset < EMod.FirstXkeyVal Or X2_ - offset > EMod.LastXkeyVal Then
                Throw New Exception("BC outside bounds of geometry")
            ElseIf Y1_ + offset < EMod.FirstYkeyVal Or Y1_ - offset > EMod.LastYkeyVal Or Y2_ + offset < EMod.FirstYkeyVal Or Y2_ - offset > EMod.LastYkeyVal Then
                Throw New Exception("BC outside bounds of geometry")
            ElseIf Z1_ + offset < EMod.FirstZkeyVal Or Z1_ - offset > EMod.LastZkeyVal Or Z2_ + offset < EMod.FirstZkeyVal Or Z2_ - offset > EMod.LastZkeyVal Then
                Throw New Exception("BC outside bounds of geometry")
            End If
        End Sub

        ''' <summary>
        ''' Dispatches on the runtime type to that type's delete routine, passing this BC's Name.
        ''' The first TypeOf match wins, so a derived type must be listed before its base. An
        ''' unlisted subtype throws with its type name.
        ''' </summary>
        Public Sub Delete()
            If TypeOf Me Is BCConvection.Convection Then
                CType(Me, BCConvection.Convection).delete_convection(Name)
            ElseIf TypeOf Me Is BCCurrent.Current Then
                CType(Me, BCCurrent.Current).delete_Current(Name)
            ElseIf TypeOf Me Is BCHeatedVolume.HeatedVolume Then
                CType(Me, BCHeatedVolume.HeatedVolume).delete_HeatedVolume(Name)
            ElseIf TypeOf Me Is BCHeatFlux.HeatFlux Then
                CType(Me, BCHeatFlux.HeatFlux).delete_heatflux(Name)
            ElseIf TypeOf Me Is BCPointSource.PointSource Then
                CType(Me, BCPointSource.PointSource).delete_PointSource(Name)
            ElseIf TypeOf Me Is BCRadiation.Radiation Then
                CType(Me, BCRadiation.Radiation).delete_radiation(Name)
            ElseIf TypeOf Me Is BCResist.Resistance Then
                CType(Me, BCResist.Resistance).delete_resistance(Name)
            ElseIf TypeOf Me Is BCVelocity.Velocity Then
                CType(Me, BCVelocity.Velocity).delete_Velocity(Name)
            ElseIf TypeOf Me Is BCVoltage.Voltage Then
                CType(Me, BCVoltage.Voltage).delete_Voltage(Name)
            ElseIf TypeOf Me Is BCTemp.Temperature Then
                CType(Me, BCTemp.Temperature).delete_temperature(Name)
            ElseIf TypeOf Me Is BCHeatExchanger.HeatExchanger Then
                CType(Me, BCHeatExchanger.HeatExchanger).delete_heatexchanger(Name)
            ElseIf TypeOf Me Is BCFan.Fan Then
                CType(Me, BCFan.Fan).delete_fan(Name)
            ElseIf TypeOf Me Is BCVent.Vent Then
                CType(Me, BCVent.Vent).delete_vent(Name)
            ElseIf TypeOf Me Is BCResistSolid.SolidResistance Then
                CType(Me, BCResistSolid.SolidResistance).delete_solidresistance(Name)
            ElseIf TypeOf Me Is BCExternalWire.ExternalWire Then
                CType(Me, BCExternalWire.ExternalWire).delete_ExternalWire(Name)
            Else
                Throw New Exception("BC Type " & Me.GetType().Name & " not found")
            End If
        End Sub

        ''' <summary>
        ''' The collection is late bound and must provide Item and Remove by name. The key points
        ''' are released through item rather than Me, so that item is the one removed from each
        ''' key's BCs. Only the first matching TypeOf branch runs, so the order of the tests decides
        ''' which geometry lists are cleaned.
        ''' </summary>
        Public Sub Delete(ByVal Name As String, ByRef list As Object)
            Dim item As BC = list.Item(Name)
            list.Remove(Name)

            item.remove_keypt(item.X1Key, EMod.MeshProperties.KeyPntsX)
            item.remove_keypt(item.X2Key, EMod.MeshProperties.KeyPntsX)
            item.remove_keypt(item.Y1Key, EMod.MeshProperties.KeyPntsY)
            item.remove_keypt(item.Y2Key, EMod.MeshProperties.KeyPntsY)
            item.remove_keypt(item.Z1Key, EMod.MeshProperties.KeyPntsZ)
            item.remove_keypt(item.Z2Key, EMod.MeshProperties.KeyPntsZ)

            ' Each link is two-way, so the BC is taken out of every block's and surface's BCList
            ' before its own lists are cleared.
            If TypeOf item Is BCwRegion Then
                For Each bl As GlbBlk.Block In CType(item, BCwRegion).Blocks
                    bl.BCList.Remove(item)
                Next
                CType(item, BCwRegion).Blocks.Clear()

                For Each surface As GlbSurface.Surface In CType(item, BCwRegion).TSurfaces
                    surface.BCList.Remove(item)
                Next
                CType(item, BCwRegion).TSurfaces.Clear()
            ElseIf TypeOf item Is BCwPtSurfBlk Then
                With CType(item, BCwPtSurfBlk)
                    For Each solid As GlbGeom.Solid In .Solids
                        solid.BCList.Remove(item)
                    Next
                    .Solids.Clear()

                    For Each bl As GlbBlk.Block In .Blocks
                        bl.BCList.Remove(item)
                    Next
                    .Blocks.Clear()

                    For Each surface As GlbSurface.Surface In .Surfaces
                        surface.BCList.Remove(item)
                    Next
                    .Surfaces.Clear()

                End With
            ElseIf TypeOf item Is BCwSurfs Then

                For Each surface As GlbSurface.Surface In CType(item, BCwSurfs).TSurfaces
                    surface.BCList.Remove(item)
                Next
                ' A convection whose TambSW is 2 is also registered with TNode, so that link is
                ' broken as well. Other TambSW values leave TNode untouched.
                If TypeOf item Is BCConvection.Convection Then
                    With CType(item, BCConvection.Convection)
                        If .TambSW = 2 Then
                            .TNode.BCs.Remove(item)
                            .TNode = Nothing
                        End If
                    End With
                End If

                CType(item, BCwSurfs).TSurfaces.Clear()
            ElseIf TypeOf item Is BCwBlocks Then
                For Each bl As GlbBlk.Block In CType(item, BCwBlocks).Blocks
                    bl.BCList.Remove(item)
                Next
                CType(item, BCwBlocks).Blocks.Clear()

                ' Only a point source with PlaneSW 2 has its nodes released here.
                If TypeOf item Is BCPointSource.PointSource Then
                    With CType(item, BCPointSource.PointSource)
                        If .PlaneSW = 2 Then
                            .ClearNodes()
                        End If
                    End With
                End If

            ElseIf TypeOf item Is BCwSolsBlks Then
                ' blnBlocks selects which list holds the links, so only that list is walked and
                ' cleared.
                If CType(item, BCwSolsBlks).blnBlocks Then 'item has blocks
                    For Each bl As GlbBlk.Block In CType(item, BCwSolsBlks).Blocks
                        bl.BCList.Remove(item)
                    Next
                    CType(item, BCwSolsBlks).Blocks.Clear()
                Else
                    For Each solid As GlbGeom.Solid In CType(item, BCwSolsBlks).Solids
                        solid.BCList.Remove(item)
                    Next
                    CType(item, BCwSolsBlks).Solids.Clear()
                End If
            ElseIf TypeOf item Is BCResistSolid.SolidResistance Then
                For Each solid As GlbGeom.Solid In CType(item, BCResistSolid.SolidResistance).solids
                    solid.BCList.Remove(item)
                Next
                CType(item, BCResistSolid.SolidResistance).solids.Clear()
            End If

            For Each grp As GlbGroup.Group In item.GroupList
                grp.BCList.Remove(item)
            Next
            GroupList.Clear()
        End Sub

        ''' <summary>
        ''' Detaches Me from one key, and drops the key from the axis list only when no block, BC or
        ''' user key still uses it. The caller's field is not changed here, so callers set it to
        ''' Nothing themselves when it should be forgotten.
        ''' </summary>
        Protected Sub remove_keypt(ByRef ky_ As GlbKey.Key, ByRef list As List(Of GlbKey.Key))
            If ky_ Is Nothing Then Exit Sub
            ky_.BCs.Remove(Me)
            If ky_.Blocks.Count = 0 And ky_.BCs.Count = 0 And ky_.UserKeys.Count = 0 Then
                list.Remove(ky_)
            End If
        End Sub

        ''' <summary>
        ''' Sets Hidden from the text by implicit conversion and logs the change. Unlike the include
        ''' change, it records no undo entry and does not remesh.
        ''' </summary>
        Public Sub modify_BC_hidden(ByVal name_ As String, ByVal hidden_ As String, ByVal typeStr_ As String)
            Dim BCitem As BC = User.getBCOfType(name_, typeStr_)
            BCitem.Hidden = hidden_

            User.PrintCmd(typeStr_ + ".modify_BC_hidden(" + name_ + ", " + hidden_ + ", " + typeStr_ + ")", True)
            User.PrintComment(typeStr_ + " < " + name_ + " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Expects text such as "[Convection c1][Fan f2]". The trailing "]" is trimmed, the text is
        ''' split on "]", and each piece loses its leading "[" and is split on spaces, giving
        ''' Convection with name c1, then Fan with name f2. Only the first word after the type is
        ''' used as the name. A failing entry is printed and the loop carries on with the rest.
        ''' </summary>
        Public Sub modify_BCs_hidden(ByVal typeNameStr_ As String, ByVal hidden_ As String)
            typeNameStr_ = typeNameStr_.TrimEnd("]")
            Dim splitArr() As String = typeNameStr_.Split("]")
            Dim typeStr As String, XRange() As String

            ' incMultiFuncLevel and decMultiFuncLevel stay paired because errors are caught per
            ' entry inside the loop, so the decrement is always reached.
            User.incMultiFuncLevel()
            For i As Integer = 0 To splitArr.Length - 1
                Try
                    splitArr(i) = splitArr(i).TrimStart("[")
                    XRange = splitArr(i).Split(" ")
                    typeStr = XRange(0)
                    Dim BCitem As BC = User.getBCOfType(XRange(1), typeStr)
                    BCitem.Hidden = hidden_
                Catch ex As Exception
                    User.PrintErr(ex, True, "")
                End Try
            Next
            User.decMultiFuncLevel()
            User.PrintCmd("current.modify_BCs_hidden(" + typeNameStr_ + ", " + hidden_ + ")", True)
            User.PrintComment("BCs < " + typeNameStr_ + " > modified successfully", False)
        End Sub

        Public Sub modify_BC_include(ByVal name_ As String, ByVal include_ As String, ByVal typeStr_ As String)
            Dim BCitem As BC = User.getBCOfType(name_, typeStr_)

            ' The undo command is built before the change, so it carries the old Include value.
            Dim undoStr As String = typeStr_ & ".modify_BC_include(" & name_ & ", " & BCitem.Include & ", " & typeStr_ & ")"

            ' An unchanged flag means no key-point work, no remesh and nothing logged.
            If include_ = BCitem.Include Then Exit Sub

            BCitem.Include = include_

            ' Key points are added or released before mesh() runs, so the remesh sees the updated
            ' key lists.
            If BCitem.Include Then
                BCitem.includeBC()
            Else
                BCitem.unincludeBC()
            End If

            EMod.MeshProperties.mesh()

            User.PrintUndoRedo(undoStr)
            User.PrintCmd(typeStr_ + ".modify_BC_include(" + name_ + ", " + include_ + ", " + typeStr_ + ")", True)
            User.PrintComment(typeStr_ + " < " + name_ + " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Uses the same entry format and per-entry error handling as modify_BCs_hidden. Unchanged
        ''' entries are skipped, the mesh is rebuilt once after the whole loop, and no undo entry is
        ''' recorded.
        ''' </summary>
        Public Sub modify_BCs_include(ByVal typeNameStr_ As String, ByVal include_ As String)
            typeNameStr_ = typeNameStr_.TrimEnd("]")
            Dim splitArr() As String = typeNameStr_.Split("]")
            Dim typeStr As String, XRange() As String

            User.incMultiFuncLevel()
            For i As Integer = 0 To splitArr.Length - 1
                Try
                    splitArr(i) = splitArr(i).TrimStart("[")
                    XRange = splitArr(i).Split(" ")
                    typeStr = XRange(0)
                    Dim BCitem As BC = User.getBCOfType(XRange(1), typeStr)

                    If include_ = BCitem.Include Then Continue For
                    BCitem.Include = include_

                    If BCitem.Include Then
                        BCitem.includeBC()
                    Else
                        BCitem.unincludeBC()
                    End If
                Catch ex As Exception
                    User.PrintErr(ex, True, "")
                End Try
            Next
            User.decMultiFuncLevel()

            EMod.MeshProperties.mesh()

            User.PrintCmd("current.modify_BCs_include(" + typeNameStr_ + ", " + include_ + ")", True)
            User.PrintComment("BCs < " + typeNameStr_ + " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Solid resistances are skipped. A point-placed BC other than a point source or fan has
        ''' its key fields reset, and each key is then rebuilt by setKeyLocation from the user
        ''' coordinate on the matching axis list, not from any key it held before. Any other BC is
        ''' left unchanged.
        ''' </summary>
        Public Sub includeBC()
            If TypeOf Me Is BCResistSolid.SolidResistance Then Exit Sub

            If PlaneSW = EFType.Point AndAlso Not TypeOf Me Is BCPointSource.PointSource AndAlso Not TypeOf Me Is BCFan.Fan Then
                'create keypts
                Dim X1_ As Double = X1user
                Dim X2_ As Double = X2user
                Dim Y1_ As Double = Y1user
                Dim Y2_ As Double = Y2user
                Dim Z1_ As Double = Z1user
                Dim Z2_ As Double = Z2user

                X1Key = Nothing : X2Key = Nothing : Y1Key = Nothing : Y2Key = Nothing : Z1Key = Nothing : Z2Key = Nothing

                setKeyLocation(EMod.MeshProperties.KeyPntsX, X1Key, X1_)
                setKeyLocation(EMod.MeshProperties.KeyPntsX, X2Key, X2_)
                setKeyLocation(EMod.MeshProperties.KeyPntsY, Y1Key, Y1_)
                setKeyLocation(EMod.MeshProperties.KeyPntsY, Y2Key, Y2_)
                setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z1Key, Z1_)
                setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z2Key, Z2_)

            ElseIf TypeOf Me Is BCFan.Fan AndAlso PlaneSW = EFType.Point Then
                'create keypts
                Dim X1_ As Double = X1user
                Dim X2_ As Double = X2user
                Dim Y1_ As Double = Y1user
                Dim Y2_ As Double = Y2user
                Dim Z1_ As Double = Z1user
                Dim Z2_ As Double = Z2user

                X1Key = Nothing : X2Key = Nothing : Y1Key = Nothing : Y2Key = Nothing : Z1Key = Nothing : Z2Key = Nothing

                ' A non-circular fan gets keys on all three axes, while a circular fan gets keys
                ' only on the axis its Direction names, with a zero Direction handled like Xpos.
                ' Example: a circular fan with Direction Zpos sets only Z1Key and Z2Key and leaves
                ' the X and Y keys Nothing.
                With CType(Me, BCFan.Fan)
                    If Not .blnCircular OrElse .Direction = CType(0, GlbGeom.PlnDirEnum) OrElse .Direction = GlbGeom.PlnDirEnum.Xpos Then
                        setKeyLocation(EMod.MeshProperties.KeyPntsX, X1Key, X1_)
                        setKeyLocation(EMod.MeshProperties.KeyPntsX, X2Key, X2_)
                    End If

                    If Not .blnCircular OrElse .Direction = GlbGeom.PlnDirEnum.Yneg OrElse .Direction = GlbGeom.PlnDirEnum.Ypos Then
                        setKeyLocation(EMod.MeshProperties.KeyPntsY, Y1Key, Y1_)
                        setKeyLocation(EMod.MeshProperties.KeyPntsY, Y2Key, Y2_)
                    End If

                    If Not .blnCircular OrElse .Direction = GlbGeom.PlnDirEnum.Zneg OrElse .Direction = GlbGeom.PlnDirEnum.Zpos Then
                        setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z1Key, Z1_)
                        setKeyLocation(EMod.MeshProperties.KeyPntsZ, Z2Key, Z2_)
                    End If
                End With
            End If
        End Sub

        ''' <summary>
        ''' For point-placed BCs other than point sources and fans, each shared key is swapped for a
        ''' fresh Key holding only the same XK. The BC thus keeps its coordinates without appearing
        ''' in the mesh key lists. Every key field must be set on entry, because its XK is read.
        ''' Fans lose all their keys through remove_keypts.
        ''' </summary>
        Public Sub unincludeBC()
            If TypeOf Me Is BCResistSolid.SolidResistance Then Exit Sub

            If PlaneSW = EFType.Point AndAlso Not TypeOf Me Is BCPointSource.PointSource AndAlso Not TypeOf Me Is BCFan.Fan Then
                'create key packets
                Dim X1_ As GlbKey.Key = New GlbKey.Key() : X1_.XK = X1Key.XK
                remove_keypt(X1Key, EMod.MeshProperties.KeyPntsX) : X1Key = X1_

                Dim X2_ As GlbKey.Key = New GlbKey.Key() : X2_.XK = X2Key.XK
                remove_keypt(X2Key, EMod.MeshProperties.KeyPntsX) : X2Key = X2_

                Dim Y1_ As GlbKey.Key = New GlbKey.Key() : Y1_.XK = Y1Key.XK
                remove_keypt(Y1Key, EMod.MeshProperties.KeyPntsY) : Y1Key = Y1_

                Dim Y2_ As GlbKey.Key = New GlbKey.Key() : Y2_.XK = Y2Key.XK
                remove_keypt(Y2Key, EMod.MeshProperties.KeyPntsY) : Y2Key = Y2_

                Dim Z1_ As GlbKey.Key = New GlbKey.Key() : Z1_.XK = Z1Key.XK
                remove_keypt(Z1Key, EMod.MeshProperties.KeyPntsZ) : Z1Key = Z1_

                Dim Z2_ As GlbKey.Key = New GlbKey.Key() : Z2_.XK = Z2Key.XK
                remove_keypt(Z2Key, EMod.MeshProperties.KeyPntsZ) : Z2Key = Z2_
            ElseIf TypeOf Me Is BCFan.Fan Then
                remove_keypts()
            End If
        End Sub

        ''' <summary>
        ''' Releases the keys in the same way as ClearKeyPlanes. unincludeBC calls this for fans,
        ''' and includeBC later rebuilds the keys from the user coordinates.
        ''' </summary>
        Public Sub remove_keypts()
            remove_keypt(X1Key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(X2Key, EMod.MeshProperties.KeyPntsX)
            remove_keypt(Y1Key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Y2Key, EMod.MeshProperties.KeyPntsY)
            remove_keypt(Z1Key, EMod.MeshProperties.KeyPntsZ)
            remove_keypt(Z2Key, EMod.MeshProperties.KeyPntsZ)
            X1Key = Nothing
            X2Key = Nothing
            Y1Key = Nothing
            Y2Key = Nothing
            Z1Key = Nothing
            Z2Key = Nothing
        End Sub

    End Class

End Module
