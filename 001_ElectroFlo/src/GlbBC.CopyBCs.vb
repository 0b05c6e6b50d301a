' Copies point boundary conditions a set number of times, each copy shifted by a fixed step, and
' reports the result on the command log. The single method, copy_BCs, parses a bracketed list of
' "type name" entries and looks up each source through User. It then picks a branch by runtime
' type and calls that type's create method with shifted coordinates. On ArgumentException it
' retries once with a fresh name index from User. Errors for one entry are reported through
' User.PrintErr and do not stop the remaining entries, and the command is echoed once at the end
' between incMultiFuncLevel and decMultiFuncLevel.
Partial Module GlbBC
#Region " BC"
    <Serializable()> Partial Public MustInherit Class BC
        Inherits EFlo_Object

        ''' <summary>
        ''' All five arguments arrive as strings: the bracketed name list, the three step components
        ''' and the copy count. The step and count strings are converted with CDbl and CInt inside
        ''' every create call, so they parse with the current culture. Copy ii of a source sits at
        ''' its position plus ii times the step. For example, X1user = 0, dX_ = "0.5" and Copies_ =
        ''' "3" give copies at 0.5, 1.0 and 1.5. Both corners move by the same amount, so each copy
        ''' keeps the source's extent.
        ''' </summary>
        Public Sub copy_BCs(ByVal NamesStr As String, ByVal dX_ As String, ByVal dY_ As String, ByVal dZ_ As String, _
                            ByVal Copies_ As String)
            ' This value is used as the object prefix of the echoed command when no entry finishes
            ' its branch, for instance when every entry fails or is skipped.
            Dim cmdPrefix As String = "current"
            ' NamesStr has the form "[Type name][Type name]". Removing the trailing "]" characters
            ' first keeps Split from producing an empty last element. NamesStr is reassigned here,
            ' so the echo at the end shows the trimmed string. A Nothing NamesStr throws here,
            ' before the level counter is raised, and nothing catches it in this method.
            NamesStr = NamesStr.TrimEnd("]")
            ' "[Convection c1][Current i2" splits into "[Convection c1" and "[Current i2". An
            ' empty NamesStr still gives one empty element, and that element fails in the loop
            ' below.
            Dim names() As String = NamesStr.Split("]")
            ' This is paired with decMultiFuncLevel after the loop. Every per-entry exception is
            ' caught inside the loop, so a failing entry cannot skip the matching decrement.
            User.incMultiFuncLevel()
            For i As Integer = 0 To names.Length - 1
                Try
                    ' This strips the leading "[" left by the split, so "[Convection c1" becomes
                    ' "Convection c1".
                    names(i) = names(i).TrimStart("[")
                    ' cmd(0) is the first token and cmd(1) the second. An entry with no space has
                    ' no cmd(1), so the next line throws IndexOutOfRangeException, which the catch
                    ' below reports before moving on to the next entry.
                    Dim cmd() As String = names(i).Split(" ")
                    ' The tokens are passed in reverse order: the second token first and the first
                    ' token second. The result is then narrowed by TypeOf in the branches below.
                    Dim BCObj As BC = User.getBCOfType(cmd(1), cmd(0))
                    ' Only point-type sources reach the per-type branches. Every other source gets
                    ' a warning and no copies, so even Porosity and unrecognised types that are
                    ' not points produce a warning here rather than an exception.
                    If BCObj.PlaneSW = EFType.Point Then

                        ' Every branch below follows the same pattern. It casts the source, sets k
                        ' = 1, and for each ii builds a new object and calls its create method
                        ' with the name Name_k and the shifted coordinates. On ArgumentException
                        ' it fetches a new k from User and makes a single retry. It then
                        ' increments k.
                        If TypeOf BCObj Is BCConvection.Convection Then
                            Dim BC As BCConvection.Convection = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim Tname As String = ""
                                ' The linked node and correlation are passed by name. Defaulting
                                ' to "" avoids dereferencing a Nothing TNode or Correl.
                                If BC.TNode IsNot Nothing Then Tname = BC.TNode.Name
                                Dim Corrname As String = ""
                                If BC.Correl IsNot Nothing Then Corrname = BC.Correl.Name
                                ' k numbers the copies and is separate from the offset multiplier
                                ' ii. After a retry, k jumps to whatever index User returns and
                                ' keeps counting from there, while ii keeps stepping 1, 2, 3, and
                                ' so on.
                                Dim k As Integer = 1
                                ' CInt rounds a fractional count to the nearest even integer, so
                                ' "2.5" gives 2. A count of zero or less makes no copies, but the
                                ' entry still counts as done and sets cmdPrefix. A string that does
                                ' not parse throws InvalidCastException, not ArgumentException, so
                                ' it skips the retry and reaches the outer catch.
                                For ii As Integer = 1 To CInt(Copies_)
                                    ' A new object is made for each copy, so a failed first
                                    ' attempt and its retry both use this same instance.
                                    Dim BCcopy As New BCConvection.Convection
                                    Try
                                        ' All six user corner coordinates are shifted. The
                                        ' remaining arguments are copied from the source: the data
                                        ' switch, the multiplier and ambient tables as strings
                                        ' from getFunTabStr, the coefficient, the length, the
                                        ' direction, the velocity and the linked names.
                                        BCcopy.Create_Convection(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.CnvMult), _
                                                BC.Include, BC.Hvalue, BC.CharLength, Corrname, _
                                                BC.Direction, BC.TambSW, BC.Tambient, Tname, _
                                                BC.CorrSW, BC.Velocity, BC.getFunTabStr(BC.Tamb))
                                    Catch ex As ArgumentException
                                        ' If the first attempt raises ArgumentException, the index
                                        ' is recomputed from the BCConvections collection for the
                                        ' prefix Name_. If this returns 5, say, this copy becomes
                                        ' c1_5 and the next one tries c1_6. A second
                                        ' ArgumentException is not caught here, so it ends this
                                        ' entry's loop and goes to the outer handler; copies made
                                        ' before it remain.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCConvections)
                                        ' The retry repeats the first call exactly, differing only
                                        ' in the recomputed k.
                                        BCcopy.Create_Convection(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.CnvMult), _
                                                BC.Include, BC.Hvalue, BC.CharLength, Corrname, _
                                                BC.Direction, BC.TambSW, BC.Tambient, Tname, _
                                                BC.CorrSW, BC.Velocity, BC.getFunTabStr(BC.Tamb))
                                    End Try
                                    ' This advances the name index whether the copy used the first
                                    ' attempt or the retry.
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCCurrent.Current Then
                            ' This branch has the same structure as the Convection branch. It
                            ' copies the current value, its variation table string, the direction
                            ' and GeomType, and resolves name collisions against BCCurrents.
                            Dim BC As BCCurrent.Current = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                ' The name index restarts at 1 for every source entry, so each
                                ' source's copies are numbered independently under its own name.
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCCurrent.Current
                                    Try
                                        BCcopy.create_Current(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.CurrVar_), _
                                                BC.Include, BC.CurrentValue, BC.Direction, BC.GeomType)
                                    Catch ex As ArgumentException
                                        ' The index is recomputed against the BCCurrents
                                        ' collection, matching the type being created.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCCurrents)
                                        BCcopy.create_Current(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.CurrVar_), _
                                                BC.Include, BC.CurrentValue, BC.Direction, BC.GeomType)
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCHeatedVolume.HeatedVolume Then
                            ' This branch copies the heat value, its table string and TotVolSW.
                            ' The last two arguments are always the literal "False", whatever the
                            ' source holds.
                            Dim BC As BCHeatedVolume.HeatedVolume = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCHeatedVolume.HeatedVolume
                                    Try
                                        BCcopy.create_HeatedVolume(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.HeatVar_), _
                                                BC.Include, BC.Heat, BC.TotVolSW, "False", "False")
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCHeatedVolumes.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCHeatedVolumes)
                                        BCcopy.create_HeatedVolume(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.HeatVar_), _
                                                BC.Include, BC.Heat, BC.TotVolSW, "False", "False")
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCHeatFlux.HeatFlux Then
                            ' This branch copies the heat flux value, its variation table and the
                            ' direction. Both corners are shifted as in the other area-type
                            ' branches.
                            Dim BC As BCHeatFlux.HeatFlux = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCHeatFlux.HeatFlux
                                    Try
                                        BCcopy.create_heatflux(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.HFluxVar_), _
                                                BC.Include, BC.HFlux, BC.Direction)
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCHeatFluxes.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCHeatFluxes)
                                        BCcopy.create_heatflux(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.HFluxVar_), _
                                                BC.Include, BC.HFlux, BC.Direction)
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCPointSource.PointSource Then
                            ' Unlike the other branches, this one reads X1, Y1 and Z1 rather than
                            ' the user coordinates, and passes only one position, because the
                            ' create call takes a single point.
                            Dim BC As BCPointSource.PointSource = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCPointSource.PointSource
                                    Try
                                        ' The offset is applied once per axis to the single point.
                                        ' The last argument is the literal "", so the copy gets no
                                        ' value from the source for that parameter.
                                        BCcopy.create_PointSource(BC.Name & "_" & k, _
                                                BC.X1 + CDbl(dX_) * ii, _
                                                BC.Y1 + CDbl(dY_) * ii, BC.Z1 + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.PSrcVar_), _
                                                BC.Include, BC.SourceValue, BC.SourceSW, "")
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCPointSources.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCPointSources)
                                        BCcopy.create_PointSource(BC.Name & "_" & k, _
                                                BC.X1 + CDbl(dX_) * ii, _
                                                BC.Y1 + CDbl(dY_) * ii, BC.Z1 + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.PSrcVar_), _
                                                BC.Include, BC.SourceValue, BC.SourceSW, "")
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCPorosity.Porosity Then
                            ' Porosity has no copy path. The exception is caught by the outer
                            ' handler, reported through PrintErr, and the loop continues with the
                            ' next entry.
                            Throw New Exception(BCObj.GetType.Name & " case not implemented in copy_BCs()")

                        ElseIf TypeOf BCObj Is BCRadiation.Radiation Then
                            ' This branch copies emissivity, direction, ambient temperature and
                            ' view factor with its data switch. The view-factor table string is
                            ' built by User.getFunTabStr from the separate VFuncts and VTables
                            ' members, not by the instance method used for the ambient table.
                            Dim BC As BCRadiation.Radiation = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCRadiation.Radiation
                                    Try
                                        BCcopy.create_radiation(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.TambVar_), _
                                                BC.Include, BC.Emissivity, BC.Direction, BC.Tambient, _
                                                BC.ViewFactor, BC.DataVFSW, _
                                                User.getFunTabStr(BC.VFuncts, BC.VTables))
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCRadiations.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCRadiations)
                                        BCcopy.create_radiation(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.TambVar_), _
                                                BC.Include, BC.Emissivity, BC.Direction, BC.Tambient, _
                                                BC.ViewFactor, BC.DataVFSW, _
                                                User.getFunTabStr(BC.VFuncts, BC.VTables))
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCResist.Resistance Then
                            ' This branch copies the resistance value, its table string, the
                            ' direction and ThermElecSW.
                            Dim BC As BCResist.Resistance = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCResist.Resistance
                                    Try
                                        BCcopy.create_resistance(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.ResVar_), _
                                                BC.Include, BC.Resist, BC.Direction, BC.ThermElecSW)
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCResistances.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCResistances)
                                        BCcopy.create_resistance(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.ResVar_), _
                                                BC.Include, BC.Resist, BC.Direction, BC.ThermElecSW)
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCTemp.Temperature Then
                            ' This branch copies the temperature value, direction, CondSW and
                            ' GeomType, plus three values read from ThermCoef. A Nothing ThermCoef
                            ' throws NullReferenceException while the arguments are built, which
                            ' the outer handler reports.
                            Dim BC As BCTemp.Temperature = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCTemp.Temperature
                                    Try
                                        BCcopy.create_temperature(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.TempVar_), _
                                                BC.Include, _
                                                BC.TempValue, BC.Direction, BC.CondSW, BC.GeomType, _
                                                BC.ThermCoef.DataSW, BC.ThermCoef.Value, BC.getFunTabStr(BC.ThermCoef))
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCTemperatures.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCTemperatures)
                                        BCcopy.create_temperature(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.TempVar_), _
                                                BC.Include, _
                                                BC.TempValue, BC.Direction, BC.CondSW, BC.GeomType, _
                                                BC.ThermCoef.DataSW, BC.ThermCoef.Value, BC.getFunTabStr(BC.ThermCoef))
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCVelocity.Velocity Then
                            ' Its create method takes no PlaneSW and no "" argument. Instead it
                            ' takes the velocity value, the direction, and the three vector
                            ' components XVec, YVec and ZVec, copied unchanged so only the
                            ' position moves.
                            Dim BC As BCVelocity.Velocity = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCVelocity.Velocity
                                    Try
                                        BCcopy.create_Velocity(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.DataSW, BC.getFunTabStr(BC.VelVar_), _
                                                BC.Include, BC.VelocityValue, BC.Direction, BC.XVec, BC.YVec, BC.ZVec)
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCVelocities.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCVelocities)
                                        BCcopy.create_Velocity(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.DataSW, BC.getFunTabStr(BC.VelVar_), _
                                                BC.Include, BC.VelocityValue, BC.Direction, BC.XVec, BC.YVec, BC.ZVec)
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        ElseIf TypeOf BCObj Is BCVoltage.Voltage Then
                            ' This branch copies the voltage value, direction, GeomType, and the
                            ' value, switch and table string of ResistVar. Like ThermCoef above,
                            ' ResistVar must not be Nothing, or the argument list throws before
                            ' the create call runs.
                            Dim BC As BCVoltage.Voltage = BCObj
                            If BC.PlaneSW = EFType.Point Then
                                Dim k As Integer = 1
                                For ii As Integer = 1 To CInt(Copies_)
                                    Dim BCcopy As New BCVoltage.Voltage
                                    Try
                                        BCcopy.create_Voltage(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.VoltVar_), _
                                                BC.Include, BC.VoltageValue, BC.Direction, BC.GeomType, _
                                                BC.ResistVar.Value, BC.ResistVar.DataSW, BC.getFunTabStr(BC.ResistVar))
                                    Catch ex As ArgumentException
                                        ' The fallback index is drawn from BCVoltages.
                                        k = User.getNextNameIndexDict(BC.Name & "_", EMod.BCVoltages)
                                        BCcopy.create_Voltage(BC.Name & "_" & k, _
                                                BC.X1user + CDbl(dX_) * ii, _
                                                BC.Y1user + CDbl(dY_) * ii, BC.Z1user + CDbl(dZ_) * ii, _
                                                BC.X2user + CDbl(dX_) * ii, BC.Y2user + CDbl(dY_) * ii, _
                                                BC.Z2user + CDbl(dZ_) * ii, _
                                                BC.PlaneSW, "", BC.DataSW, BC.getFunTabStr(BC.VoltVar_), _
                                                BC.Include, BC.VoltageValue, BC.Direction, BC.GeomType, _
                                                BC.ResistVar.Value, BC.ResistVar.DataSW, BC.getFunTabStr(BC.ResistVar))
                                    End Try
                                    k += 1
                                Next ii
                            Else
                                User.PrintWarn(cmd(0) & " " & cmd(1) & " will not be copied because it is associated to geometry")
                            End If

                        Else
                            ' Any other point-type class raises the same not-implemented error as
                            ' Porosity. The outer handler reports it and the loop goes on.
                            Throw New Exception(BCObj.GetType.Name & " case not implemented in copy_BCs()")
                        End If
                        ' Reached only when the branch above raised nothing, so failed,
                        ' unsupported and non-point entries never set cmdPrefix.
                        cmdPrefix = cmd(0)
                    Else
                        ' The entry is skipped with a warning. cmdPrefix is left unchanged, and no
                        ' exception is raised.
                        User.PrintWarn(cmd(0) & " " & cmd(1) & " will not copy because it is associated to geometry")
                    End If

                Catch ex As Exception
                    ' Each entry's failure, whether a parse error, an unknown name, an unsupported
                    ' type or a failed retry, is reported here. This lets the For loop continue
                    ' with the next entry instead of abandoning the whole list.
                    User.PrintErr(ex, True, "")
                End Try
            Next i

            ' This is reached after every entry has been handled, because all per-entry exceptions
            ' were caught above.
            User.decMultiFuncLevel()
            ' The command is echoed once for the whole list. Its prefix is the type token of the
            ' last entry that completed its branch, or "current" if none did. The copy count and
            ' step are echoed as the original strings.
            User.PrintCmd(cmdPrefix & ".copy_BCs(" & NamesStr & ", " & dX_ & ", " & dY_ & ", " & dZ_ & ", " & Copies_ & ")", True)
            ' This confirmation is printed after the loop, whatever the outcome of each entry;
            ' individual failures appear only through the PrintErr and PrintWarn messages above.
            User.PrintComment("BCs " + NamesStr + " copied successfully", False)
        End Sub

    End Class
#End Region



End Module
