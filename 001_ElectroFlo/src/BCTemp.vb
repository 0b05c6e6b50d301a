''' <summary>
''' Defines the temperature boundary condition, which applies to points, surfaces, blocks or planes
''' and is stored by lower-cased name in GlbModelE.EMod.BCTemperatures. create_temperature
''' optionally validates its string arguments, loads either a constant value or functions and tables
''' into TempVar_, loads a film coefficient when CondSW is 1, registers the object, logs undo and
''' command text, and redraws. The modify and delete methods look a BC up by name, change it in
''' place or remove it, log the command and redraw. check_temp_geom compares a geometry list against
''' the included, non-plane temperature BCs and asks the user whether to strip the overlapping
''' geometry from them. getGTypeForOldTemp supplies a geometry type when a command does not give
''' one.
''' </summary>
Module BCTemp

<Serializable()> _
Public Class Temperature
    Inherits BCwPtSurfBlk
    ''' <summary>
    ''' Holds the temperature data; TempValue, Functs, Tables and DataSW all read and write this one
    ''' object.
    ''' </summary>
    Public TempVar_ As New VariableValue
    ''' <summary>
    ''' Film switch: 1 makes ThermCoef part of the BC, and canUseNonLinkNodeInInput returns True
    ''' only when it is 0.
    ''' </summary>
    Public CondSW As Byte
    ''' <summary>
    ''' Film coefficient, loaded only when CondSW is 1; its own DataSW picks between a single Value
    ''' and Functs/Tables.
    ''' </summary>
    Public ThermCoef As New VariableValue

#Region " Variable public property assignment "
    ''' <summary>
    ''' Reads and writes TempVar_.Value directly, so any code holding TempVar_ sees the change.
    ''' </summary>
    Public Property TempValue As Single
        Get
            Return TempVar_.Value
        End Get
        Set(ByVal value As Single)
            TempVar_.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The setter swaps the whole list inside TempVar_ rather than copying items into the existing
    ''' one.
    ''' </summary>
    Public Property Functs As List(Of VarFunct)
        Get
            Return TempVar_.Functs
        End Get
        Set(ByVal value As List(Of VarFunct))
            TempVar_.Functs = value
        End Set
    End Property

    Public Property Tables As List(Of VarTable)
        Get
            Return TempVar_.Tables
        End Get
        Set(ByVal value As List(Of VarTable))
            TempVar_.Tables = value
        End Set
    End Property

    ''' <summary>
    ''' In create_temperature a DataSW of 1 loads Functs/Tables and skips TempValue; any other value
    ''' parses the temperature string.
    ''' </summary>
    Public Property DataSW As Byte
        Get
            Return TempVar_.DataSW
        End Get
        Set(ByVal value As Byte)
            TempVar_.DataSW = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' All arguments are strings so the logged command text can be replayed as is. Input checks run
    ''' only when name checking is also on, because they sit inside that block.
    ''' </summary>
    Public Sub create_temperature(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, ByVal GListstr_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal Temperature_ As String, ByVal Direction_ As String, ByVal CondSW_ As String, ByVal GType_ As String, ByVal CondDataSW_ As String, ByVal ThermCoef_ As String, ByVal CondFunctsTablesStr As String)

        If (User.errorCheckName = True) Then ' name check
            ' The key is lower-cased here and when it is added, so "Wall" and "wall" count as the
            ' same name.
            If (GlbModelE.EMod.BCTemperatures.ContainsKey(Name_.ToLower) = True) Then
                Throw New Exception("Name already exists")
            End If
            If (User.errorCheckInput = True) Then ' error input check
                check_BCwPtSrfBk_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, DataSW_, FunctsTablesstr, Include_, PlaneSW_)
                ' check the temperature value
                If Temperature_ = "" Then
                    ' Numeric checks run whatever DataSW_ is, so with checks on a numeric
                    ' temperature is needed even when functions or tables are used.
                    Throw New Exception("Please enter Temperature Value")
                ElseIf (IsNumeric(Temperature_) = False) Then
                    Throw New Exception("Temperature value is invalid")
                End If
            End If
        End If

        ' Assign values
        DataSW = CByte(DataSW_)
        CondSW = CByte(CondSW_)
        ' With DataSW_ "1" the temperature string is never parsed; otherwise CSng throws on
        ' non-numeric text when checks are off.
        If (CInt(DataSW_) = 1) Then
            User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
        Else
            TempValue = CSng(Temperature_)
        End If
        ' The inherited Include and Name read below are only used after this base-class setup has
        ' run.
        setBCPtSrfBkValues(Name_, Include_, PlaneSW_, GType_)
        setPlaneInfo(GListstr_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)
        ' The coefficient's DataSW is stored even for a non-film BC, but its value or functions
        ' load only when CondSW is 1.
        ThermCoef.DataSW = CByte(CondDataSW_)
        If (CondSW = 1) Then ' FILM BC
            If (ThermCoef.DataSW = 0) Then
                ThermCoef.Value = CSng(ThermCoef_)
            Else
                User.setTablesAndFunctionsFromString(CondFunctsTablesStr, ThermCoef.Functs, ThermCoef.Tables)
            End If
        End If
        ' An excluded BC is still added to the dictionary, after unincludeBC has run on it.
        If (Include = False) Then
            unincludeBC()
        End If
        GlbModelE.EMod.BCTemperatures.Add(Name.ToLower, Me)
        ' The undo entry is the matching delete, and the command entry echoes every argument so
        ' the same call can be replayed.
        User.PrintUndoRedo("temperature.delete_temperature(" + Name_ + ")")
        User.PrintCmd("temperature.create_temperature(" + Name_ + ", " + X1_ + ", " + Y1_ + ", " + Z1_ + ", " + X2_ + ", " + Y2_ + ", " + Z2_ + ", " + PlaneSW_ + ", " + GListstr_ + ", " + DataSW_ + ", " + FunctsTablesstr + ", " + Include_ + ", " + Temperature_ + ", " + Direction_ + ", " + CondSW_ + ", " + GType_ + ", " + CondDataSW_ + ", " + ThermCoef_ + ", " + CondFunctsTablesStr + ")", True)
        User.PrintComment("Temperature < " + Name_ + " > created successfully", False)
        Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Draw_Temp(Me, True)
    End Sub

    ''' <summary>
    ''' The colour is the model-wide TemperatureColor, so changing it through one name recolours
    ''' every temperature BC.
    ''' </summary>
    Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
        Dim temperature1 As Temperature = GlbModelE.EMod.BCTemperatures.Item(name_)
        ' Built before the assignment so the undo command carries the previous colour name.
        Dim UndoString As String = "temperature.modify_BC_color(" + name_ + ", " + User.getColorName(GlbModelE.EMod.TemperatureColor) + ")"
        GlbModelE.EMod.TemperatureColor = User.getColorFromNameOrARGB(colorStr)
        User.PrintUndoRedo(UndoString)
        User.PrintCmd("temperature.modify_BC_color(" + name_ + ", " + colorStr + ")", True)
        User.PrintComment("Temperature < " + name_ + " > modified successfully", False)
    End Sub
    ''' <summary>
    ''' Changes only TempValue, not DataSW, and does not redraw; the undo string captures the old
    ''' value through CStr before it is overwritten.
    ''' </summary>
    Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
        Dim Temp_ As Temperature = GlbModelE.EMod.BCTemperatures.Item(name_)
        Dim UndoString As String = "temperature.modify_BC_value(" + name_ + ", " + CStr(Temp_.TempValue) + ")"
        Temp_.TempValue = CSng(value)
        User.PrintUndoRedo(UndoString)
        User.PrintCmd("temperature.modify_BC_value(" + name_ + ", " + value + ")", True)
        User.PrintComment("Temperature < " + name_ + " > modified successfully", False)
    End Sub
    ''' <summary>
    ''' A GType_ of "-1" (the default) means the geometry type is worked out from the list and plane
    ''' switch by getGTypeForOldTemp.
    ''' </summary>
    Public Sub modify_temperature_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal Direction_ As String, Optional ByVal GType_ As String = "-1")
        Dim Temp_ As Temperature = GlbModelE.EMod.BCTemperatures.Item(Name_)
        If (Temp_ Is Nothing = False) Then
            ' Passing "1" as the data switch skips the numeric temperature test, so only
            ' check_BC_parameters does any work here.
            Temp_.check_temp_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, SListstr, "1", "0", Temp_.Include, Temp_.TempValue)
            If (GType_ = "-1") Then
                ' For example SListstr "S1.2.3" with PlaneSW_ "0" gives "1", while "S1" gives "2".
                GType_ = getGTypeForOldTemp(SListstr, PlaneSW_)
            End If
            Temp_.setBCPtSrfBkValues(Name_, Temp_.Include, PlaneSW_, GType_)
            Temp_.setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)

            ' The logged GType_ is the resolved one, so a replay does not derive it again.
            User.PrintCmd("temperature.modify_temperature_plane(" + Name_ + ", " + X1_ + ", " + Y1_ + ", " + Z1_ + ", " + X2_ + ", " + Y2_ + ", " + Z2_ + ", " + PlaneSW_ + ", " + SListstr + ", " + Direction_ + ", " + GType_ + ")", True)
            User.PrintComment("Temperature < " + Name_ + " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Temp(Temp_, True)

        End If
    End Sub
    ''' <summary>
    ''' Replaces the temperature and film data while keeping the geometry; it prints no undo entry.
    ''' </summary>
    Public Sub modify_temperature_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Temperature_ As String, _
                                          ByVal CondSW_ As String, ByVal CondDataSW_ As String, ByVal ThermCoef_ As String, ByVal CondFunctsTablesStr As String)
        Dim Temp_ As Temperature = GlbModelE.EMod.BCTemperatures.Item(Name_)
        If (Temp_ Is Nothing = False) Then

            ' The new DataSW_ and Temperature_ are checked, so with DataSW_ "0" a non-numeric
            ' temperature throws before anything changes.
            Temp_.check_temp_parameters(Name_, Temp_.X1, Temp_.Y1, Temp_.Z1, Temp_.X2, Temp_.Y2, Temp_.Z2, "0", "", DataSW_, FunctsTablesstr, Temp_.Include, Temperature_)


            ' CondSW is set first because the film branch below reads the new value.
            Temp_.CondSW = CByte(CondSW_)

            Temp_.DataSW = CByte(DataSW_)
            If (CInt(DataSW_) = 1) Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Temp_.Functs, Temp_.Tables)
            Else
                Temp_.TempValue = CSng(Temperature_)
            End If


            Temp_.ThermCoef.DataSW = CByte(CondDataSW_)
            If (Temp_.CondSW = 1) Then 'FILM BC 
                ' Here only a coefficient DataSW of 1 loads functions/tables; every other value
                ' parses ThermCoef_.
                If (Temp_.ThermCoef.DataSW = 1) Then
                    User.setTablesAndFunctionsFromString(CondFunctsTablesStr, Temp_.ThermCoef.Functs, Temp_.ThermCoef.Tables)
                Else
                    Temp_.ThermCoef.Value = CSng(ThermCoef_)
                End If
            End If
            User.PrintCmd("temperature.modify_temperature_data(" + Name_ + ", " + DataSW_ + ", " + FunctsTablesstr + ", " + Temperature_ + ", " + CondSW_ + ", " + CondDataSW_ + ", " + ThermCoef_ + ", " + CondFunctsTablesStr + ")", True)
            User.PrintComment("Temperature < " + Name_ + " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Temp(Temp_, True)
        End If
    End Sub

    ''' <summary>
    ''' The base Delete is handed the dictionary so it can remove the entry; the log uses the name
    ''' as passed in.
    ''' </summary>
    Public Sub delete_temperature(ByVal Name_ As String)
        ' delete temperature from BC list
        Dim Temp_ As Temperature = GlbModelE.EMod.BCTemperatures.Item(Name_)
        Temp_.Delete(Temp_.Name, GlbModelE.EMod.BCTemperatures)
        User.PrintCmd("temperature.delete_temperature(" + Name_ + ")", True)
        User.PrintComment("Temperature < " + Name_ + " > deleted successfully", False)
        Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
    End Sub

    Public Sub check_temp_parameters(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, _
                                         ByVal Z2_ As String, ByVal planeSW_ As String, ByVal SList As String, ByVal dataSW_ As String, ByVal FunctsTables As String, _
                                         ByVal Include_ As String, ByVal Temperature_ As String)
        ' Any data switch other than the string "0" skips the numeric temperature test entirely.
        check_BC_parameters(Name_, dataSW_, Include_)
        If (dataSW_ = "0" And IsNumeric(Temperature_) = False) Then
            Throw New Exception("Temperature is invalid")
        End If
    End Sub
    ''' <summary>
    ''' Takes a list such as "[S1 S1.2 S1.2.3]"; the number of dot-separated parts picks solid,
    ''' block or surface. Only included BCs that are not plane-based are compared, and a conflict
    ''' asks Yes/No/Cancel.
    ''' </summary>
    Public Sub check_temp_geom(ByVal SlistStr As String)
        Dim areBCsOverlapped As Boolean = False
        Dim msg As String = "The following objects are already associated to other temperature BCs: "
        ' Brackets are stripped before the split so they do not stick to the first and last names.
        SlistStr = SlistStr.TrimStart("[")
        SlistStr = SlistStr.TrimEnd("]")
        Dim conflictedBlocks As New List(Of Block)
        Dim conflictedSurfaces As New List(Of Surface)
        Dim splitStr() As String = SlistStr.Split(" ")
        For i As Integer = 0 To splitStr.Length - 1
            ' Repeated spaces produce empty tokens, which are skipped.
            If (splitStr(i) <> "") Then
                Dim strArr() As String = splitStr(i).Split(".")
                If (strArr.Length = 1) Then ' Solid Name
                    Dim solidObj As Solid = GlbModelE.EMod.Solid_GetByName(strArr(0))
                    For Each PtSurfBlkBC As Temperature In GlbModelE.EMod.BCTemperatures.Values
                        If (PtSurfBlkBC.Include = True And PtSurfBlkBC.PlaneSW = PlaneSwEnum.No) Then
                            For Each blk As Block In PtSurfBlkBC.Blocks
                                ' Matches by object reference: any block of an existing BC that
                                ' belongs to the named solid is a conflict.
                                If (blk.Solid Is solidObj) Then
                                    areBCsOverlapped = True
                                    msg += blk.ToString + " associated to " + PtSurfBlkBC.Name + ", "
                                    conflictedBlocks.Add(blk)
                                End If
                            Next
                        End If
                    Next
                ElseIf (strArr.Length = 2) Then ' Block
                    Dim blk As Block = User.getBlockFromName(splitStr(i))
                    For Each PtSurfBlkBC As Temperature In GlbModelE.EMod.BCTemperatures.Values
                        If (PtSurfBlkBC.Include = True And PtSurfBlkBC.PlaneSW = PlaneSwEnum.No) Then
                            For Each pblk As Block In PtSurfBlkBC.Blocks
                                If (blk Is pblk) Then
                                    areBCsOverlapped = True
                                    msg += blk.ToString + " associated to " + PtSurfBlkBC.Name + ", "
                                    conflictedBlocks.Add(blk)
                                End If
                            Next
                        End If
                    Next
                ElseIf (strArr.Length = 3) Then 'Surface
                    Dim surf As Surface = User.getSurfFromName(splitStr(i))

                    For Each PtSurfBlkBC As Temperature In GlbModelE.EMod.BCTemperatures.Values
                        If (PtSurfBlkBC.Include = True And PtSurfBlkBC.PlaneSW = PlaneSwEnum.No) Then
                            For Each psurf As Surface In PtSurfBlkBC.Surfaces
                                If (surf Is psurf) Then
                                    areBCsOverlapped = True
                                    msg += surf.ToString + " associated to " + PtSurfBlkBC.Name + ", "
                                    conflictedSurfaces.Add(surf)
                                End If
                            Next
                        End If
                    Next
                Else
                    Throw New Exception("Invalid Geometry syntax (syntax = SolidName or SolidName.BlockNumber" + _
                                        " or SolidName.BlockNumber.SurfaceNumber)")
                End If

            End If
        Next
        ' Every conflict found is listed in one message, so the user decides once for all of them.
        If (areBCsOverlapped = True) Then
            Dim res As DialogResult = User.PrintWarn(msg + vbNewLine + vbNewLine + _
                                                "Would you like to remove the conflicted geometry from" + _
                                                " the existing BC(s)? (Note: ""No"" will create the new BC as is", MsgBoxStyle.YesNoCancel)
            If (res = DialogResult.Yes) Then
                ' Yes strips each conflicting item from every included non-plane BC that holds it.
                For Each PtSurfBlkBC As Temperature In GlbModelE.EMod.BCTemperatures.Values
                    If (PtSurfBlkBC.Include = True And PtSurfBlkBC.PlaneSW = PlaneSwEnum.No) Then
                        For Each surf As Surface In conflictedSurfaces
                            If (PtSurfBlkBC.Surfaces.Contains(surf) = True) Then
                                PtSurfBlkBC.RemoveSurface(surf)
                            End If
                        Next
                        For Each blk As Block In conflictedBlocks
                            If (PtSurfBlkBC.Blocks.Contains(blk) = True) Then
                                ' The link is removed on both sides: from the BC's block list and
                                ' from the block's own BC list.
                                PtSurfBlkBC.Blocks.Remove(blk)
                                blk.BCList.Remove(PtSurfBlkBC)
                            End If
                        Next
                    End If
                Next
            ElseIf (res = DialogResult.No) Then
                ' Do nothing (create the BC as is)
            Else
                ' Any answer other than Yes or No, such as Cancel, throws so the caller stops
                ' before the new BC is created.
                Throw New Exception("BC was not created because of user decision.")
            End If
        End If
    End Sub
    ''' <summary>
    ''' The numbers returned are converted to String. A plane switch of "0" looks only at the first
    ''' token: one or two parts give "2", three or more give "1". Any other plane switch gives "1".
    ''' </summary>
    Public Shared Function getGTypeForOldTemp(ByVal GListStr_ As String, ByVal PlaneSW_ As String) As String
        If (PlaneSW_ = "0") Then
            Dim strArr() As String = GListStr_.Split(" ")
            If (strArr.Length > 0) Then
                Select Case strArr(0).Split(".").Length
                    Case 1
                        Return 2
                    Case 2
                        Return 2
                    Case 3
                        Return 1
                    Case Else
                        Return 1
                End Select
            End If
            Return 2
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Returns True only for a non-film BC that is either not a 3D region, or a 3D region with a
    ''' constant value and no plane.
    ''' </summary>
    Public Function canUseNonLinkNodeInInput() As Boolean
        If (CondSW = 0) Then
            If (GeomType <> PtSrfBlkTypeEnum.Region_3D) Then
                Return True
            Else
                If (TempVar_.DataSW = 0 AndAlso PlaneSW = PlaneSwEnum.No) Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class


End Module
