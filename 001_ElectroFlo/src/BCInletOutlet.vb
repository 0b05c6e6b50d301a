' Defines inlet/outlet boundary conditions as a BC subtype, stored in EMod.BCInletOutlets by name.
' Create and modify take every argument as text, convert it, set the box through
' setGlobalBCDimensions, adjust inclusion, and echo the command with User.PrintCmd. The color and
' value overrides return at once.
Imports ElectroFlo.GlbAssembly
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbBC
Module BCInletOutlet
    <Serializable()> _
    Public Class InletOutlet
        Inherits BC
        Public ioType As InletOutletType
        ''' <summary>
        ''' ioType_ and direction_ are passed as integer text; for this enum, 0 is Inlet, 1 Outlet
        ''' and 2 InletOutlet.
        ''' </summary>
        Enum InletOutletType
            Inlet
            Outlet
            InletOutlet
        End Enum
        Public direction As GlbGeom.PlnDirEnum
        Public surfaces As List(Of GlbSurface.Surface)
        ''' <summary>
        ''' Both overrides do nothing for this type, so color or value changes made through BC have
        ''' no effect here.
        ''' </summary>
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            Exit Sub
        End Sub
        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            Exit Sub
        End Sub

        Sub create_inletoutlet(ByVal name_ As String, ByVal ioType_ As String, ByVal direction_ As String, _
                               ByVal x1_ As String, ByVal y1_ As String, ByVal z1_ As String, _
                               ByVal x2_ As String, ByVal y2_ As String, ByVal z2_ As String, _
                               ByVal Include_ As String, ByVal Hidden_ As String)

            ' The parameter check and the duplicate-name check only run when User.errorCheckName
            ' is set. The check receives "0" as the value argument.
            If User.errorCheckName Then
                If User.errorCheckInput Then
                    check_BC_parameters(name_, "0", Include_)
                End If
                If EMod.BCInletOutlets.ContainsKey(name_) Then Throw New Exception("Name already exists")
            End If
            setBCValues(name_, Include_)
            Hidden = CBool(Hidden_)
            ioType = CInt(ioType_)
            direction = CInt(direction_)
            setGlobalBCDimensions(CDbl(x1_), CDbl(y1_), CDbl(z1_), CDbl(x2_), CDbl(y2_), CDbl(z2_))
            ' unincludeBC runs before the add to the dictionary, so an excluded condition is
            ' registered in its excluded state.
            If Not Include Then
                unincludeBC()
            End If
            EMod.BCInletOutlets.Add(Name, Me)
            User.PrintCmd("inout.create_inletoutlet(" & name_ & ", " & ioType_ & ", " & direction_ & ", " & x1_ & ", " & y1_ & ", " & z1_ & ", " & x2_ & ", " & y2_ & ", " & z2_ & ", " & Include_ & ", " & Hidden_ & ")", True)
            User.PrintComment("Inlet/Outlet < " & name_ & " > created successfully", False)
        End Sub
        Sub modify_inletoutlet(ByVal name_ As String, ByVal ioType_ As String, ByVal direction_ As String, _
                               ByVal x1_ As String, ByVal y1_ As String, ByVal z1_ As String, _
                               ByVal x2_ As String, ByVal y2_ As String, ByVal z2_ As String, _
                               ByVal Include_ As String, ByVal Hidden_ As String)
            ' Indexing the dictionary throws KeyNotFoundException for an unknown name.
            Dim bc As InletOutlet = EMod.BCInletOutlets(name_)
            ' The old Include value is saved before setBCValues overwrites it. includeBC or
            ' unincludeBC is then called only when the state actually changes.
            Dim wasIncluded As Boolean = bc.Include
            bc.setBCValues(name_, Include_)
            bc.Hidden = CBool(Hidden_)
            bc.ioType = CInt(ioType_)
            bc.direction = CInt(direction_)
            bc.setGlobalBCDimensions(CDbl(x1_), CDbl(y1_), CDbl(z1_), CDbl(x2_), CDbl(y2_), CDbl(z2_))
            If Not wasIncluded AndAlso CBool(Include_) Then
                bc.includeBC()
            ElseIf wasIncluded AndAlso Not CBool(Include_) Then
                bc.unincludeBC()
            End If
            User.PrintCmd("inout.modify_inletoutlet(" & name_ & ", " & ioType_ & ", " & direction_ & ", " & x1_ & ", " & y1_ & ", " & z1_ & ", " & x2_ & ", " & y2_ & ", " & z2_ & ", " & Include_ & ", " & Hidden_ & ")", True)
            User.PrintComment("Inlet/Outlet < " & name_ & " > modified successfully", False)
        End Sub

    End Class

End Module
