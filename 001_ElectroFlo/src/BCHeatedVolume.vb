''' <summary>
''' Keeps the heated-volume boundary condition: a heat source over solids or blocks, whose heat is
''' either one constant (DataSW 0) or a set of functions and tables (DataSW 1). All four of these
''' live in the HeatVar_ object, which the Heat, Functs, Tables and DataSW properties read and
''' write. Every command works through the shared EMod.BCHeatedVolumes collection, keyed by name:
''' create adds Me, and the other commands look up the named entry. Each command except create first
''' builds an undo string from the current state, then applies the change, writes that undo record,
''' and echoes the command and a success note. Create instead records a delete as its undo, and some
''' commands end with a model redraw.
''' </summary>
Module BCHeatedVolume
    '-------------------------------------------------------------------------------------------
    <Serializable()> _
    Public Class HeatedVolume
        Inherits BCwSolsBlks
        '-------------------------------------------------------------------------------------------
        Public HeatVar_ As New VariableValue
        ''' <summary>
        ''' Set from a string through implicit Boolean conversion; in both create and modify a
        ''' string that does not convert is rethrown with a usage message.
        ''' </summary>
        Public blnDistribute As Boolean = False
        Public TotVolSW As Byte '0=total 1=volumetric

        '-------------------------------------------------------------------------------------------
        Public Property Heat() As Single
            Get
                Return HeatVar_.Value
            End Get
            Set(ByVal value_ As Single)
                HeatVar_.Value = value_
            End Set
        End Property
        '--------------------------------------------
        Public Property Functs() As List(Of VarFunct)
            Get
                Return HeatVar_.Functs
            End Get
            Set(ByVal value_ As List(Of VarFunct))
                HeatVar_.Functs = value_
            End Set
        End Property
        '--------------------------------------------
        Public Property Tables() As List(Of VarTable)
            Get
                Return HeatVar_.Tables
            End Get
            Set(ByVal value_ As List(Of VarTable))
                HeatVar_.Tables = value_
            End Set
        End Property
        '--------------------------------------------
        Public Property DataSW() As Byte
            Get
                Return HeatVar_.DataSW
            End Get
            Set(ByVal value_ As Byte)
                HeatVar_.DataSW = value_
            End Set
        End Property
        '--------------------------------------------
        Public Sub create_HeatedVolume(ByVal Name_ As String,
                                 ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String,
                                 ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String,
                                 ByVal PlaneSW_ As String, ByVal BListstr As String,
                                 ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String,
                                 ByVal Heat_ As String, ByVal TotVolSW_ As String, Optional ByVal blnBlocks_ As String = "False", Optional ByVal blnDistribute_ As String = "False")

            ' The shared region, plane and list setup runs first, and DataSW is stored right after
            ' from the same string.
            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, BListstr, DataSW_, FunctsTablesstr, Include_, blnBlocks_)
            DataSW = CByte(DataSW_)


            If Include = False Then unincludeBC()

            ' In function mode the functions and tables are parsed straight into HeatVar_'s lists
            ' through the Functs and Tables properties.
            If CInt(DataSW_) = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
            End If


            If User.errorCheckName Then
                If EMod.BCHeatedVolumes.ContainsKey(Name_) = True Then
                    Throw New Exception("Name already exists")
                End If
            End If

            ' Heat is read only in constant mode, where it must be both non-blank and numeric; for
            ' example, "12.5" stores 12.5. In function mode Heat_ is ignored.
            If DataSW_ = 0 Then
                If Heat_ = "" Then Throw New Exception("Please enter Q Value")
                If IsNumeric(Heat_) = False Then Throw New Exception("Invalid Q Value")
                Heat = CSng(Heat_)
            End If

            ' Only 0 or 1 passes; for example, "2" throws the invalid choice error. A non-numeric
            ' string fails inside the comparison itself, before this message.
            If TotVolSW_ <> 0 And TotVolSW_ <> 1 Then
                Throw New Exception("Invalid Total/Volumetric choice")
            End If
            TotVolSW = CByte(TotVolSW_)
            ' The string is converted on assignment: "True" or "false" works, while "yes" fails
            ' and is rethrown with the usage text.
            Try
                blnDistribute = blnDistribute_
            Catch ex As Exception
                Throw New Exception("Invalid Distribute parameter < " + blnDistribute_ + " >. Usage: True / False")
            End Try

            ' The volume joins the collection only after every check above has passed.
            EMod.BCHeatedVolumes.Add(Name, Me)
            ' The undo for a create is simply a delete of the same name.
            User.PrintUndoRedo("heatedvolume.delete_HeatedVolume(" & Name_ & ")")
            User.PrintCmd("heatedvolume.create_HeatedVolume(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & BListstr & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Include_ & ", " & Heat_ & ", " & TotVolSW_ & ", " & blnBlocks_ & ", " & blnDistribute_ & ")", True)
            User.PrintComment("Heated Volume < " & Name_ & " > created successfully", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub

        ''' <summary>
        ''' The colour is the shared EMod.HeatedVolumeColor, so it changes for every heated volume;
        ''' the name serves only for the lookup, the undo string and the messages.
        ''' </summary>
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            Dim tmpBC = EMod.BCHeatedVolumes(name_)
            ' The undo string holds the colour name that was in force before the change, so
            ' replaying it restores that colour.
            Dim CurSet As String = "heatedvolume.modify_BC_color(" + tmpBC.Name + ", " + User.getColorName(EMod.HeatedVolumeColor) + ")"
            EMod.HeatedVolumeColor = User.getColorFromNameOrARGB(colorStr)
            User.PrintUndoRedo(CurSet)
            User.PrintCmd("heatedvolume.modify_BC_color(" + name_ + ", " + colorStr + ")", True)
            User.PrintComment("Heated Volume < " + name_ + " > modified successfully", False)

        End Sub

        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            Dim tmpBC = EMod.BCHeatedVolumes(name_)
            ' The previous Heat goes into the undo string. Only the constant value is replaced;
            ' DataSW is left as it is.
            Dim CurSet As String = "heatedvolume.modify_BC_value(" + tmpBC.Name + ", " + CStr(tmpBC.Heat) + ")"
            tmpBC.Heat = CSng(value)
            User.PrintUndoRedo(CurSet)
            User.PrintCmd("heatedvolume.modify_BC_value(" + name_ + ", " + value + ")", True)
            User.PrintComment("Heated Volume < " + name_ + " > modified successfully", False)

        End Sub
        '--------------------------------------------
        Public Sub modify_HeatedVolume_plane(ByVal Name_ As String,
                                        ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String,
                                        ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String,
                                        ByVal PlaneSW_ As String, ByVal BListstr As String, Optional ByVal blnBlocks_ As String = "")

            Dim tmpBC = EMod.BCHeatedVolumes(Name_)
            ' The undo record uses the user-entered coordinates, the current block/solid list and
            ' the blocks flag that list was read under, captured before any change.
            Dim CurSet As String = "heatedvolume.modify_HeatedVolume_plane(" + tmpBC.Name + ", " +
                CStr(tmpBC.X1user) + ", " +
                CStr(tmpBC.Y1user) + ", " +
                CStr(tmpBC.Z1user) + ", " +
                CStr(tmpBC.X2user) + ", " +
                CStr(tmpBC.Y2user) + ", " +
                CStr(tmpBC.Z2user) + ", " +
                CStr(tmpBC.PlaneSW) + ", " + tmpBC.getBlkSolList() + ", " + CStr(tmpBC.blnBlocks) + ")"
            ' A blank flag keeps the blocks/solids mode the volume already has.
            If blnBlocks_ = "" Then blnBlocks_ = CStr(tmpBC.blnBlocks)
            ' The current data switch, include flag and an empty function string are passed,
            ' because only the geometry is being checked here.
            tmpBC.check_BCwSolsBlks_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, CStr(tmpBC.DataSW), "", CStr(tmpBC.Include), PlaneSW_, blnBlocks_)
            tmpBC.PlaneSW = CByte(PlaneSW_)
            tmpBC.setPlaneInfo(BListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, blnBlocks_)
            ' The undo record is written only once the new plane has been stored.
            User.PrintUndoRedo(CurSet)
            User.PrintCmd("heatedvolume.modify_HeatedVolume_plane(" + Name_ + ", " + X1_ + ", " + Y1_ + ", " + Z1_ + ", " + X2_ + ", " + Y2_ + ", " + Z2_ + ", " + PlaneSW_ + ", " + BListstr + ", " + blnBlocks_ + ")", True)
            User.PrintComment("Heated Volume < " + Name_ + " > modified successfully", False)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        End Sub
        '----------------------------------------------------------------------------------------------------------
        Public Sub modify_heatedvolumes_data(ByVal nameStr_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String,
                                        ByVal heat_ As String, ByVal totVolSW_ As String, Optional ByVal blnDistribute_ As String = "")
            ' Split on single spaces keeps empty entries, so doubled spaces give blank names,
            ' which go through the same guarded call as real ones.
            Dim names() As String = nameStr_.Split(" ")
            ' The level is raised before the loop and lowered after it, so it wraps all the
            ' per-name calls even when some of them fail.
            User.incMultiFuncLevel()
            For indx As Integer = 0 To names.Length - 1
                Try
                    ' A failure on one name becomes a warning and the loop moves on. The closing
                    ' success comment prints whatever the individual outcomes were.
                    modify_HeatedVolume_data(names(indx), DataSW_, FunctsTablesstr, heat_, totVolSW_, blnDistribute_)
                Catch ex As Exception
                    User.PrintWarn(names(indx) + " not modified")
                End Try
            Next indx
            User.decMultiFuncLevel()
            User.PrintCmd("heatedvolume.modify_HeatedVolumes_data(" + nameStr_ + ", " + DataSW_ + ", " + FunctsTablesstr + ", " +
                          heat_ + ", " + totVolSW_ + ", " + blnDistribute_ + ")", True)
            User.PrintComment("Heated Volumes < " + nameStr_ + " > modified successfully", False)
        End Sub
        '----------------------------------------------------------------------------------------------------------
        Public Sub modify_HeatedVolume_data(ByVal name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String,
                                        ByVal heat_ As String, ByVal totVolSW_ As String, Optional ByVal blnDistribute_ As String = "")
            Dim tmpBC = EMod.BCHeatedVolumes(name_)
            ' The undo string records the whole data state before any change: switch, functions
            ' and tables, heat, total/volumetric choice and distribute flag.
            Dim curSet As String = "heatedvolume.modify_HeatedVolume_data(" + tmpBC.Name + ", " + CStr(tmpBC.DataSW) + ", " + tmpBC.getFunTabStr(tmpBC.HeatVar_) + ", " + CStr(tmpBC.Heat) + ", " + CStr(tmpBC.TotVolSW) + ", " + CStr(tmpBC.blnDistribute) + ")"
            ' A blank argument keeps the current distribute setting.
            If blnDistribute_ = "" Then blnDistribute_ = CStr(tmpBC.blnDistribute)
            ' The current stored coordinates, plane switch and blocks flag are passed with the new
            ' data switch and function string, so only the data part is being validated.
            tmpBC.check_BCwSolsBlks_parameters(name_, CStr(tmpBC.X1), CStr(tmpBC.Y1), CStr(tmpBC.Z1), CStr(tmpBC.X2), CStr(tmpBC.Y2), CStr(tmpBC.Z2), DataSW_, FunctsTablesstr, CStr(tmpBC.Include), CStr(tmpBC.PlaneSW), CStr(tmpBC.blnBlocks))
            ' The switch is checked before any data is stored, so a bad one leaves the data as it was.
            If totVolSW_ <> 0 And totVolSW_ <> 1 Then
                Throw New Exception("Invalid Total/Volumetric Switch")
            End If
            ' In function mode the heat argument is not read. In constant mode a non-numeric value
            ' such as "abc" throws before DataSW changes.
            If DataSW_ = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, tmpBC.Functs, tmpBC.Tables)
            Else
                If IsNumeric(heat_) = False Then Throw New Exception("Invalid HeatedVolume Value")
                tmpBC.Heat = CSng(heat_)
            End If
            ' DataSW is stored after the heat check, so a bad heat value leaves the mode as it was.
            tmpBC.DataSW = DataSW_

            ' The switch was range-checked above, so this conversion sees only 0 or 1.
            tmpBC.TotVolSW = CByte(totVolSW_)
            Try
                ' A distribute string that does not convert throws here. By that point DataSW,
                ' Heat or the functions, and TotVolSW are already stored, and no undo record has
                ' been written yet.
                tmpBC.blnDistribute = blnDistribute_
            Catch ex As Exception
                Throw New Exception("Invalid distribute parameter < " + blnDistribute_ + " >. Usage: True / False")
            End Try

            User.PrintUndoRedo(curSet)
            User.PrintCmd("heatedvolume.modify_HeatedVolume_data(" + name_ + ", " + DataSW_ + ", " + FunctsTablesstr + ", " + heat_ + ", " + totVolSW_ + ", " + blnDistribute_ + ")", True)
            User.PrintComment("Heated Volume < " + name_ + " > modified successfully", False)
        End Sub


        '----------------------------------------------------------------------------------------------------------
        Public Sub delete_HeatedVolume(ByVal Name_ As String)
            ' The undo record is a full create call built before deletion, blnBlocks and
            ' blnDistribute included, so a replayed create keeps both flags.
            Dim tmpBC = EMod.BCHeatedVolumes(Name_)
            Dim CurSet As String = "heatedvolume.create_HeatedVolume(" + tmpBC.Name + ", " +
                CStr(tmpBC.X1user) + ", " +
                CStr(tmpBC.Y1user) + ", " +
                CStr(tmpBC.Z1user) + ", " +
                CStr(tmpBC.X2user) + ", " +
                CStr(tmpBC.Y2user) + ", " +
                CStr(tmpBC.Z2user) + ", " +
                CStr(tmpBC.PlaneSW) + ", " +
                tmpBC.getBlkSolList() + ", " +
                CStr(tmpBC.DataSW) + ", " +
                tmpBC.getFunTabStr(tmpBC.HeatVar_) + ", " +
                CStr(tmpBC.Include) + ", " +
                CStr(tmpBC.Heat) + ", " +
                CStr(tmpBC.TotVolSW) + ", " +
                CStr(tmpBC.blnBlocks) + ", " +
                CStr(tmpBC.blnDistribute) + ")"
            ' The undo string was built above, so it can still read every field before the entry
            ' leaves the collection.
            MyBase.Delete(Name_, EMod.BCHeatedVolumes)
            User.PrintUndoRedo(CurSet)
            User.PrintCmd("heatedvolume.delete_HeatedVolume(" + Name_ + ")", True)
            User.PrintComment("Heated Volume < " + Name_ + " > deleted successfully", False)
            ' The model is redrawn with BC_Change so the deleted volume disappears from all 2D
            ' windows.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        End Sub
        '----------------------------------------------------------------------------------------------------------
    End Class
    '-------------------------------------------------------------------------------------------
End Module
