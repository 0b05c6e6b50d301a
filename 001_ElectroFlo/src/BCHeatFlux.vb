''' <summary>
''' Defines a heat-flux boundary condition on planes or surfaces, stored by name in
''' EMod.BCHeatFluxes. Its value lives in HFluxVar_: a single number when DataSW is 0, or functions
''' and tables parsed from a string when DataSW is 1. Each public command checks its input, changes
''' the model, then prints two things: an undo command that restores the previous state, and a copy
''' of the command itself. It then redraws the model. delete_heatflux writes a full create_heatflux
''' call as its undo command, and create_heatflux writes delete_heatflux, so the two undo each
''' other.
''' </summary>
Module BCHeatFlux
    <Serializable()> Public Class HeatFlux
        Inherits GlbBC.BCwSurfs
        ''' <summary>
        ''' Holds the value, functions, tables and DataSW together; the properties below only
        ''' forward to it, so callers and HFluxVar_ always see the same data.
        ''' </summary>
        Public HFluxVar_ As New GlbBC.VariableValue
        Property HFlux() As Single
            Get
                Return HFluxVar_.Value
            End Get
            Set(ByVal value As Single)
                HFluxVar_.Value = value
            End Set
        End Property
        Property Functs() As List(Of GlbBC.VarFunct)
            Get
                Return HFluxVar_.Functs
            End Get
            Set(ByVal value As List(Of GlbBC.VarFunct))
                HFluxVar_.Functs = value
            End Set
        End Property
        Property Tables() As List(Of GlbBC.VarTable)
            Get
                Return HFluxVar_.Tables
            End Get
            Set(ByVal value As List(Of GlbBC.VarTable))
                HFluxVar_.Tables = value
            End Set
        End Property
        Property DataSW() As Byte
            Get
                Return HFluxVar_.DataSW
            End Get
            Set(ByVal value As Byte)
                HFluxVar_.DataSW = value
            End Set
        End Property
        Sub create_heatflux(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                     ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, _
                     ByVal SListstr As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, _
                     ByVal HFlux_ As String, ByVal Direction_ As String)
            ' create_helper runs first with the raw strings and sets the geometry, Include and
            ' Direction. The later checks read Include and Name from this object.
            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, SListstr, Include_, Direction_, DataSW_)
            ' CByte throws on non-numeric or out-of-range text, such as "x" or "300", before any
            ' flux data is set.
            DataSW = CByte(DataSW_)
            If Include = False Then
                unincludeBC()

            End If

            If CInt(DataSW_) = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
            End If

            ' The duplicate-name check only runs when User.errorCheckName is set; otherwise a
            ' repeated name reaches the Add call below.
            If User.errorCheckName Then
                If EMod.BCHeatFluxes.ContainsKey(Name_) Then
                    Throw New Exception("Name already exists")
                End If
            End If

            If CDbl(DataSW_) = 0 Then
                ' Checking for an empty string before IsNumeric gives a blank entry its own error
                ' message.
                If HFlux_ = "" Then
                    Throw New Exception("Please enter Heat Flux Value")
                End If
                If Not IsNumeric(HFlux_) Then
                    Throw New Exception("Invalid Heat Flux Value")
                End If
                HFlux = CSng(HFlux_)
            End If


            ' The key is the Name property, not Name_, so it relies on create_helper having stored
            ' the name.
            EMod.BCHeatFluxes.Add(Name, Me)
            User.PrintUndoRedo("heatflux.delete_heatflux(" & Name_ & ")")
            User.PrintCmd("heatflux.create_heatflux(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Include_ _
                          & ", " & HFlux_ & ", " & Direction_ & ")", True)
            User.PrintComment("Heat Flux < " & Name_ & " > created successfully")
            Draw_Model(DrawEnum.BC_Change)
            Draw_HFlux(Me)
        End Sub
        ''' <summary>
        ''' Heat-flux color is one shared setting, EMod.HeatFluxColor, so this recolors every heat
        ''' flux. name_ is used only for lookup and messages.
        ''' </summary>
        Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            Dim hflux As HeatFlux = EMod.BCHeatFluxes(name_)
            ' Records the current shared color by name before it changes, so the undo command can
            ' restore it.
            Dim hfluxCmd As String = "heatflux.modify_BC_color(" & hflux.Name & ", " & User.getColorName(EMod.HeatFluxColor) & ")"

            Dim newColor As Color
            newColor = User.getColorFromNameOrARGB(colorStr)

            EMod.HeatFluxColor = newColor


            User.PrintUndoRedo(hfluxCmd)
            User.PrintCmd("heatflux.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Heat Flux < " & name_ & " > modified successfully")

        End Sub

        Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            Dim hflux As HeatFlux = EMod.BCHeatFluxes(name_)
            Dim hfluxCmd As String = "heatflux.modify_BC_value(" & hflux.Name & ", " & CStr(hflux.HFlux) & ")"
            hflux.HFlux = CSng(value)
            User.PrintUndoRedo(hfluxCmd)
            User.PrintCmd("heatflux.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Heat Flux < " & name_ & " > modified successfully")
        End Sub

        Sub modify_heatflux_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                     ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, _
                            ByVal SListstr As String, ByVal Direction_ As String)
            Dim hflux As HeatFlux = EMod.BCHeatFluxes(Name_)
            ' The undo command uses the X1user..Z2user coordinates as the user entered them,
            ' together with the current surface list, to rebuild the old plane.
            Dim hfluxCmd As String = "heatflux.modify_heatflux_plane(" & hflux.Name & ", " & CStr(hflux.X1user) & ", " & CStr(hflux.Y1user) & ", " _
                    & CStr(hflux.Z1user) & ", " & CStr(hflux.X2user) & ", " & CStr(hflux.Y2user) & ", " & CStr(hflux.Z2user) & ", " & CStr(hflux.PlaneSW) _
                    & ", " & hflux.getSurfList() & ", " & hflux.Direction & ")"
            ' Passes the existing DataSW and Include so that only the plane arguments are checked.
            hflux.check_BCwSurfs_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, CStr(hflux.DataSW), CStr(hflux.Include), PlaneSW_, Direction_)
            ' PlaneSW is set before setPlaneInfo, which then applies the surface list or the
            ' coordinates.
            hflux.PlaneSW = CByte(PlaneSW_)
            hflux.setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)
            User.PrintUndoRedo(hfluxCmd)
            User.PrintCmd("heatflux.modify_heatflux_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & _
            ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & Direction_ & ")", True)
            User.PrintComment("Heat Flux < " & Name_ & " > modified successfully")
            Draw_Model(DrawEnum.BC_Change)
            Draw_HFlux(hflux)
        End Sub
        Sub modify_heatflux_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal HeatFlux_ As String)
            Dim hflux As HeatFlux = EMod.BCHeatFluxes(Name_)
            Dim hfluxCmd As String = "heatflux.modify_heatflux_data(" & hflux.Name & ", " & CStr(hflux.DataSW) & ", " & hflux.getFunTabStr(hflux.HFluxVar_) & ", " & CStr(hflux.HFlux) & ")"
            ' Reuses the current geometry so that the check only tests the new DataSW_.
            hflux.check_BCwSurfs_parameters(Name_, CStr(hflux.X1), CStr(hflux.Y1), CStr(hflux.Z1), CStr(hflux.X2), CStr(hflux.Y2), CStr(hflux.Z2), DataSW_, CStr(hflux.Include), _
            CStr(hflux.PlaneSW), CStr(hflux.Direction))
            ' Validates before DataSW is assigned, so a failure leaves the object untouched. For
            ' example, DataSW_ "0" with HeatFlux_ "abc" throws here with DataSW unchanged.
            If CDbl(DataSW_) <> 1 AndAlso Not IsNumeric(HeatFlux_) Then
                Throw New Exception("Invalid Heat Flux Value")
            End If
            hflux.DataSW = CByte(DataSW_)
            ' In table/function mode HFlux keeps its old number. Only the functions and tables are
            ' replaced.
            If CDbl(DataSW_) = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, hflux.Functs, hflux.Tables)
            ElseIf Not IsNumeric(HeatFlux_) Then
                Throw New Exception("Invalid Heat Flux Value")
            Else
                hflux.HFlux = CSng(HeatFlux_)
            End If
            User.PrintUndoRedo(hfluxCmd)
            User.PrintCmd("heatflux.modify_heatflux_data(" & Name_ & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & HeatFlux_ & ")", True)
            User.PrintComment("Heat Flux < " & Name_ & " > modified successfully")
            Draw_Model(DrawEnum.BC_Change)
            Draw_HFlux(hflux)
        End Sub

        Sub delete_heatflux(ByVal Name_ As String)
            Dim hflux As HeatFlux = EMod.BCHeatFluxes(Name_)
            ' The full state must be captured before Delete removes the entry. The arguments
            ' follow create_heatflux's order (…, DataSW, function/table string, Include, HFlux,
            ' Direction), so running the undo command rebuilds this heat flux.
            Dim hFluxCmd As String = "heatflux.create_heatflux(" & hflux.Name & ", " & CStr(hflux.X1user) & ", " & CStr(hflux.Y1user) & _
                ", " & CStr(hflux.Z1user) & ", " & CStr(hflux.X2user) & ", " & CStr(hflux.Y2user) & ", " & CStr(hflux.Z2user) & ", " & CStr(hflux.PlaneSW) & ", " & _
                hflux.getSurfList() & ", " & CStr(hflux.DataSW) & ", " & hflux.getFunTabStr(hflux.HFluxVar_) & ", " & CStr(hflux.Include) & ", " & CStr(hflux.HFlux) & _
                    ", " & CStr(hflux.Direction) & ")"
            Delete(Name_, EMod.BCHeatFluxes)
            User.PrintUndoRedo(hFluxCmd)
            User.PrintCmd("heatflux.delete_heatflux(" & Name_ & ")", True)
            User.PrintComment("Heat Flux < " & Name_ & " > deleted successfully")
            ' Draw_HFlux is not called here, so only the model redraw reflects the removal.
            Draw_Model(DrawEnum.BC_Change)
        End Sub
    End Class
End Module
