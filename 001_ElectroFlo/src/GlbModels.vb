Option Strict Off
Option Explicit On

Imports XPTable.Models
Imports System.Windows.Forms
Imports System.Drawing

Partial Module GlbModel
    Partial Class Model


        ''' <summary>
        ''' Applies the model settings dialog in one step: temperature, electrical, gravity,
        ''' radiation, unit and tolerance. It then records an undo step and the command with the new
        ''' arguments. An invalid value shows a message box and leaves the sub before the undo step
        ''' and command are written.
        ''' </summary>
        Public Sub modify_model(ByVal sw3d_ As Boolean, ByVal Unit As String, ByVal swTransient_ As Boolean, ByVal swTurb_ As Boolean, ByVal Temp_ As Single, ByVal swGravity_ As Boolean, ByVal Gravity As Single, ByVal VectorX As Single, ByVal VectorY As Single, ByVal VectorZ As Single, ByVal swElec_ As Boolean, ByVal Voltage_ As Single, ByVal swRad_ As Boolean, ByVal RadMin_ As Single, ByVal RadMax_ As Single, ByVal Tolerance_ As Single)
            Dim NewTemp As Single
            Dim vartype As Object
            Dim i_ As Object
            Dim response As Short
            Dim GravSW As Boolean

            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod
            If CMod Is Nothing Then Throw New Exception("No model loaded")
            '**************************************************************

            If CMod.ModelVars.grav_mag = 0 Then
                GravSW = False
            Else
                GravSW = True
            End If
            ' Built before any field is changed, so it holds the prior values and is what
            ' PrintUndoRedo records as the undo step.
            Dim cmd As String = "model.modify_model(" & CMod.ModelVars.Sw3D & ", " & CMod.LengthUnit.ToString & ", " & CMod.ModelVars.swTransient & ", " & CMod.ModelVars.swTurb & ", " & CMod.ModelVars.Temp & ", " & GravSW & ", " & CMod.ModelVars.grav_mag & ", " & CMod.ModelVars.grav_x & ", " & CMod.ModelVars.grav_y & ", " & CMod.ModelVars.grav_z & ", " & CMod.ModelVars.swElect & ", " & CMod.ModelVars.Voltage & ", " & CMod.ModelVars.swRad & ", " & CMod.RadMin & ", " & CMod.RadMax & ", " & CMod.Tolerance & ")"

            'DATA CHECK 
            'check temp
            NewTemp = CMod.ModelVars.Temp
            vartype = 0
            GlbBas.Check_Text_Data((Temp_), 0.0, 0.0, vartype)
            If vartype = 1 Then
                response = MsgBox("Initial Temperature Value Provided Is Invalid. Correct Before Continuing!", MsgBoxStyle.Critical, "Data Input Error")
                Exit Sub
            End If
            'check for temp < absolute zero
            If Val(Temp_) < -273 Then
                response = MsgBox("Initial Temperature < Absolute Zero! Correct Before Continuing.", MsgBoxStyle.Critical, "Data Input Error")
                Exit Sub
            End If
            'check graviation acceleration value
            vartype = 0
            GlbBas.Check_Text_Data((Gravity), 0.0, 0.0, vartype)
            If vartype = 1 Then
                response = MsgBox("Grav. Accel. Value Provided Is Invalid! Correct Before Continuing!", MsgBoxStyle.Critical, "Data Input Error")
                Exit Sub
            End If
            'check vectorX
            GlbBas.Check_Text_Data(VectorX, 0.0, 0.0, vartype)
            If vartype = 1 Then
                response = MsgBox("Gravity x Vector Direction Value Provided Is Invalid! Correct Before Continuing!", MsgBoxStyle.Critical, "Data Input Error")
                Exit Sub
            End If
            'check vectorY
            GlbBas.Check_Text_Data(VectorY, 0.0, 0.0, vartype)
            If vartype = 1 Then
                response = MsgBox("Gravity y Vector Direction Value Provided Is Invalid! Correct Before Continuing!", MsgBoxStyle.Critical, "Data Input Error")
                Exit Sub
            End If
            'check vectorZ
            GlbBas.Check_Text_Data(VectorZ, 0.0, 0.0, vartype)
            If vartype = 1 Then
                response = MsgBox("Gravity z Vector Direction Value Provided Is Invalid! Correct Before Continuing!", MsgBoxStyle.Critical, "Data Input Error")
                Exit Sub
            End If

            ' set gravity and direction vector
            If swGravity_ = True Then
                'check that atleast 1 vector component is nonzero
                i_ = 0
                If Math.Abs(Val(VectorX)) > 0.0 Then
                    i_ = i_ + 1
                End If
                If Math.Abs(Val(VectorY)) > 0.0 Then
                    i_ = i_ + 1
                End If
                If Math.Abs(Val(VectorZ)) > 0.0 Then
                    i_ = i_ + 1
                End If
                If i_ < 1 Then
                    response = MsgBox("At Least 1 Gravity Vector Component Must Be NonZero! Correct Before Continuing.", MsgBoxStyle.Critical, "Data Input Error")
                    Exit Sub
                End If
                CMod.ModelVars.grav_mag = Val(Gravity)
                CMod.ModelVars.grav_x = Val(VectorX)
                CMod.ModelVars.grav_y = Val(VectorY)
                CMod.ModelVars.grav_z = Val(VectorZ)
            ElseIf swGravity_ = False Then
                ' Gravity off is stored as magnitude 0. The undo command above reads grav_mag = 0
                ' back as gravity switched off.
                CMod.ModelVars.grav_mag = 0
                'doesnt do anyhting just in case we uncheck off it still shows the old dir
                CMod.ModelVars.grav_x = Val(VectorX)
                CMod.ModelVars.grav_y = Val(VectorY)
                CMod.ModelVars.grav_z = Val(VectorZ)
            End If

            CMod.ModelVars.GravSW = swGravity_

            CMod.ModelVars.swRad = swRad_

            ' Radiation sizes are only checked and stored when radiation is on. Otherwise RadMin
            ' and RadMax keep their previous values.
            If swRad_ = True Then
                'CHECK FOR VARIABLE VALIDITY
                'Xmins
                vartype = 0
                GlbBas.Check_Text_Data((RadMin_), 0.0, 0.0, vartype)
                If vartype = 1 Then
                    response = MsgBox("Radiation Surface Min. Size Value Provided Is Invalid! Correct Before Continuing!", MsgBoxStyle.Critical, "Data Input Error")
                    Exit Sub
                End If
                'Y MIN
                GlbBas.Check_Text_Data((RadMax_), 0.0, 0.0, vartype)
                If vartype = 1 Then
                    response = MsgBox("Radiation Surface Max. Size Value Provided Is Invalid! Correct Before Continuing!", MsgBoxStyle.Critical, "Data Input Error")
                    Exit Sub
                End If

                CMod.RadMin = Val(RadMin_)
                CMod.RadMax = Val(RadMax_)
            End If


            'modify the  model

            If GlbDefinition.User.isAtLeastEval3 Then
                ' Transient mode is only kept for users at Eval3 level or above. For everyone else
                ' it is forced off whatever was passed.
                CMod.ModelVars.swTransient = swTransient_
            Else
                CMod.ModelVars.swTransient = False
            End If
            CMod.ModelVars.swTurb = swTurb_
            CMod.ModelVars.Temp = Val(Temp_)

            CMod.ModelVars.swElect = swElec_
            If swElec_ = True Then
                CMod.ModelVars.Voltage = Val(Voltage_)
                MDI3D.ElectricalOn()
            Else
                MDI3D.ElectricalOff()
            End If

            ' The unit is looked up by name in LengthUnits. UnitChange then takes that unit's
            ' conversion multiplier.
            CMod.LengthUnit = GlbDefinition.User.getObjectFromList(Unit, GlbModel.CMod.LengthUnits)
            CMod.UnitChange = CMod.LengthUnit.ConversionMult

            'change tolerance

            'check if new tol is equal or smaller than old tolerance 
            '==>it is if previously entered vector is mult of new vector
            If CMod.Tolerance <> Tolerance_ Then
                CMod.modify_tolerance(Tolerance_)
            End If
            CMod.Tolerance = Tolerance_

            GlbFormDeclaration.InitialEnableToolStrip()
            ' Undo is recorded only after every check has passed. The early exits above record
            ' nothing.
            Call GlbDefinition.User.PrintUndoRedo(cmd)

            'Print Command
            GlbDefinition.User.PrintCmd("model.modify_model(" & sw3d_ & ", " & Unit & ", " & swTransient_ & ", " & swTurb_ & ", " & Temp_ & ", " & swGravity_ & ", " & Gravity & ", " & VectorX & ", " & VectorY & ", " & VectorZ & ", " & swElec_ & ", " & Voltage_ & ", " & swRad_ & ", " & RadMin_ & ", " & RadMax_ & ", " & Tolerance_ & ")", True)
            'Print Comment
            GlbDefinition.User.PrintComment("Model modified successfully.", False)
        End Sub


        ''' <summary>
        ''' Sets the model tolerance. When the old tolerance is not a whole multiple of the new one,
        ''' it rebuilds all key points and refits every block and planar BC. Any block or BC that
        ''' collapses to zero width on an axis is widened by one tolerance, with a warning.
        ''' </summary>
        Public Sub modify_tolerance(ByVal tol_ As Single)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************

            Dim b As GlbBlk.Block
            Dim X, Y, Z As Single
            Dim changedtemp As Boolean

            Dim oldvec, vec As Single
            ' Read before the overwrite below, since the Mod test needs the previous tolerance.
            oldvec = CMod.Tolerance

            'set tolerance of model
            CMod.Tolerance = tol_

            'IF NEW TOL IS GREATER THAN ANY DIM IN BLOCK, THE
            'KEY VALUES MUST CHANGE OR THEY WONT BE CHECKED 
            'SO WE MUST DELETE ALL DATA AND RELOAD ALL, (PUT THE
            ' ADD KEYS INTO THE MODIFY CODE) AND RECHECK FOR PRECISION



            'need to delete all entries and recreate them so the data check will not deter the reinserting of keys
            vec = (oldvec Mod tol_)
            If vec <> 0 Then
                'new tol is greater so clear all data and read it back so no key errors occur during tabpanel check when recreated
                GlbModel.CMod.MeshProperties.KeyPntsX.Clear()
                GlbModel.CMod.MeshProperties.KeyPntsY.Clear()
                GlbModel.CMod.MeshProperties.KeyPntsZ.Clear()

                For Each key As GlbKey.UserKey In GlbModel.CMod.UserKeys
                    'runs code from form update sub. but no checks as it is done implicitly
                    '1. Put in X Vectors, 2. put in Y vectors, 3. put in Z vectors
                    'UPDATE ALL KEY POINTS IN LISTS
                    key.AddToKeyPntList()
                Next key


                ' when we get here, ALL keys have been recreated
                'this is because the tolerance has possible changed
                'if so the blocks and bcs must now be checked so the new tolerance for checking data for the block and bc
                'cannot be less than the tolerance and still have it like they put it in as done by tablePanel2_validating

                For Each b In GlbModel.CMod.Blk_Ordered
                    ' Keys are cleared so setGlobalBlockDimensions has to reassign them from the
                    ' user-entered coordinates under the new tolerance.
                    b.X1key = Nothing
                    b.X2key = Nothing
                    b.Y1key = Nothing
                    b.Y2key = Nothing
                    b.Z1key = Nothing
                    b.Z2key = Nothing
                    'reload the 3D blocks values so these checks are done from other data
                    '(to set key and pnt values and ensure that the new tolerance is valid
                    '(i.e. if before it was 1.5, and tol is changed to 1, the block would only load
                    'from the table data if the tolerance was <= 0.5 
                    b.setGlobalBlockDimensions(b.X1user, b.X2user, b.Y1user, b.Y2user, b.Z1user, b.Z2user)

                    'check precision for current block
                    'changedtemp is false EQUALS do not redraw
                    X = b.X2
                    Y = b.Y2
                    Z = b.Z2
                    changedtemp = False


                    ' Keys are compared by reference. If both ends of the block now resolve to the
                    ' same key object, the block has no extent on that axis. Its far end is then
                    ' set one tolerance past X1. Example: with a tolerance of 1 and a block from
                    ' 0.2 to 0.6 that snaps to one key, X2 becomes X1 + 1.
                    If b.X1key Is b.X2key Then
                        GlbDefinition.User.PrintWarn(b.ToString & " has been expanded in X direction because it was less than the model tolerance")
                        X = b.X1 + CDbl(GlbModel.CMod.Tolerance)
                        changedtemp = True
                    End If
                    If b.Y1key Is b.Y2key Then
                        GlbDefinition.User.PrintWarn(b.ToString & " has been expanded in Y direction because it was less than the model tolerance")
                        Y = b.Y1 + CDbl(GlbModel.CMod.Tolerance)
                        changedtemp = True
                    End If
                    If b.Z1key Is b.Z2key Then
                        GlbDefinition.User.PrintWarn(b.ToString & " has been expanded in Z direction because it was less than the model tolerance")
                        Z = b.Z1 + CDbl(GlbModel.CMod.Tolerance)
                        changedtemp = True
                    End If

                    If changedtemp = True Then
                        'blocked changed due to tol change
                        b.setGlobalBlockDimensions(b.X1user, X, b.Y1user, Y, b.Z1user, Z)
                    End If
                Next b

                'now do the same for all bcs
                Dim B_ As GlbBC.BC
                ' Only BCs with PlaneSW = 1 are refitted; other BCs keep their keys.
                For Each B_ In GlbModel.CMod.BCs_List
                    'do only planer bcs
                    If B_.PlaneSW = 1 Then

                        'reload the bcs values so these checks are done from other data
                        '(to set key and pnt values and ensure that the new tolerance is valid
                        '(i.e. if before it was 1.5, and tol is changed to 1, the bc would only load
                        'from the table data if the tolerance was <= 0.5 
                        B_.X1Key = Nothing
                        B_.X2Key = Nothing
                        B_.Y1Key = Nothing
                        B_.Y2Key = Nothing
                        B_.Z1Key = Nothing
                        B_.Z2Key = Nothing

                        ' Argument order here is X1, Y1, Z1, X2, Y2, Z2. That is not the pairwise
                        ' order used by setGlobalBlockDimensions.
                        B_.setGlobalBCDimensions(B_.X1user, B_.Y1user, B_.Z1user, B_.X2user, B_.Y2user, B_.Z2user)

                        'check precision for current bc
                        'changedtemp is false EQUALS do not redraw
                        X = B_.X2
                        Y = B_.Y2
                        Z = B_.Z2
                        changedtemp = False

                        If B_.X1Key Is B_.X2Key Then
                            ' A planar BC is expected to share one key on the axis where the user
                            ' gave the same start and end value. It is only widened when the user
                            ' values differ and were merged by the new tolerance.
                            If B_.X1user <> B_.X2user Then
                                GlbDefinition.User.PrintWarn(B_.ToString & " has been expanded in X direction because it was less than the model tolerance")
                                X = B_.X1 + CDbl(GlbModel.CMod.Tolerance)
                                changedtemp = True
                            End If
                        End If
                        If B_.Y1Key Is B_.Y2Key Then
                            If B_.Y1user <> B_.Y2user Then
                                GlbDefinition.User.PrintWarn(B_.ToString & " has been expanded in Y direction because it was less than the model tolerance")
                                Y = B_.Y1 + CDbl(GlbModel.CMod.Tolerance)
                                changedtemp = True
                            End If
                        End If
                        If B_.Z1Key Is B_.Z2Key Then
                            If B_.Z1user <> B_.Z2user Then
                                GlbDefinition.User.PrintWarn(B_.ToString & " has been expanded in Z direction because it was less than the model tolerance")
                                Z = B_.Z1 + CDbl(GlbModel.CMod.Tolerance)
                                changedtemp = True
                            End If
                        End If

                        If changedtemp = True Then
                            B_.setGlobalBCDimensions(B_.X1user, B_.Y1user, B_.Z1user, X, Y, Z)
                        End If
                    End If

                Next B_
            End If
        End Sub


        ''' <summary>
        ''' The string is converted to Boolean under Option Strict Off. "True", "False" and numeric
        ''' strings convert, anything else throws. The old flag is then restored and an exception
        ''' naming the input is raised before any command is logged. The other flag setters below
        ''' follow the same pattern.
        ''' </summary>
        Public Sub modify_transient_flag(ByVal transFlag As String)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************
            'store the old transflag
            Dim old_bool As Boolean = CMod.ModelVars.swTransient
            'change the swTransient flag
            Try
                CMod.ModelVars.swTransient = transFlag
            Catch ex As Exception
                CMod.ModelVars.swTransient = old_bool
                Throw New Exception("Invalid transient flag < " & transFlag & " >")
            End Try

            GlbDefinition.User.PrintCmd("model.modify_transient_flag(" & transFlag & ")", True)

            'Print Comment
            GlbDefinition.User.PrintComment("Model transient flag modified successfully.", False)
        End Sub

        Public Sub modify_turbulent_flag(ByVal turbFlag As String)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************
            'store the old turbulent flag
            Dim old_bool As Boolean = CMod.ModelVars.swTurb
            'change the swTurb flag
            Try
                CMod.ModelVars.swTurb = turbFlag
            Catch ex As Exception
                CMod.ModelVars.swTurb = old_bool
                Throw New Exception("Invalid turbulent flag < " & turbFlag & " >")
            End Try

            GlbDefinition.User.PrintCmd("model.modify_turbulent_flag(" & turbFlag & ")", True)

            'Print Comment
            GlbDefinition.User.PrintComment("Model turbulent flag modified successfully.", False)
        End Sub

        Public Sub modify_initial_temperature(ByVal initTemp As String)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************
            'store the old initial temperature
            Dim old_temp As Single = CMod.ModelVars.Temp

            'change the initial temperature
            Try
                ' The string is converted to Single under Option Strict Off, using the current
                ' culture. A non-numeric string throws and the old temperature is put back.
                CMod.ModelVars.Temp = initTemp
            Catch ex As Exception
                CMod.ModelVars.Temp = old_temp
                Throw New Exception("Invalid Temperature < " & initTemp & " >")
            End Try

            GlbDefinition.User.PrintCmd("model.modify_initial_temperature(" & initTemp & ")", True)

            'Print Comment
            GlbDefinition.User.PrintComment("Model initial temperature modified successfully.", False)
        End Sub

        Public Sub modify_gravity_direction(ByVal dir_ As String)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************
            Select Case dir_.ToLower
                Case "-z"
                    ' Sets a unit vector along one axis and zeroes the other two components.
                    CMod.ModelVars.grav_z = -1.0#
                    CMod.ModelVars.grav_x = 0
                    CMod.ModelVars.grav_y = 0
                Case "+z"
                    CMod.ModelVars.grav_z = 1.0#
                    CMod.ModelVars.grav_x = 0
                    CMod.ModelVars.grav_y = 0
                Case "-y"
                    CMod.ModelVars.grav_y = -1.0#
                    CMod.ModelVars.grav_x = 0
                    CMod.ModelVars.grav_z = 0
                Case "+y"
                    CMod.ModelVars.grav_y = 1.0#
                    CMod.ModelVars.grav_x = 0
                    CMod.ModelVars.grav_z = 0
                Case "-x"
                    CMod.ModelVars.grav_x = -1.0#
                    CMod.ModelVars.grav_y = 0
                    CMod.ModelVars.grav_z = 0
                Case "+x"
                    CMod.ModelVars.grav_x = 1.0#
                    CMod.ModelVars.grav_y = 0
                    CMod.ModelVars.grav_z = 0
                Case Else
                    Throw New Exception("Invalid Gravity Direction < " & dir_ & " > (syntax: -z, +x, etc.")
            End Select

            GlbDefinition.User.PrintCmd("model.modify_gravity_direction(" & dir_ & ")", True)

            'Print Comment
            GlbDefinition.User.PrintComment("Model gravity direction modified successfully.", False)
        End Sub

        Public Sub modify_electrical_flag(ByVal incElec_ As String)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************
            'store the old electrical flag
            Dim old_bool As Boolean = CMod.ModelVars.swElect
            'change the electrical flag
            Try
                CMod.ModelVars.swElect = incElec_
            Catch ex As Exception
                CMod.ModelVars.swElect = old_bool
                Throw New Exception("Invalid electrical flag < " & incElec_ & " >")
            End Try

            GlbDefinition.User.PrintCmd("model.modify_electrical_flag(" & incElec_ & ")", True)

            'Print Comment
            GlbDefinition.User.PrintComment("Model electrical flag modified successfully.", False)
        End Sub

        Public Sub modify_radiation_flag(ByVal incRad_ As String)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************
            'store the old radiation flag
            Dim old_bool As Boolean = CMod.ModelVars.swRad
            'change the radiation flag 
            Try
                CMod.ModelVars.swRad = incRad_
            Catch ex As Exception
                CMod.ModelVars.swRad = old_bool
                Throw New Exception("Invalid radiation flag < " & incRad_ & " >")
            End Try

            GlbDefinition.User.PrintCmd("model.modify_radiation_flag(" & incRad_ & ")", True)

            'Print Comment
            GlbDefinition.User.PrintComment("Model radiation flag modified successfully.", False)
        End Sub

        Public Sub modify_cfd_flag(ByVal cfd_ As String)
            '**************** Get handle to currently-viewed model
            Dim CMod As Model = GlbModel.CMod()
            '**************************************************************
            'store the old CFD flag
            Dim old_bool As Boolean = CMod.ModelVars.SwCFD
            'change the CFD flag 
            Try
                CMod.ModelVars.SwCFD = cfd_
            Catch ex As Exception
                CMod.ModelVars.SwCFD = old_bool
                Throw New Exception("Invalid CFD flag < " & cfd_ & " >")
            End Try

            GlbDefinition.User.PrintCmd("model.modify_cfd_flag(" & cfd_ & ")", True)

            'Print Comment
            GlbDefinition.User.PrintComment("Model CFD flag modified successfully.", False)
        End Sub


        Public Sub modify_slv_params(ByVal MaxFlow_ As String, ByVal MaxOver_ As String, ByVal MaxField_ As String, ByVal Overall_ As String, ByVal Flow_ As String, ByVal Temp_ As String, ByVal Velocity_ As String, ByVal Pressure_ As String, ByVal ThermRelax_ As String, ByVal FlowRelax_ As String)
            'modify_solver_params also modifies hidden solver parameters
            GlbDefinition.User.incMultiFuncLevel()
            ' The nested call is bracketed by incMultiFuncLevel and decMultiFuncLevel so it runs
            ' as part of this command. Its last two parameters are passed as fixed values.
            Try
                CMod.modify_solver_params(MaxFlow_, MaxOver_, MaxField_, Overall_, Flow_, Temp_, Velocity_, Pressure_, 0.25, 0.07)
                ' The relaxation factors are not passed to modify_solver_params and are set directly
                ' here. CDbl throws on a non-numeric string.
                CMod.SolverVars.Flow_Relaxation = CDbl(FlowRelax_)
                CMod.SolverVars.Thermal_Relaxation = CDbl(ThermRelax_)
            Finally
                GlbDefinition.User.decMultiFuncLevel()
            End Try
            GlbDefinition.User.PrintCmd("model.modify_slv_params(" & MaxFlow_ & ", " & MaxOver_ & ", " & MaxField_ & ", " & Overall_ & ", " & Flow_ & ", " & Temp_ & ", " & Velocity_ & ", " & Pressure_ & ", " & ThermRelax_ & ", " & FlowRelax_ & ")", True)

            GlbDefinition.User.PrintComment("Model Solver Parameters modified successfully.", False)
        End Sub

    End Class
End Module
