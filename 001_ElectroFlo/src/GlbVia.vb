' Builds and maintains via objects that join a start end and a second end along one axis (X, Y or
' Z), where each end is either a named surface or explicit coordinates. create_via turns text
' arguments into typed fields and registers the via with its surfaces, its part and the EMod.Vias
' registry, then echoes the command through User.PrintCmd. getXYZ resolves the start end to a
' point, and getCminMax pairs it with the second end to give the via's extent along its axis.
' Delete reverses those registrations, and the delete, modify and hide commands look vias up by
' name in EMod.Vias.
Imports ElectroFlo.GlbConductor
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbDefinition.User
Imports System.Windows.Forms
Imports XPTable.Models
Imports XPTable.Editors
Imports XPTable.Renderers
Imports XPTable.Events
Imports XPTable
Imports System.Collections.Generic

Module GlbVia
    <System.Serializable()> _
     Public Class Via
        Inherits GlbDefinition.EFlo_Object

        ''' <summary>
        ''' Axis of the via; getCminMax reads only this coordinate of the start point and of the
        ''' second end.
        ''' </summary>
        Public dir As XYZDirEnum
        Public Include As Boolean
        Public Hidden As Boolean
        Public Isolated As Boolean
        Public mat As GlbMat.MaterialE
        Public Acs As Double
        ''' <summary>
        ''' Chooses how getXYZ reads the start end: straight from Points (XYZ), or from the centre
        ''' of Surface1 shifted by Points(0) (Surface).
        ''' </summary>
        Public AppReg1 As ViaAREnum
        Public AppReg2 As ViaAREnum
        Public Surface1 As GlbSurface.Surface
        ''' <summary>
        ''' setXYZ clears this list before each add and getXYZ reads only item 0, so in practice it
        ''' holds at most one point.
        ''' </summary>
        Public Points As New List(Of GlbGeom.Point_XYZ)

        ''' <summary>
        ''' When AppReg2 is Surface the second end comes from Surface2's X1, Y1 or Z1; otherwise
        ''' Cpt2 is a single coordinate along dir.
        ''' </summary>
        Public Surface2 As GlbSurface.Surface
        Public Cpt2 As Double

        ''' <summary>
        ''' Part whose Vias collection holds this via under Name; Delete removes it from there and
        ''' clears this reference.
        ''' </summary>
        Public PartPtr As GlbAssembly.PaRtE
        Public ThermRes As Single
        Public ElecRes As Single
        ''' <summary>
        ''' An interval from Cmin to Cmax along the via axis with its own thermal and electrical
        ''' resistance; create_via fills these only for isolated vias.
        ''' </summary>
        <System.Serializable()> _
        Public Class ViaExc
            Public Cmin, Cmax As Double
            Public ThermRes As Single
            Public ElecRes As Single
        End Class
        Public lstExcs As New List(Of Via.ViaExc)

        ''' <summary>
        ''' Groups that hold this via by name; Delete walks this list to unregister it.
        ''' </summary>
        Public GroupList As New List(Of GlbGroup.Group)
        ''' <summary>
        ''' False if the via itself is excluded or if either surface end's solid is excluded; an XYZ
        ''' end adds no check. A surface end needs its Surface reference set.
        ''' </summary>
        Public ReadOnly Property InputInclude() As Boolean
            Get
                If Include = False Then Return False
                If AppReg1 = ViaAREnum.Surface Then
                    If Surface1.Block.Solid.Include = False Then Return False
                End If
                If AppReg2 = ViaAREnum.Surface Then
                    If Surface2.Block.Solid.Include = False Then Return False
                End If
                Return True
            End Get
        End Property

        Public Sub setXYZ(ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double)
            Points.Clear()
            Dim newPt As New GlbGeom.Point_XYZ(X_, Y_, Z_)
            Points.Add(newPt)
        End Sub
        ''' <summary>
        ''' Example for a Surface start: Surface1 from (0,2,0) to (10,2,4) facing Y1 with
        ''' Pt=(1,0,0.5) gives centre (5,2,2), then X and Z get the offset, giving (6,2,2.5).
        ''' </summary>
        Public Sub getXYZ(ByRef X_ As Double, ByRef Y_ As Double, ByRef Z_ As Double)
            If Points.Count > 0 Then

                Dim Pt As GlbGeom.Point_XYZ = Points.Item(0)
                If AppReg1 = ViaAREnum.XYZ Then
                    X_ = Pt.X
                    Y_ = Pt.Y
                    Z_ = Pt.Z
                ElseIf AppReg1 = ViaAREnum.Surface Then
                    X_ = (Surface1.X1 + Surface1.X2) / 2
                    Y_ = (Surface1.Y1 + Surface1.Y2) / 2
                    Z_ = (Surface1.Z1 + Surface1.Z2) / 2

                    ' Only the two in-plane coordinates get the stored offset; the coordinate
                    ' along the surface normal stays at the surface centre.
                    Select Case Surface1.GetGlobalDirection()
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            Y_ += Pt.Y
                            Z_ += Pt.Z
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            X_ += Pt.X
                            Z_ += Pt.Z
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            X_ += Pt.X
                            Y_ += Pt.Y
                    End Select
                End If
            Else
                ' With no stored point the result is the origin, whatever AppReg1 is.
                X_ = 0.0
                Y_ = 0.0
                Z_ = 0.0
            End If
        End Sub

        ''' <summary>
        ''' Example: dir Z, start z=3, AppReg2 XYZ with Cpt2=1 gives cMin=1 and cMax=3. For a
        ''' surface second end only Surface2's first corner coordinate on that axis is used.
        ''' </summary>
        Public Sub getCminMax(ByRef cMin As Double, ByRef cMax As Double)
            Dim x_ As Double = 0.0
            Dim y_ As Double = 0.0
            Dim z_ As Double = 0.0
            Dim curCpt As Double = Cpt2
            getXYZ(x_, y_, z_)

            Select Case dir
                Case XYZDirEnum.X
                    If AppReg2 = ViaAREnum.Surface Then
                        cMin = Math.Min(x_, Surface2.X1)
                        cMax = Math.Max(x_, Surface2.X1)
                    Else
                        cMin = Math.Min(x_, curCpt)
                        cMax = Math.Max(x_, curCpt)
                    End If

                Case XYZDirEnum.Y
                    If AppReg2 = ViaAREnum.Surface Then
                        cMin = Math.Min(y_, Surface2.Y1)
                        cMax = Math.Max(y_, Surface2.Y1)
                    Else
                        cMin = Math.Min(y_, curCpt)
                        cMax = Math.Max(y_, curCpt)
                    End If

                Case XYZDirEnum.Z
                    If AppReg2 = ViaAREnum.Surface Then
                        cMin = Math.Min(z_, Surface2.Z1)
                        cMax = Math.Max(z_, Surface2.Z1)
                    Else
                        cMin = Math.Min(z_, curCpt)
                        cMax = Math.Max(z_, curCpt)
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Dir_, ar1Type_ and ar2Type_ are converted with CType from numeric text to the enums, so
        ''' "2" gives Z. Numeric and boolean fields go through CDbl, CSng and CBool, which throw on
        ''' text they cannot read. The name and part checks run before any field or collection is
        ''' changed.
        ''' </summary>
        Public Sub create_via(ByVal Name_ As String, ByVal ar1Type_ As String, ByVal ar2Type_ As String, ByVal Dir_ As String, ByVal surf1Name_ As String, ByVal pt1Str_ As String, ByVal surf2Name_ As String, ByVal pt2_ As String, ByVal Include_ As String, ByVal Hidden_ As String, ByVal matName_ As String, ByVal Acs_ As String, ByVal Isolated_ As String, ByVal ThermRes_ As String, ByVal ElecRes_ As String, ByVal ExceptionStr_ As String, ByVal PartName_ As String, ByVal AsmName_ As String)
            'check if name exists
            'check if name is valid

            If EMod.Vias.ContainsKey(Name_) = True Then Throw New Exception("Via < " & Name_ & " > already exists")
            If User.ErrorCheckName = True Then User.checkValidName(Name_)

            If User.getPartFromName(PartName_, AsmName_) Is Nothing Then Throw New Exception("Invalid Parameter Value PartName, AsmName")
            Name = Name_

            dir = CType(Dir_, XYZDirEnum)
            AppReg1 = CType(ar1Type_, ViaAREnum)

            If AppReg1 = ViaAREnum.Surface Then
                Surface1 = User.getSurfFromName(surf1Name_)
                Surface1.Vias.Add(Me)

                ' A surface start stores a zero offset, so getXYZ returns the plain surface
                ' centre.
                setXYZ(0.0, 0.0, 0.0)

            ElseIf AppReg1 = ViaAREnum.XYZ Then
                ' Points come as bracketed groups such as "[1 2 3][4 5 6]". Because setXYZ clears
                ' first, only the last group, (4,5,6), is kept.
                Dim tmpArray() As String = pt1Str_.Split(New Char() {"]"c}, StringSplitOptions.RemoveEmptyEntries)
                For i As Integer = 0 To tmpArray.Length - 1
                    Dim tmpArray2() As String = tmpArray(i).TrimStart("[").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    setXYZ(CDbl(tmpArray2(0)), CDbl(tmpArray2(1)), CDbl(tmpArray2(2)))
                Next
            End If

            AppReg2 = CType(ar2Type_, ViaAREnum)
            If AppReg2 = ViaAREnum.Surface Then
                Surface2 = User.getSurfFromName(surf2Name_)
                Surface2.Vias.Add(Me)
            ElseIf AppReg2 = ViaAREnum.XYZ Then
                ' For a coordinate second end, pt2_ is one number taken as the position along dir.
                Cpt2 = CDbl(pt2_)
            End If

            mat = User.getMatFromNameOrCreateNew(matName_)
            Acs = CDbl(Acs_)
            Isolated = CBool(Isolated_)
            Hidden = CBool(Hidden_)
            Include = CBool(Include_)

            ThermRes = CSng(ThermRes_)
            ElecRes = CSng(ElecRes_)
            ' Clears exceptions left from any earlier set-up before parsing new ones.
            lstExcs.Clear()
            ' Exceptions are read only for isolated vias, with four numbers per group. For
            ' example, "[0 1 0.5 0.2]" gives one ViaExc spanning 0 to 1 with ThermRes 0.5 and
            ' ElecRes 0.2.
            If Isolated = True AndAlso ExceptionStr_.Contains("]") Then
                Dim tmpArray() As String = ExceptionStr_.Split(New Char() {"]"c}, StringSplitOptions.RemoveEmptyEntries)
                For i As Integer = 0 To tmpArray.Length - 1
                    Dim tmpArray2() As String = tmpArray(i).TrimStart("[").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim newExc As New Via.ViaExc
                    newExc.Cmin = CDbl(tmpArray2(0))
                    newExc.Cmax = CDbl(tmpArray2(1))
                    newExc.ThermRes = CSng(tmpArray2(2))
                    newExc.ElecRes = CSng(tmpArray2(3))
                    lstExcs.Add(newExc)
                Next
            End If

            Dim newPart As GlbAssembly.PaRtE
            ' If the part lookup throws, the via is attached to EMod.CurrentPart instead.
            Try
                newPart = User.getPartFromName(PartName_, AsmName_)
            Catch ex As Exception
                newPart = EMod.CurrentPart
            End Try

            ' The part and the global registry both key the via by Name, which Delete relies on to
            ' remove it from both.
            newPart.Vias.Add(Name, Me)
            PartPtr = newPart

            EMod.Vias.Add(Name, Me)

            User.PrintCmd("via.create_via(" & Name_ & ", " & ar1Type_ & ", " & ar2Type_ & ", " & Dir_ & ", " & surf1Name_ & ", " & pt1Str_ & ", " & surf2Name_ & ", " & pt2_ & ", " & Include_ & ", " & Hidden_ & ", " & matName_ & ", " & Acs_ & ", " & Isolated_ & ", " & ThermRes_ & ", " & ElecRes_ & ", " & ExceptionStr_ & ", " & PartName_ & ", " & AsmName_ & ")", True)
            User.PrintComment("Via < " & Name_ & " > created successfully", False)
        End Sub
        ''' <summary>
        ''' Runs Delete on the registry entry named Name_, not on Me, then redraws the model.
        ''' </summary>
        Public Sub delete_via(ByVal Name_ As String)
            If Not EMod.Vias.ContainsKey(Name_) Then Throw New Exception("Via < " & Name_ & " > not found.")
            EMod.Vias(Name_).Delete()

            User.PrintCmd("via.delete_via(" & Name_ & ")", True)
            User.PrintComment("Via < " & Name_ & " > deleted successfully.", False)
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
        ''' <summary>
        ''' Names are split on single spaces. The inc/dec multi-function calls bracket the inner
        ''' delete_via calls, each of which still logs and redraws, before the combined command is
        ''' logged.
        ''' </summary>
        Public Sub delete_vias(ByVal NameStr_ As String)
            User.incMultiFuncLevel()
            Dim tmpArray3() As String = NameStr_.Split(" "c)
            For i As Integer = 0 To tmpArray3.Length - 1
                delete_via(tmpArray3(i))
            Next
            User.decMultiFuncLevel()

            User.PrintCmd("via.delete_vias(" & NameStr_ & ")", True)
            User.PrintComment("Vias < " & NameStr_ & " > deleted successfully.", False)
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub
        ''' <summary>
        ''' Applies the same material, area, isolation and resistance values to every listed via,
        ''' resolving the material once per via. Exception intervals and the model drawing are left
        ''' unchanged.
        ''' </summary>
        Public Sub modify_vias_data(ByVal NameStr_ As String, ByVal matName_ As String, ByVal Acs_ As String, ByVal Isolated_ As String, ByVal ThermRes_ As String, ByVal ElecRes_ As String)
            User.incMultiFuncLevel()
            Dim tmpArray3() As String = NameStr_.Split(" "c)
            For i As Integer = 0 To tmpArray3.Length - 1
                Dim Via_ As Via = EMod.Vias.Item(tmpArray3(i))

                Via_.mat = User.getMatFromNameOrCreateNew(matName_)
                Via_.Acs = CDbl(Acs_)
                Via_.Isolated = CBool(Isolated_)
                Via_.ThermRes = CSng(ThermRes_)
                Via_.ElecRes = CSng(ElecRes_)
            Next
            User.decMultiFuncLevel()

            User.PrintCmd("via.modify_vias_data(" & NameStr_ & ", " & matName_ & ", " & Acs_ & ", " & Isolated_ & ", " & ThermRes_ & ", " & ElecRes_ & ")", True)
            User.PrintComment("Vias < " & NameStr_ & " > modified successfully.", False)
        End Sub
        ''' <summary>
        ''' RemoveEmptyEntries lets repeated spaces in NameStr_ pass without yielding empty names.
        ''' </summary>
        Public Sub modify_vias_hidden(ByVal NameStr_ As String, ByVal Hidden_ As String)
            Dim tmpArray2() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To tmpArray2.Length - 1
                EMod.Vias.Item(tmpArray2(i)).Hidden = CBool(Hidden_)
            Next
            User.PrintCmd("via.modify_vias_hidden(" & NameStr_ & ", " & Hidden_ & ")", True)
            User.PrintComment("Vias < " & NameStr_ & " > modified successfully", False)
        End Sub
        Public Sub modify_vias_include(ByVal NameStr_ As String, ByVal Include_ As String)
            Dim tmpArray2() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To tmpArray2.Length - 1
                EMod.Vias.Item(tmpArray2(i)).Include = CBool(Include_)
            Next

            User.PrintCmd("via.modify_vias_include(" & NameStr_ & ", " & Include_ & ")", True)
            User.PrintComment("Vias < " & NameStr_ & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Throws for an unknown name; otherwise logs the command and a success message.
        ''' </summary>
        Public Sub modify_via_location(ByVal Name_ As String)
            If Not EMod.Vias.ContainsKey(Name_) Then Throw New Exception("Via < " & Name_ & " > not found.")
            Dim via_ As Via = EMod.Vias.Item(Name_)

            User.PrintCmd("via.modify_via_location(" & Name_ & ")", True)
            User.PrintComment("Via < " & Name_ & " > modified successfully.", False)
        End Sub

        ''' <summary>
        ''' Reverses the links made by create_via and by group membership: groups, both surfaces,
        ''' the owning part and the global registry. PartPtr must already be set.
        ''' </summary>
        Private Sub Delete()
            For i As Integer = GroupList.Count - 1 To 0 Step -1
                GroupList.Item(i).Vias.Remove(Name)
            Next
            GroupList.Clear()

            If Surface1 IsNot Nothing Then Surface1.Vias.Remove(Me)
            If Surface2 IsNot Nothing Then Surface2.Vias.Remove(Me)
            Surface1 = Nothing
            Surface2 = Nothing

            PartPtr.Vias.Remove(Name)
            PartPtr = Nothing

            EMod.Vias.Remove(Name)
        End Sub


    End Class
    ''' <summary>
    ''' Declaration order gives XYZ=0 and Surface=1, the numeric text that create_via expects for
    ''' the region types.
    ''' </summary>
    Public Enum ViaAREnum
        XYZ
        Surface
    End Enum
    ''' <summary>
    ''' X=0, Y=1 and Z=2 by declaration order, matching the numeric Dir_ text that create_via
    ''' converts.
    ''' </summary>
    Public Enum XYZDirEnum
        X
        Y
        Z
    End Enum
End Module
