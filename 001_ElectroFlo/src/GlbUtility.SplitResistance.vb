' Replaces one named resistance boundary condition with several resistances that carry the same
' settings, then deletes the original. Two flags pick the split: one resistance per surface, one
' per group of solids, or one per solid. In the group and solid splits, bytSol can further divide
' each set of faces by axis. Faces are matched to a group or solid by walking the six faces of
' each block and checking whether the face's BCList holds the original resistance, and a face
' shared by several groups or solids goes to the first one reached. Each new resistance is built
' by create_resistance from a space-separated surface string and the original's data, and the work
' is bracketed by incMultiFuncLevel and decMultiFuncLevel before the call is echoed.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbModel

Partial Module GlbUtility
#Region "Utility Class"
    Partial Public Class Utility

#Region "Transform Functions-Function"

        ''' <summary>
        ''' blnEach is tested first and defaults to True, so the group split runs only with blnEach
        ''' False and blnGroup True, and the per-solid split only when both are False. bytSol
        ''' matters only for the group and solid splits: 0 keeps each set of faces whole, 1 makes
        ''' separate X, Y and Z resistances, and 2, 3 and 4 make an X, Y or Z part plus one part for
        ''' all remaining faces. Nothing is split unless the resistance's PlaneSW is 0.
        ''' </summary>
        Public Sub splitres(ByVal Name_ As String, Optional ByVal blnEach As Boolean = True, Optional ByVal blnGroup As Boolean = False, Optional ByVal bytSol As Byte = 0)
            ' The check runs before incMultiFuncLevel, so an unknown name throws with the level
            ' untouched and the model unchanged.
            If CMod.BCResistances.ContainsKey(Name_) = False Then Throw New Exception("Resistance < " & Name_ & " > does not exist in this model")
            '***Option 0--
            User.incMultiFuncLevel()
            ' objRes_ is the source of every copied setting and also the object searched for in
            ' each face's BCList below.
            Dim objRes_ As BCResist.Resistance = CMod.BCResistances(Name_)
            ' With a nonzero PlaneSW every branch is skipped: the original stays, yet the level
            ' calls, the command echo and the success message at the end still run.
            If objRes_.PlaneSW = 0 Then
                If blnEach Then
                    Dim objRes As BCResist.Resistance
                    ' Each entry of TSurfaces gets its own resistance whose surface string is that
                    ' single surface, so a resistance on three surfaces becomes three resistances,
                    ' each named from the prefix Name_ & "_".
                    For Each objSurf In objRes_.TSurfaces
                        objRes = New BCResist.Resistance
                        ' The seven zeros are passed as they stand; every other argument comes
                        ' from objRes_, with its default value turned into a function or table
                        ' string by getFunTabStr. The index is asked for anew for each copy,
                        ' against CMod.BCResistances.
                        objRes.create_resistance(Name_ & "_" & User.getNextNameIndexDict(Name_ & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, objSurf.ToString, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                    Next
                    ' Delete comes only after all copies are built, because each create_resistance
                    ' call reads its settings from objRes_.
                    objRes_.Delete()
                ElseIf blnGroup Then
                    '***Get list of all surfaces associated with volumes
                    Dim bcSurfs As New List(Of GlbSurface.Surface) '***All surfaces associated with volumes in groups
                    ' gSurfs keeps one face list per group name, while bcSurfs holds every face
                    ' already placed in any group, so a face reached through two groups stays only
                    ' in the first.
                    Dim gSurfs As New Dictionary(Of String, List(Of GlbSurface.Surface)) '***Dictionary of all surfaces associated with volumes in groups

                    ' Groups are walked in CMod.Groups order, then their solids, the blocks in
                    ' each solid's Components and faces 1 to 6 of each block; this order decides
                    ' which group claims a shared face.
                    For Each objGroup As GlbGroup.Group In CMod.Groups
                        For Each objSolid As GlbGeom.Solid In objGroup.Solids
                            For Each objBlk As GlbBlk.Block In objSolid.Components.Values
                                For i As Integer = 1 To 6
                                    Dim objSurf As GlbSurface.Surface = objBlk.BSurfaces_array(i)
                                    ' Both tests are needed: the first keeps a face from being
                                    ' placed twice, the second keeps only faces that carry this
                                    ' resistance.
                                    If Not bcSurfs.Contains(objSurf) Then
                                        If objSurf.BCList.Contains(objRes_) Then
                                            Dim bcSurfs_ As List(Of GlbSurface.Surface)
                                            ' A group's list is made on its first matching face,
                                            ' so each list in gSurfs holds at least one face and a
                                            ' group without such faces gets no entry.
                                            If gSurfs.ContainsKey(objGroup.Name) Then
                                                bcSurfs_ = gSurfs(objGroup.Name)
                                            Else
                                                Dim blist As New List(Of GlbSurface.Surface)
                                                gSurfs.Add(objGroup.Name, blist)
                                                bcSurfs_ = blist
                                            End If
                                            ' The face is added to both lists together, which
                                            ' keeps bcSurfs equal to the union of all group lists.
                                            bcSurfs_.Add(objSurf)
                                            bcSurfs.Add(objSurf)
                                        End If
                                    End If
                                Next
                            Next
                        Next
                    Next
                    '***Get list of all surfaces not in a group
                    Dim nonGSurfs As New List(Of GlbSurface.Surface) '***List of surfaces that are not in a group
                    For Each objSurf As GlbSurface.Surface In objRes_.TSurfaces
                        ' Surfaces of the resistance that no group reached are collected here.
                        ' With bytSol 0 they get one extra resistance of their own; otherwise they
                        ' are split like one more group.
                        If Not bcSurfs.Contains(objSurf) Then nonGSurfs.Add(objSurf)
                    Next
                    ' A new GUID string is the key, so this extra list cannot take the place of a
                    ' group's entry in gSurfs. With bytSol 0 the list stays out of gSurfs and is
                    ' turned into its own resistance after the group loop.
                    If bytSol <> 0 AndAlso nonGSurfs.Count > 0 Then gSurfs.Add(Guid.NewGuid().ToString(), nonGSurfs)
                    '***Create new surfaces

                    If bytSol = 0 Then
                        ' bytSol 0 makes one resistance per group holding all its faces; faces
                        ' whose ToString values are A and B give the surface string "A B " with a
                        ' trailing space.
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                sStr &= objSurf_.ToString & " "
                            Next
                            Dim objRes As New BCResist.Resistance
                            objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                        Next
                        ' The faces no group reached become one more resistance, made after all
                        ' group resistances.
                        If nonGSurfs.Count > 0 Then
                            '***Handle alone surfs
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In nonGSurfs
                                sStr &= objSurf_.ToString & " "
                            Next
                            Dim objRes As New BCResist.Resistance
                            objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                        End If
                    ElseIf bytSol = 1 Then
                        '***X
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            ' bytSol 1 makes three passes over gSurfs, one per axis, and all X
                            ' resistances are made before any Y one. Two groups that each have X
                            ' and Y faces give four resistances in the order group 1 X, group 2 X,
                            ' group 1 Y, group 2 Y.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                ' X1 and X2 both count as X, so the faces on both sides of a block
                                ' along that axis share one resistance.
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.X1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.X2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            ' A group with no face on this axis leaves the string empty and gets
                            ' no resistance for it.
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Y
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                ' The Y pass repeats the X pass with Y1 and Y2.
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Y1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Z
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                ' The Z pass repeats it with Z1 and Z2; a group without Z faces is
                                ' skipped here as well.
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Z1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Z2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    ElseIf bytSol = 2 Then
                        '***X_r 
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            ' bytSol 2 divides each group into its X faces and all other faces, in
                            ' two passes: first every X part, then every remaining part. A group
                            ' with X1, Y2 and Z1 faces gives one resistance holding the X1 face
                            ' and one holding the Y2 and Z1 faces.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.X1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.X2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***X_z
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                ' The negated test takes every direction other than X1 and X2, so
                                ' Y and Z faces end up in one resistance.
                                If Not (objSurf_.Direction = GlbGeom.SurfDirEnum.X1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.X2) Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            ' A group made only of X faces leaves this string empty and gets just
                            ' its X resistance.
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    ElseIf bytSol = 3 Then
                        '***Y_r
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            ' bytSol 3 works like bytSol 2 with Y as the axis taken apart from the
                            ' rest.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Y1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Y_z
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                ' Here the X and Z faces of a group are the ones kept together.
                                If Not (objSurf_.Direction = GlbGeom.SurfDirEnum.Y1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Y2) Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    ElseIf bytSol = 4 Then
                        '***Z_r
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            ' bytSol 4 works like bytSol 2 with Z as the axis taken apart; in the
                            ' group split both parts keep the plain Name & "_" prefix.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Z1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Z2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Z_z
                        For Each objSurfs As List(Of GlbSurface.Surface) In gSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                ' X and Y faces of a group go together in this second part.
                                If Not (objSurf_.Direction = GlbGeom.SurfDirEnum.Z1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Z2) Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    End If
                    ' As in the per-surface split, the original is removed only after all new
                    ' resistances are made from its settings.
                    objRes_.Delete()
                Else
                    '***Get dictionary of all surfaces associated with each solid
                    Dim sSurfs As New Dictionary(Of String, List(Of GlbSurface.Surface)) '***Dictionary of all surfaces associated with each solid
                    ' The per-solid split uses the same face walk as the group split, but over
                    ' CMod.Solids and keyed by solid name, and sAllSurfs gives a shared face to
                    ' the first solid that reaches it.
                    Dim sAllSurfs As New List(Of GlbSurface.Surface) '***All surfaces already assigned to a solid
                    ' Only faces reached through a solid's blocks are collected; unlike the group
                    ' split, faces of the resistance that no solid reaches get no list, so no new
                    ' resistance covers them.
                    For Each objSolid In CMod.Solids
                        For Each objBlk As GlbBlk.Block In objSolid.Components.Values
                            For i As Integer = 1 To 6
                                Dim objSurf As GlbSurface.Surface = objBlk.BSurfaces_array(i)
                                ' The BCList test comes first here and the duplicate test second;
                                ' the outcome is the same as in the group walk.
                                If objSurf.BCList.Contains(objRes_) AndAlso Not sAllSurfs.Contains(objSurf) Then
                                    Dim sSurfs_ As List(Of GlbSurface.Surface)
                                    If sSurfs.ContainsKey(objSolid.Name) Then
                                        sSurfs_ = sSurfs(objSolid.Name)
                                    Else
                                        Dim blist As New List(Of GlbSurface.Surface)
                                        sSurfs.Add(objSolid.Name, blist)
                                        sSurfs_ = blist
                                    End If
                                    ' Adding to both lists together keeps sAllSurfs equal to the
                                    ' union of the per-solid lists.
                                    sSurfs_.Add(objSurf)
                                    sAllSurfs.Add(objSurf)
                                End If
                            Next
                        Next
                    Next
                    '***Create new surfaces
                    If bytSol = 0 Then
                        ' bytSol 0 makes one resistance per solid holding all its faces.
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                sStr &= objSurf_.ToString & " "
                            Next
                            ' Each list gets its first face when it is created and every face adds
                            ' at least a space, so this test never fails here.
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    ElseIf bytSol = 1 Then
                        '***X
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            ' bytSol 1 makes separate X, Y and Z resistances per solid, in three
                            ' passes, so all X resistances are made before any Y or Z one.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.X1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.X2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Y
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Y1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Z
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Z1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Z2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    ElseIf bytSol = 2 Then
                        '***X_r 
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            ' bytSol 2 divides each solid into its X faces and all other faces, in
                            ' two passes over sSurfs.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.X1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.X2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***X_z
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If Not (objSurf_.Direction = GlbGeom.SurfDirEnum.X1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.X2) Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    ElseIf bytSol = 3 Then
                        '***Y_r
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            ' bytSol 3 takes each solid's Y faces apart from its X and Z faces.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Y1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Y_z
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If Not (objSurf_.Direction = GlbGeom.SurfDirEnum.Y1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Y2) Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                objRes.create_resistance(objRes_.Name & "_" & User.getNextNameIndexDict(objRes_.Name & "_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    ElseIf bytSol = 4 Then
                        '***Z_r
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            ' bytSol 4 takes each solid's Z faces apart from the rest, and only
                            ' this branch names the parts with their own prefixes.
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If objSurf_.Direction = GlbGeom.SurfDirEnum.Z1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Z2 Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                ' The Z part uses the prefix Name & "_Z_", indexed on its own
                                ' through getNextNameIndexDict, so a resistance R gets names
                                ' starting R_Z_ followed by the index.
                                objRes.create_resistance(objRes_.Name & "_Z_" & User.getNextNameIndexDict(objRes_.Name & "_Z_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                        '***Z_z
                        For Each objSurfs As List(Of GlbSurface.Surface) In sSurfs.Values
                            Dim sStr As String = ""
                            For Each objSurf_ As GlbSurface.Surface In objSurfs
                                If Not (objSurf_.Direction = GlbGeom.SurfDirEnum.Z1 OrElse objSurf_.Direction = GlbGeom.SurfDirEnum.Z2) Then
                                    sStr &= objSurf_.ToString & " "
                                End If
                            Next
                            If Not sStr = "" Then
                                Dim objRes As New BCResist.Resistance
                                ' The remaining X and Y faces use the prefix Name & "_XY_",
                                ' indexed apart from the "_Z_" names.
                                objRes.create_resistance(objRes_.Name & "_XY_" & User.getNextNameIndexDict(objRes_.Name & "_XY_", CMod.BCResistances), 0, 0, 0, 0, 0, 0, 0, sStr, objRes_.DataSW, objRes_.getFunTabStr(objRes_.DefVal), objRes_.Include, objRes_.Resist, objRes_.Direction, objRes_.ThermElecSW)
                            End If
                        Next
                    End If
                    ' The original is deleted only after the per-solid resistances have read its
                    ' settings.
                    objRes_.Delete()
                End If
            End If
            ' This pairs with the incMultiFuncLevel at the start and runs whether or not a split
            ' took place.
            User.decMultiFuncLevel()
            ' The flags and bytSol are joined by VB string concatenation, so a group split on R
            ' with bytSol 2 is echoed as splitres(R, False, True, 2).
            User.PrintCmd("splitres(" & Name_ & ", " & blnEach & ", " & blnGroup & ", " & bytSol & ")", True)
            User.PrintComment("Split up Resistance < " & Name_ & " > successfully.", False)
        End Sub
#End Region

    End Class
#End Region
End Module
