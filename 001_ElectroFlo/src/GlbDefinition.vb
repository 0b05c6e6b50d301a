Imports System.Math
Imports XPTable.Models
Imports System.IO
Imports System.Drawing.Drawing2D
Imports Kitware.VTK

Module GlbDefinition
    ''' <summary>
    ''' Holds the session's flags for command logging, undo and drawing, together with the
    ''' shared helpers. Only lstCommands_ is Shared; every other field belongs to the instance.
    ''' </summary>
    Public Structure User_Functions
        Public Undo As Boolean
        Public Redo As Boolean
        Public DontOpenStuff As Boolean
        Private MultiFunctionLevel_ As Byte
        Public MultiFunctionFirstCmd As Boolean
        Public Const QUOTE_DBL As String = """"
        Public PlayingSessionFile As Boolean
        Private DontAddUndo_ As Boolean
        Private errorChecking_ As Byte
        Private sessionCall_ As Boolean
        Public TextBoxSelected As RegionTBEnum


        Private TreeViewNeedsUpdate_ As Boolean
        Private ListViewNeedsUpdate_ As Boolean

        ''' <summary>
        ''' Console history in display order. The values in UndoIndices are positions in this
        ''' list.
        ''' </summary>
        Public Shared lstCommands_ As New List(Of StringColorCmd)

        'method to remove decimal for int values
        Public Function NumberToString(ByVal [number] As Object) As String

            ' 3 becomes "3.0" and 2.5 stays "2.5"; only the presence of a "." in the text is
            ' tested.
            Dim val As String

            val = [number].ToString()

            If val.Contains(".") Then
                Return val
            Else
                val = val & ".0"
                Return val
            End If
        End Function

        'BEGIN CODE TO RESOLVE UNDO REDO OF COMMANDS THAT CAUSE MULTIPLE FUNCTIONS TO OCCUR
        Public Sub incMultiFuncLevel()
            ' Increments and decrements are both skipped while loading, so a load cannot leave
            ' the level unbalanced.
            If LoadingSoDontDraw = True Then Exit Sub
            MultiFunctionFirstCmd = True
            ' The level is a Byte and VB checks overflow, so a 256th nested increment throws
            ' OverflowException.
            MultiFunctionLevel_ += 1
        End Sub

        Public Sub decMultiFuncLevel()
            If LoadingSoDontDraw = True Then Exit Sub
            ' This guard keeps the Byte from going below zero, which would throw
            ' OverflowException rather than wrap around.
            If MultiFunctionLevel_ = 0 Then Exit Sub
            MultiFunctionLevel_ -= 1
        End Sub

        Public Sub resetMultiFuncLevel()
            MultiFunctionLevel_ = 0
        End Sub

        Public Sub setMultiFuncLevelForUndo()
            ' Any nonzero level makes DontDraw true and stops PrintCmd and PrintComment from
            ' recording anything. This value therefore holds recording off until
            ' resetMultiFuncLevel; decMultiFuncLevel only lowers it one step per call.
            MultiFunctionLevel_ = 100
        End Sub

        Public ReadOnly Property MultiFunctionLevel() As Byte
            Get
                Return MultiFunctionLevel_
            End Get
        End Property
        'END CODE TO RESOLVE UNDO REDO OF COMMANDS THAT CAUSE MULTIPLE FUNCTIONS TO OCCUR

        Public ReadOnly Property DontDraw() As Boolean
            Get
                ' DontDraw3D below ignores the multi-function level, so callers that check it
                ' still draw during multi-function commands.
                If LoadingSoDontDraw = True Then Return True
                If MultiFunctionLevel > 0 Then Return True
                If PlayingSessionFile = True Then Return True
                If DontOpenStuff = True Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property DontDraw3D() As Boolean
            Get
                If LoadingSoDontDraw = True Then Return True
                If PlayingSessionFile = True Then Return True
                If DontOpenStuff = True Then Return True
                Return False
            End Get
        End Property

        Public Property DontAddUndo() As Boolean
            Get
                Return DontAddUndo_
            End Get
            Set(ByVal value As Boolean)
                DontAddUndo_ = value
            End Set
        End Property

        ''' <summary>
        ''' errorChecking_ is a single level from 0 to 3 shared by the three properties below.
        ''' Each getter is true at its own level or higher. Setting True jumps to that level;
        ''' setting False drops to the level just below. Example: errorCheckAll = True gives
        ''' level 3 and all three read True. Then errorCheckInput = False gives level 1, so only
        ''' errorCheckName stays True. Setting errorCheckName = True while at level 3 also
        ''' lowers the level to 1.
        ''' </summary>
        Public Property errorCheckName() As Boolean
            Get
                If errorChecking_ >= 1 Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    errorChecking_ = 1
                Else
                    errorChecking_ = 0
                End If
            End Set
        End Property

        Public Property errorCheckInput() As Boolean
            Get
                If errorChecking_ >= 2 Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    errorChecking_ = 2
                Else
                    errorChecking_ = 1
                End If
            End Set
        End Property

        Public Property errorCheckAll() As Boolean
            Get
                If errorChecking_ >= 3 Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    errorChecking_ = 3
                Else
                    errorChecking_ = 2
                End If
            End Set
        End Property

        Public Property isSessionCall() As Boolean
            Get
                Return sessionCall_
            End Get
            Set(ByVal value As Boolean)
                sessionCall_ = value
            End Set
        End Property


        'ensures that X1 < X2, Y1 < Y2, Z1<Z2
        Public Sub FixLeftRight(ByRef X1 As Double, ByRef X2 As Double, ByRef Y1 As Double, ByRef Y2 As Double, ByRef Z1 As Double, ByRef Z2 As Double)
            ' Each pair is ordered on its own: X1 = 5, X2 = 2 becomes X1 = 2, X2 = 5. Equal
            ' values stay as they are.
            Dim tempSwap As Double

            If X1 > X2 Then
                tempSwap = X2
                X2 = X1
                X1 = tempSwap
            End If

            If Y1 > Y2 Then
                tempSwap = Y2
                Y2 = Y1
                Y1 = tempSwap
            End If

            If Z1 > Z2 Then
                tempSwap = Z2
                Z2 = Z1
                Z1 = tempSwap
            End If
        End Sub

        ''' <summary>
        ''' Types without a case return Nothing. The conversion routines then use multiplier 1
        ''' and offset 0, leaving the value unchanged.
        ''' </summary>
        Public Function getUnit(ByVal type As EnumUnitE) As UnitE
            Dim unit As UnitE = Nothing

            Select Case type
                Case EnumUnitE.Conductivity
                    unit = EMod.ConductivityUnit
                Case EnumUnitE.Convection
                    unit = EMod.ConvectionUnit
                Case EnumUnitE.Current
                    unit = EMod.CurrentUnit
                Case EnumUnitE.Density
                    unit = EMod.DensityUnit
                Case EnumUnitE.Electrical_Resistivity
                    unit = EMod.ElectricalResistivityUnit
                Case EnumUnitE.Heat_Flux
                    unit = EMod.HeatFluxUnit
                Case EnumUnitE.Length
                    unit = EMod.LengthUnit
                Case EnumUnitE.Power
                    unit = EMod.PowerUnit
                Case EnumUnitE.Resistance
                    unit = EMod.ResistanceUnit
                Case EnumUnitE.Specific_Heat
                    unit = EMod.SpecificHeatUnit
                Case EnumUnitE.Temperature
                    unit = EMod.TemperatureUnit
                Case EnumUnitE.Velocity
                    unit = EMod.VelocityUnit
                Case EnumUnitE.Voltage
                    unit = EMod.VoltageUnit
                Case EnumUnitE.Electrical_Resistance
                    unit = EMod.ElectricalResistanceUnit
                Case EnumUnitE.Viscosity
                    unit = EMod.ViscosityUnit
                Case EnumUnitE.Thermal_Expansion_Coef
                    unit = EMod.ThermalExpansionCoefUnit
                Case EnumUnitE.Area_Therm_Resist
                    unit = EMod.AreaThermResistUnit
                Case EnumUnitE.Area_Elec_Resist
                    unit = EMod.AreaElecResistUnit
                Case EnumUnitE.Mass_Flow_Rate
                    unit = EMod.MassFlowRateUnit
                Case EnumUnitE.Conductance
                    unit = EMod.ConductanceUnit
                Case EnumUnitE.Mass
                    unit = EMod.MassUnit
                Case EnumUnitE.Volumetric_Flow_Rate
                    unit = EMod.VolumetricFlowRateUnit
            End Select
            Return unit
        End Function

        'This should convert a single value to SI unit. So, it would convert 1 degree C to 274.15 Kelvin
        'This is incorrect. I need to convert either a change in temperature or 
        'an absolute temperature, but not both. A change in temperature only.
        'Converting 1 degree C that represents a change in temperature should be converted
        'to just 1 Kelvin, not 274.15 Kelvin. To simplify things, we'll solve the 
        'problem in SI, and convert to the desired temperature unit in post processing.
        Public Sub Convert_Value_To_SI(ByRef val As Single, ByVal type As EnumUnitE)
            Dim mult As Single = 1
            Dim add As Single = 0
            Dim unit As UnitE = getUnit(type)
            If unit IsNot Nothing Then
                mult = CSng(unit.ConversionMult)
                add = CSng(unit.ConversionConst)
            End If
            ' SI value = val * ConversionMult + ConversionConst. With the Inch unit from
            ' CreateDefaultUnitsIfNeeded (multiplier 0.0254, offset 0), 10 becomes 0.254. This
            ' overload narrows both factors to Single first.
            val = val * mult + add
        End Sub

        Public Sub Convert_Value_From_SI(ByRef val As Single, ByVal type As EnumUnitE)
            Dim mult As Single = 1
            Dim add As Single = 0
            Dim unit As UnitE = getUnit(type)
            If unit IsNot Nothing Then
                mult = CSng(unit.ConversionMult)
                add = CSng(unit.ConversionConst)
            End If
            ' Exact inverse of the conversion to SI: (val - offset) / multiplier. For example,
            ' 0.254 m goes back to 10 inches.
            val = (val - add) / mult
        End Sub

        ''' <summary>
        ''' Same formula as the Single overload, kept in Double throughout.
        ''' </summary>
        Public Sub Convert_Value_To_SI(ByRef val As Double, ByVal type As EnumUnitE)
            Dim mult As Double = 1
            Dim add As Double = 0
            Dim unit As UnitE = getUnit(type)
            If unit IsNot Nothing Then
                mult = unit.ConversionMult
                add = unit.ConversionConst
            End If
            val = val * mult + add
        End Sub

        Public Sub Convert_Value_From_SI(ByRef val As Double, ByVal type As EnumUnitE)
            Dim mult As Double = 1
            Dim add As Double = 0
            Dim unit As UnitE = getUnit(type)
            If unit IsNot Nothing Then
                mult = unit.ConversionMult
                add = unit.ConversionConst
            End If
            val = (val - add) / mult
        End Sub

        'Converts a value from a specific unit to another unit. For example,
        'It would convert 423.15 Kelvin to 150 Degrees Celsius or vise-versa.
        'this method was created empirically
        Public Sub Convert_Value_From_Unit_AtoB(ByRef val As Double, ByVal OldConst As Double, ByVal OldConv As Double, ByVal NewConst As Double, ByVal NewConv As Double)

            ' Converts through SI: val * OldConv + OldConst gives the SI value, and the
            ' inverse of the new unit is then applied. Inch to centimetre (0.0254 to 0.01,
            ' both offsets 0) turns 1 into 2.54.
            Dim tmp As Double = (val * OldConv + OldConst - NewConst) / NewConv

            'Set the passed value to the given number in terms of the NEW unit
            val = tmp
        End Sub

        ''' <summary>
        ''' Throws when the two values lie closer together than the model tolerance.
        ''' </summary>
        Public Sub checkBiggerThanTolerance(ByVal val1 As Double, ByVal val2 As Double)
            If isAtLeastAsBigAsTolerance(val1, val2) = False Then Throw New Exception("Values cannot be within tolerance")
        End Sub

        ''' <summary>
        ''' A tol of 0 means "use the model tolerance", so a zero tolerance cannot be requested.
        ''' The 1e-13 slack lets a difference exactly equal to the tolerance pass despite
        ''' rounding: with tolerance 0.001, values 0.001 apart return True.
        ''' </summary>
        Public Function isAtLeastAsBigAsTolerance(ByVal val1 As Double, ByVal val2 As Double, Optional ByVal tol As Double = 0) As Boolean
            If tol = 0 Then tol = CDbl(EMod.Tolerance)
            If Math.Abs(val2 - val1) < (tol - 1.0E-13) Then Return False Else Return True
        End Function

        ''' <summary>
        ''' Same test with the slack on the other side: a difference equal to the tolerance
        ''' returns False, so values 0.001 apart with tolerance 0.001 are not bigger than it.
        ''' </summary>
        Public Function isBiggerThanTolerance(ByVal val1 As Double, ByVal val2 As Double, Optional ByVal tol As Double = 0) As Boolean
            If tol = 0 Then tol = CDbl(EMod.Tolerance)
            If Math.Abs(val2 - val1) < (tol + 1.0E-13) Then Return False Else Return True
        End Function

        ''' <summary>
        ''' Strict comparisons with a default margin of SMALL_NUMBER (1e-9), so rounding noise
        ''' such as -4.4e-17 against 0 is neither less nor greater. Passing 0 selects that
        ''' default.
        ''' </summary>
        Public Function isLessThan(ByVal val1 As Double, ByVal val2 As Double, Optional ByVal tol As Double = 0) As Boolean
            If tol = 0 Then tol = SMALL_NUMBER
            If val1 < val2 - tol Then Return True Else Return False
        End Function

        Public Function isGreaterThan(ByVal val1 As Double, ByVal val2 As Double, Optional ByVal tol As Double = 0) As Boolean
            If tol = 0 Then tol = SMALL_NUMBER
            If val1 > val2 + tol Then Return True Else Return False
        End Function

        ''' <summary>
        ''' Touching faces count as outside: an object whose X1 equals the region's X2 is out.
        ''' No tolerance is applied.
        ''' </summary>
        Public Function objOutOfRegion(ByVal objReg As Region, ByVal regX1 As Double, ByVal regX2 As Double, ByVal regY1 As Double, ByVal regY2 As Double, ByVal regZ1 As Double, ByVal regZ2 As Double) As Boolean
            If objReg.X1 >= regX2 OrElse objReg.X2 <= regX1 OrElse objReg.Y1 >= regY2 OrElse objReg.Y2 <= regY1 OrElse objReg.Z1 >= regZ2 OrElse objReg.Z2 <= regZ1 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' An object may overhang each face by up to the model tolerance and still count as
        ''' inside. The bounds arrive as Single, so they carry only about seven significant
        ''' digits.
        ''' </summary>
        Public Function objPartiallyOutOfRegion(ByVal objReg As Region, ByVal regX1 As Single, ByVal regX2 As Single, _
                                         ByVal regY1 As Single, ByVal regY2 As Single, _
                                         ByVal regZ1 As Single, ByVal regZ2 As Single) As Boolean
            If objReg.X1 + EMod.Tolerance < regX1 OrElse _
                objReg.X2 - EMod.Tolerance > regX2 OrElse _
                objReg.Y1 + EMod.Tolerance < regY1 OrElse _
                objReg.Y2 - EMod.Tolerance > regY2 OrElse _
                objReg.Z1 + EMod.Tolerance < regZ1 OrElse _
                objReg.Z2 - EMod.Tolerance > regZ2 Then
                Return True
            End If
            Return False
        End Function

        Public Function objCompletelyInsideRegion(ByVal objReg As Region, ByVal regX1 As Double, ByVal regX2 As Double, _
                                         ByVal regY1 As Double, ByVal regY2 As Double, _
                                         ByVal regZ1 As Double, ByVal regZ2 As Double) As Boolean
            ' The Double bounds are narrowed to Single here, so very large or very fine
            ' coordinates are compared after rounding.
            Return Not objPartiallyOutOfRegion(objReg, CSng(regX1), CSng(regX2), CSng(regY1), CSng(regY2), CSng(regZ1), CSng(regZ2))
        End Function

        Public Function objCompletelyInsideRegion(ByVal objReg As Region, ByVal outerReg As Region) As Boolean
            Return objCompletelyInsideRegion(objReg, outerReg.X1, outerReg.X2, outerReg.Y1, outerReg.Y2, outerReg.Z1, outerReg.Z2)
        End Function

        ''' <summary>
        ''' True when the boxes overlap, or come within the model tolerance of each other, on
        ''' all three axes; touching counts as overlap.
        ''' </summary>
        Public Function objPartiallyInRegion(ByVal objReg As Region, ByVal regX1 As Double, ByVal regX2 As Double, _
                                ByVal regY1 As Double, ByVal regY2 As Double, _
                                ByVal regZ1 As Double, ByVal regZ2 As Double) As Boolean
            If (objReg.X2 + EMod.Tolerance >= regX1 And objReg.X1 - EMod.Tolerance <= regX2) OrElse _
               (objReg.X2 + EMod.Tolerance >= regX1 And objReg.X1 - EMod.Tolerance <= regX2) Then
                If (objReg.Y2 + EMod.Tolerance >= regY1 And objReg.Y1 - EMod.Tolerance <= regY2) OrElse _
                   (objReg.Y2 + EMod.Tolerance >= regY1 And objReg.Y1 - EMod.Tolerance <= regY2) Then
                    If (objReg.Z2 + EMod.Tolerance >= regZ1 And objReg.Z1 - EMod.Tolerance <= regZ2) OrElse _
                       (objReg.Z2 + EMod.Tolerance >= regZ1 And objReg.Z1 - EMod.Tolerance <= regZ2) Then
                        Return True
                    End If

                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' A point on the boundary counts as inside.
        ''' </summary>
        Public Function ptOutOfRegion(ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double, ByVal regX1 As Double, ByVal regX2 As Double, ByVal regY1 As Double, ByVal regY2 As Double, ByVal regZ1 As Double, ByVal regZ2 As Double) As Boolean
            If X_ < regX1 OrElse X_ > regX2 OrElse Y_ < regY1 OrElse Y_ > regY2 OrElse Z_ < regZ1 OrElse Z_ > regZ2 Then
                Return True
            End If
            Return False
        End Function

        Public Sub checkNumberRadSurfs()
            ' The reset tab is opened before the exception is thrown, so the user can change
            ' the surface limits straight away.
            If EMod.BCRadiationNetworkPlanes.Count > 2000 Then
                'Now call the form
                AddTab(TabFrmRadRst, frmRadRst, "Radiation Surfaces Reset", FormEnum.RadRst)
                Throw New Exception("The specified limits created " & EMod.BCRadiationNetworkPlanes.Count & " radiation surfaces. Currently unable to process more than " & 2000 & " Radiation surfaces. Please increase the minimum surface size and/or increase the maximum size")
            End If
        End Sub

        Public Sub DoEvents()
            Application.DoEvents()
        End Sub

        Public Sub resetTextBoxSelection()
            TextBoxSelected = RegionTBEnum.None
            FirstPointDone = False
            FirstCoords = ""
        End Sub

        Public Property TreeViewNeedsUpdate() As Boolean
            Set(ByVal value As Boolean)
                TreeViewNeedsUpdate_ = value
            End Set
            Get
                Return TreeViewNeedsUpdate_
            End Get
        End Property

        Public Property ListViewNeedsUpdate() As Boolean
            Set(ByVal value As Boolean)
                ListViewNeedsUpdate_ = value
            End Set
            Get
                Return ListViewNeedsUpdate_
            End Get
        End Property


        'Prints normal messages to the console
        Public Sub PrintCmd(ByVal str As String, Optional ByVal modelChange As Boolean = True)
            ' Without a licence, no command is logged, no undo step is taken and the console
            ' is left unchanged.
            If User.isNotLicensed Then Exit Sub

            'Console Output should only happen when a nonsession file or session file playback is occuring
            If User.DontDraw = True Then
                ' While drawing is suppressed, the command still goes to lstCommands_ and file
                ' number 10, but nothing is pushed to UndoStack and the console box is not
                ' touched. Inside a multi-function command (level above 0), or with undo
                ' recording off, nothing is recorded at all.
                If User.DontAddUndo = False AndAlso User.MultiFunctionLevel = 0 Then
                    lstCommands_.Add(New StringColorCmd(str, Color.White, True))
                    'have to always add something to undo indices when msgs are sent to the console
                    If UndoIndices.Count > 0 Then UndoIndices.Push(UndoIndices.Pop + 1)
                    PrintLine(FileNumber.Session, str)
                End If
            Else
                If EMod IsNot Nothing Then
                    ' Only calls that change the model mark it dirty. The caption is refreshed
                    ' once, on the first change after the flag was cleared.
                    If modelChange = True Then
                        If EMod.Changed = False Then
                            EMod.Changed = True
                            Set_MDI_Caption()
                        End If
                        ListViewNeedsUpdate = True
                    End If
                End If
                ' This line must be added before the UndoIndices push below, because that push
                ' takes Count - 1 as the index of this command.
                lstCommands_.Add(New StringColorCmd(str, Color.White, True))

                If User.DontAddUndo = False Then
                    ' A new command, as opposed to one replayed by undo or redo, makes the
                    ' redo history invalid, so both the redo stack and the redo files on disk
                    ' are discarded.
                    If User.Undo = False And User.Redo = False Then
                        RedoStack.Clear()
                        RedoLines.Clear()
                        DeleteRedoFiles()
                    End If

                    ' The top entry of UndoIndices holds the lstCommands_ index of the newest
                    ' command. Later comments and errors bump that top entry by one with Pop +
                    ' 1, so it always points at the last console line that belongs to the
                    ' newest undo step.
                    UndoIndices.Push(lstCommands_.Count - 1)

                    UndoStack.Push(str)
                    MDI3D.UndoButton.Enabled = False
                    ' RunWorkerAsync throws InvalidOperationException while the worker is
                    ' still busy. This loop therefore pumps messages until the previous run
                    ' ends, and the undo button stays disabled while it waits.
                    While MDI3D.BackgroundWorkerUndo.IsBusy
                        User.DoEvents()
                    End While
                    MDI3D.BackgroundWorkerUndo.RunWorkerAsync()
                    MDI3D.UndoButton.Enabled = True
                Else
                    'have to always add something to undo indices when msgs are sent to the console
                    If UndoIndices.Count > 0 Then UndoIndices.Push(UndoIndices.Pop + 1)
                End If

                PrintLine(FileNumber.Session, str)

                'Print to the console
                frmCmd.CmdDisplayRichTextBox.SelectionStart = frmCmd.CmdDisplayRichTextBox.TextLength
                ' Moving the caret to the end before setting SelectedText appends the text in
                ' the chosen colour instead of replacing whatever the user has selected.
                frmCmd.CmdDisplayRichTextBox.SelectionColor = Color.White
                frmCmd.CmdDisplayRichTextBox.SelectedText = str
                frmCmd.CmdDisplayRichTextBox.ScrollToCaret()

                frmCmd.CmdDisplayRichTextBox.SelectedText = System.Environment.NewLine
            End If

        End Sub

        ''' <summary>
        ''' All five slots are removed. File.Delete does not throw for a missing file, so slots
        ''' that were never filled cause no error.
        ''' </summary>
        Public Sub DeleteRedoFiles()
            'delete redo files when current is changed
            File.Delete(EMod.FilePathAndName & ".redo1")
            File.Delete(EMod.FilePathAndName & ".redo2")
            File.Delete(EMod.FilePathAndName & ".redo3")
            File.Delete(EMod.FilePathAndName & ".redo4")
            File.Delete(EMod.FilePathAndName & ".redo5")
        End Sub

        Public Sub DeleteUndoFiles()
            'delete undo files when current is changed
            File.Delete(EMod.FilePathAndName & ".undo1")
            File.Delete(EMod.FilePathAndName & ".undo2")
            File.Delete(EMod.FilePathAndName & ".undo3")
            File.Delete(EMod.FilePathAndName & ".undo4")
            File.Delete(EMod.FilePathAndName & ".undo5")
        End Sub

        Public Sub SaveUndoFiles()
            ' Unlicensed sessions keep no undo copies and do not rewrite the model file.
            If User.isNotLicensed Then Exit Sub

            'if the current file is changed, the undos wont work properly because the file path is changed. simple fix, not elegant
            Dim timeCur As Date = Now
            ' Files are named after the model path: .cmod holds the current state, .undo1 the
            ' newest copy and .undo5 the oldest.
            Dim filePath As String = EMod.FilePathAndName
            Dim FileToOpen5 As String = filePath & ".undo5"
            Dim FileToOpen4 As String = filePath & ".undo4"
            Dim FileToOpen3 As String = filePath & ".undo3"
            Dim FileToOpen2 As String = filePath & ".undo2"
            Dim FileToOpen1 As String = filePath & ".undo1"
            Dim fname As String = filePath & ".cmod"

            'simple file shift to keep from having to save every time
            'this shifts undos back links from just the last command to the last five commands
            Try
                ' Copies run from oldest to newest (4 to 5, 3 to 4, 2 to 3, 1 to 2, cmod to
                ' 1), so each file is moved on before it is overwritten. Reversing the order
                ' would fill every slot with the same copy. Each copy has its own Try so that
                ' one failed copy does not stop the rest. Slot 5 is simply overwritten, so at
                ' most five steps are kept.
                If File.Exists(FileToOpen4) = True Then
                    File.Copy(FileToOpen4, FileToOpen5, True)
                End If
            Catch ex As Exception
            End Try

            Try
                If File.Exists(FileToOpen3) = True Then
                    File.Copy(FileToOpen3, FileToOpen4, True)
                End If
            Catch ex As Exception
            End Try

            Try
                If File.Exists(FileToOpen2) = True Then
                    File.Copy(FileToOpen2, FileToOpen3, True)
                End If
            Catch ex As Exception
            End Try

            Try
                If File.Exists(FileToOpen1) = True Then
                    File.Copy(FileToOpen1, FileToOpen2, True)
                End If
            Catch ex As Exception
            End Try

            Try
                If File.Exists(fname) = True Then
                    File.Copy(fname, FileToOpen1, True)
                End If
            Catch ex As Exception
            End Try

            ' FileMode.Create truncates the existing .cmod file, which is why it is copied to
            ' .undo1 first. BinaryFormatter writes the whole object graph reachable from EMod,
            ' so every type in that graph must be serializable.
            Dim fs As FileStream = File.Open(fname, FileMode.Create)
            Try
                Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                bf.Serialize(fs, EMod)
            Finally
                fs.Close()
            End Try
        End Sub

        'Prints an error to the console and stops the code
        'If Else Statement is needed
        Sub PrintErr(ByVal ex_ As Exception, Optional ByVal SuppressMsgBox As Boolean = False, Optional ByVal PreMsg As String = "")
            Try
                ' Errors can arise mid-command, so the multi-function level, the loading and
                ' session-playback flags and the picked-point state are all cleared here.
                ' Without this, later commands would stay unrecorded and undrawn.
                resetMultiFuncLevel()
                LoadingSoDontDraw = False

                PlayingSessionFile = False

                User.resetTextBoxSelection()

                Dim tmp As String = ""
                If PreMsg <> "" Then tmp = PreMsg & vbNewLine & vbNewLine

                ' The stack trace goes to the console and file number 10. The message box
                ' shows only the message, unless writing to the console fails. Error lines
                ' never push a new undo index; they only extend the current one.
                Dim str As String = "// Error: " & tmp & ex_.Message & Environment.NewLine & ex_.StackTrace

                Try
                    'Console Output should happen regardless
                    lstCommands_.Add(New StringColorCmd(str, Color.Red, False))

                    'indices must always be added when a line is sent to the console
                    If UndoIndices.Count > 0 Then UndoIndices.Push(UndoIndices.Pop + 1)

                    PrintLine(FileNumber.Session, str)

                    'Print to the console
                    frmCmd.CmdDisplayRichTextBox.SelectionStart = frmCmd.CmdDisplayRichTextBox.TextLength
                    frmCmd.CmdDisplayRichTextBox.SelectionColor = Color.Red
                    frmCmd.CmdDisplayRichTextBox.SelectedText = str
                    frmCmd.CmdDisplayRichTextBox.ScrollToCaret()
                    frmCmd.CmdDisplayRichTextBox.SelectedText = System.Environment.NewLine

                    If SuppressMsgBox = False Then MsgBox(tmp & ex_.Message, MsgBoxStyle.Critical, "Error")
                Catch ex As Exception
                    If SuppressMsgBox = False Then MsgBox(tmp & ex_.Message & vbNewLine & ex_.StackTrace, MsgBoxStyle.Critical, "Error")
                End Try
            Catch ex As Exception
                'something went wrong in printerror; this try keeps further errors from popping up
            End Try
        End Sub

        'Warning in the Console
        'Allows user input from the Console. The Msgbox is necessary to allow the user to input something
        Function PrintWarn(ByVal str As String, ByVal style As MsgBoxStyle) As MsgBoxResult
            ' If MsgBox itself throws, Yes is returned. A failure after the box returns the
            ' answer actually chosen.
            Dim r As MsgBoxResult = MsgBoxResult.Yes
            Try
                'Console Output should happen regardless
                Dim str_ As String = "// " & str
                ' The answer is logged as a separate line prefixed with "$", for example
                ' "$No". Results other than Yes, No, Cancel and OK leave just "$".
                Dim istr As String = "$"
                r = MsgBox(str, style)
                If r = MsgBoxResult.Yes Then
                    istr &= "Yes"
                ElseIf r = MsgBoxResult.No Then
                    istr &= "No"
                ElseIf r = MsgBoxResult.Cancel Then
                    istr &= "Cancel"
                ElseIf r = MsgBoxResult.Ok Then
                    istr &= "OK"
                End If

                'Console Output should always happen
                lstCommands_.Add(New StringColorCmd(str_, Color.Yellow, False))

                PrintLine(FileNumber.Session, str_)

                'Print to the console
                frmCmd.CmdDisplayRichTextBox.SelectionStart = frmCmd.CmdDisplayRichTextBox.TextLength
                frmCmd.CmdDisplayRichTextBox.SelectionColor = Color.Yellow
                frmCmd.CmdDisplayRichTextBox.SelectedText = str_
                frmCmd.CmdDisplayRichTextBox.ScrollToCaret()
                frmCmd.CmdDisplayRichTextBox.SelectedText = System.Environment.NewLine

                'enter into console depending on what was pressed in the msgbox
                'Console Output should always happen
                lstCommands_.Add(New StringColorCmd(istr, Color.LightBlue, False))

                PrintLine(FileNumber.Session, istr)

                'Print to the console
                frmCmd.CmdDisplayRichTextBox.SelectionColor = Color.LightBlue
                frmCmd.CmdDisplayRichTextBox.SelectedText = istr
                frmCmd.CmdDisplayRichTextBox.ScrollToCaret()
                frmCmd.CmdDisplayRichTextBox.SelectedText = System.Environment.NewLine

                Return r
            Catch ex As Exception
                Return r
            End Try
        End Function

        'Warning in the Console
        Sub PrintWarn(ByVal str As String)
            Try
                'Console Output should happen regardless
                Dim str_ As String = "// " & str

                lstCommands_.Add(New StringColorCmd(str_, Color.Yellow, False))

                PrintLine(FileNumber.Session, str_)

                Try
                    'Print to the console
                    frmCmd.CmdDisplayRichTextBox.SelectionStart = frmCmd.CmdDisplayRichTextBox.TextLength
                    frmCmd.CmdDisplayRichTextBox.SelectionColor = Color.Yellow
                    frmCmd.CmdDisplayRichTextBox.SelectedText = str_
                    frmCmd.CmdDisplayRichTextBox.ScrollToCaret()
                    frmCmd.CmdDisplayRichTextBox.SelectedText = System.Environment.NewLine
                Catch ex As Exception
                    ' If writing to the console fails, the whole console box is cleared and
                    ' the warning is written again into the empty box. A second failure
                    ' reaches the outer Catch, which shows a message box instead.
                    frmCmd.CmdDisplayRichTextBox.Clear()
                    'Print to the console
                    frmCmd.CmdDisplayRichTextBox.SelectionStart = frmCmd.CmdDisplayRichTextBox.TextLength
                    frmCmd.CmdDisplayRichTextBox.SelectionColor = Color.Yellow
                    frmCmd.CmdDisplayRichTextBox.SelectedText = str_
                    frmCmd.CmdDisplayRichTextBox.ScrollToCaret()
                    frmCmd.CmdDisplayRichTextBox.SelectedText = System.Environment.NewLine
                End Try
            Catch ex As Exception
                MsgBox("Warning: " & str & ". Also, the session file is probably corrupted somehow. " & vbNewLine & ex.Message & ex.StackTrace)
            End Try
        End Sub

        'Prints normal messages or errors to the console
        Sub PrintComment(ByVal str As String, Optional ByVal blnMsgBox As Boolean = False)
            ' Every exception is swallowed, so a failed comment never interrupts the caller.
            Try
                'Console Output should happen regardless
                Dim str_ As String = "// " & str

                ' While drawing is suppressed, the comment goes only to lstCommands_ and file
                ' number 10, and only outside multi-function commands with undo recording on.
                ' Nothing appears in the console box or as a popup.
                If User.DontDraw = True Then

                    If Not User.DontAddUndo AndAlso User.MultiFunctionLevel = 0 Then

                        lstCommands_.Add(New StringColorCmd(str_, Color.LightGreen, False))

                        If UndoIndices.Count > 0 Then UndoIndices.Push(UndoIndices.Pop + 1)
                        PrintLine(FileNumber.Session, str_)

                    End If

                    Exit Sub

                Else

                    lstCommands_.Add(New StringColorCmd(str_, Color.LightGreen, False))

                    'have to always add something to undo indices when msgs are sent to the console
                    If UndoIndices.Count > 0 Then UndoIndices.Push(UndoIndices.Pop + 1)

                    PrintLine(FileNumber.Session, str_)

                    'Print to the console
                    frmCmd.CmdDisplayRichTextBox.SelectionStart = frmCmd.CmdDisplayRichTextBox.TextLength
                    frmCmd.CmdDisplayRichTextBox.SelectionColor = Color.LightGreen
                    frmCmd.CmdDisplayRichTextBox.SelectedText = str_
                    frmCmd.CmdDisplayRichTextBox.ScrollToCaret()
                    frmCmd.CmdDisplayRichTextBox.SelectedText = System.Environment.NewLine

                    If blnMsgBox = True AndAlso User.DontDraw = False Then
                        MsgBox(str)
                    End If

                    ' With PopUpMessages on, every displayed comment is also shown in
                    ' txtNotify, whatever blnMsgBox says.
                    If prefs.PopUpMessages = True Then
                        MDI3D.txtNotify.BringToFront()
                        MDI3D.txtNotify.Text = str
                        MDI3D.txtNotify.Show()
                        MDI3D.txtNotify.Focus()
                        MDI3D.txtNotify.DeselectAll()
                    End If
                End If
            Catch ex As Exception
            End Try
        End Sub


        Public Sub PrintUndo(ByVal str As String)
            Try
                If LoadingSoDontDraw = True Then Exit Sub
            Catch ex As Exception

            End Try

        End Sub

        Public Sub PrintUndoRedo(ByVal str As String)
        End Sub

        Public Sub PrintStartSessionComment()
            ' Goes through PrintComment, so the header is suppressed like any other comment
            ' while drawing is off.
            User.PrintComment("     " & My.User.Name & " Session started " & Now.ToShortDateString() & " - " & Now.ToShortTimeString() & " - Version " & GlbDefinition.VERSION_MAJOR & "." & GlbDefinition.VERSION_MINOR & "." & GlbDefinition.VERSION_PATCH)
        End Sub

        ''' <summary>
        ''' Selection is restored by matching the saved items against the reloaded ones with
        ''' Items.Contains, so items no longer in the dictionary lose their selection. Height is
        ''' one row more than the item count, capped at maxItemsDisplayed + 1 rows, with two
        ''' rows when empty. With ItemHeight 13, three items give 52 and ten or more give 143.
        ''' </summary>
        Public Sub RefreshListboxDict(ByRef ListBox As ListBox, ByRef Dict As IDictionary, Optional ByVal maxItemsDisplayed As Byte = 10)

            'save which items are selected before reload
            Dim lstSelected As New List(Of Object)
            For Each obj In ListBox.SelectedItems
                lstSelected.Add(obj)
            Next

            'reload list
            ListBox.Items.Clear()
            For Each val As Object In Dict.Values
                ListBox.Items.Add(val)
            Next

            'Set selected items back
            For Each item In lstSelected
                If ListBox.Items.Contains(item) Then ListBox.SelectedItems.Add(item)
            Next

            'never let listbox be bigger than maxItemsDisplayed
            If Dict.Count >= maxItemsDisplayed Then
                ListBox.Height = ListBox.ItemHeight * (maxItemsDisplayed + 1)
            Else
                If Dict.Count = 0 Then
                    ListBox.Height = ListBox.ItemHeight * 2
                Else
                    ListBox.Height = (Dict.Count + 1) * ListBox.ItemHeight
                End If
            End If

        End Sub

        ''' <summary>
        ''' Same rules as RefreshListboxDict, reading items from the IList in index order.
        ''' </summary>
        Public Sub RefreshListboxList(ByRef ListBox As ListBox, ByRef List As IList, Optional ByVal maxItemsDisplayed As Byte = 10)

            'save which items are selected before reload
            Dim lstSelected As New List(Of Object)
            For Each obj In ListBox.SelectedItems
                lstSelected.Add(obj)
            Next

            'reload list
            ListBox.Items.Clear()
            For i As Integer = 0 To List.Count - 1
                ListBox.Items.Add(List(i))
            Next

            'Set selected items back
            For Each item In lstSelected
                If ListBox.Items.Contains(item) Then ListBox.SelectedItems.Add(item)
            Next

            'never let listbox be bigger than maxItemsDisplayed
            If List.Count >= maxItemsDisplayed Then
                ListBox.Height = ListBox.ItemHeight * (maxItemsDisplayed + 1)
            Else
                If List.Count = 0 Then
                    ListBox.Height = ListBox.ItemHeight * 2
                Else
                    ListBox.Height = (List.Count + 1) * ListBox.ItemHeight
                End If
            End If
        End Sub

        ''' <summary>
        ''' Duplicates are found by comparing the combo text with each item's late-bound name,
        ''' case-sensitively, so every item must expose that member. The item added is
        ''' SelectedItem, not the typed text.
        ''' </summary>
        Public Sub AddFunTabToListBox(ByVal sourceComboBox As ComboBox, ByVal destListBox As ListBox)
            If sourceComboBox.Text <> "" Then
                For i As Integer = 0 To destListBox.Items.Count - 1
                    If sourceComboBox.Text = destListBox.Items(i).name Then
                        Exit Sub
                    End If
                Next
                destListBox.Items.Add(sourceComboBox.SelectedItem)
            End If
        End Sub

        Public Sub RemoveFunTabFromListBox(ByVal destListBox As ListBox)
            If destListBox.Text <> "" Then
                destListBox.Items.Remove(destListBox.SelectedItem)
            End If
        End Sub

        'Get a list of all materials currently in the model
        Public ReadOnly Property getAllMaterials() As List(Of GlbMat.MaterialE)
            Get
                ' The current fluid comes first, then every model material as stored, then any
                ' library material not already present (Contains uses the material's Equals).
                Dim lstMat As New List(Of GlbMat.MaterialE)
                lstMat.Add(CType(EMod.Fluid_CurrentMaterial, GlbMat.MaterialE))

                For Each mtl As GlbMat.MaterialE In EMod.Materials_Model
                    lstMat.Add(mtl)
                Next

                For Each mtl As GlbMat.MaterialE In Materials
                    If lstMat.Contains(mtl) = False Then
                        lstMat.Add(mtl)
                    End If
                Next

                Return lstMat
            End Get
        End Property

        'Returns the material given the materials name, or creates a new one
        Public Function getMatFromNameOrCreateNew(ByVal matName_ As String) As GlbMat.MaterialE
            ' Lookup ignores case and searches the model's materials first, then the global
            ' library, whose match goes through MatGlb2Mod. With no match, a new material is
            ' created with one TempDepProp and the next colour, added to the model and
            ' returned, so this never returns Nothing.
            Dim result As GlbMat.MaterialE = Nothing

            For i As Integer = 0 To EMod.Materials_Model.Count - 1
                If matName_.ToLower = EMod.Materials_Model.Item(i).Name.ToLower Then
                    result = EMod.Materials_Model.Item(i)
                    Return result
                End If
            Next

            For i As Integer = 0 To Materials.Count - 1
                If matName_.ToLower = Materials.Item(i).Name.ToLower Then
                    result = Materials.Item(i).MatGlb2Mod(i)
                    Return result
                End If
            Next

            Dim newMat As New GlbMat.MaterialE
            newMat.Name = matName_
            newMat.TempDepProps.Add(New GlbMat.TempDepProp)
            newMat.SetColor(GlbMat.NextMatColor)
            EMod.Materials_Model.Add(newMat)
            result = newMat

            Return result
        End Function

        Public Sub LoadAssemblies(ByRef cboAsm As ComboBox)
            cboAsm.Items.Clear()
            For Each asm As GlbAssembly.Assembly In EMod.Assemblies
                cboAsm.Items.Add(asm)
            Next
        End Sub

        Public Sub LoadPartNames(ByVal asm As GlbAssembly.Assembly, ByRef cboPrt As ComboBox)
            cboPrt.Items.Clear()
            For Each prt As GlbAssembly.PaRtE In asm.PaRts
                cboPrt.Items.Add(prt.Name)
            Next
        End Sub

        ''' <summary>
        ''' Items are collected first and removed afterwards, because changing Items during For
        ''' Each throws InvalidOperationException. Anything that is neither a VarTable nor a
        ''' VarFunct is always removed, as are tables and functions that are no longer in the
        ''' model.
        ''' </summary>
        Public Sub RemoveDeletedListBoxTabFuns(ByRef lbox As ListBox)

            'add all the table and functions that need to be removed into a list
            Dim tmpRemovedItms As New List(Of Object)
            For Each obj As Object In lbox.Items
                If TypeOf obj Is GlbBC.VarTable Then
                    If EMod.Tables.Contains(CType(obj, GlbBC.VarTable)) = False Then
                        tmpRemovedItms.Add(obj)
                    End If
                ElseIf TypeOf obj Is GlbBC.VarFunct Then
                    If EMod.Functions.Contains(CType(obj, GlbBC.VarFunct)) = False Then
                        tmpRemovedItms.Add(obj)
                    End If
                Else
                    tmpRemovedItms.Add(obj)
                End If
            Next

            'now remove them
            For Each obj In tmpRemovedItms
                lbox.Items.Remove(obj)
            Next
        End Sub

        Public Function getCellValueFromDGV(ByRef DGV As DataGridView, ByVal rowIndex As Integer, ByVal colIndex As Integer) As String
            ' The DataGridView indexer takes the column first, then the row.
            Return CStr(DGV(colIndex, rowIndex).Value)
        End Function

        Public Sub setCellValueOfDGV(ByRef DGV As DataGridView, ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal val As Object)
            ' The grid is grown so that at least one row follows rowIndex: writing row 4 makes
            ' RowCount at least 6.
            If rowIndex + 2 > DGV.RowCount Then
                DGV.RowCount = rowIndex + 2
            End If
            DGV(colIndex, rowIndex).Value = val
        End Sub

        ''' <summary>
        ''' Only a Nothing value counts as blank; an empty string does not.
        ''' </summary>
        Public Function isDGVCellValueBlank(ByRef DGV As DataGridView, ByVal rowIndex As Integer, ByVal colIndex As Integer) As Boolean
            If DGV(colIndex, rowIndex).Value Is Nothing Then
                Return True
            Else
                Return False
            End If
        End Function

#Region "Converting To/From Strings of Objects"
        ''' <summary>
        ''' Every item must be an EFlo_Object or the cast throws. Names are joined with single
        ''' spaces and the trailing space removed.
        ''' </summary>
        Public Function getNamesFromListBox(ByVal lbox As ListBox) As String
            Dim result As String = ""
            For i As Integer = 0 To lbox.Items.Count - 1
                result &= CType(lbox.Items(i), EFlo_Object).ToString() & " "
            Next
            User.TrimBlankSpaceFromEnd(result)
            Return result
        End Function

        ''' <summary>
        ''' Empty lines are skipped, so blank lines add no extra spaces.
        ''' </summary>
        Public Function getStringFromMLTextBox(ByVal tbox As TextBox) As String
            Dim result As String = ""
            For i As Integer = 0 To tbox.Lines.Length - 1
                If tbox.Lines(i) <> "" Then result &= tbox.Lines(i) & " "
            Next
            User.TrimBlankSpaceFromEnd(result)
            Return result
        End Function

        Public Function getStringOfList(ByVal list As List(Of Object), Optional ByVal delimitor As String = " ") As String
            Dim result As String = ""

            For Each item In list
                result &= item.ToString & delimitor
            Next
            result = result.TrimEnd(delimitor)

            Return result
        End Function
#End Region

        ''' <summary>
        ''' Rotates in the plane perpendicular to axis idirect (1 = X, 2 = Y, 3 = Z), about the
        ''' origin's coordinates on the other two axes. cosAng holds the cosine and sinAng the sine.
        ''' Multiples of 90 use exact values, because the cosine of a computed pi/2 is about
        ''' 6e-17 rather than 0. Any other idirect leaves the point unchanged.
        ''' </summary>
        Public Sub Rotate_Point(ByRef idirect As Byte, ByRef xv As Double, ByRef yv As Double, ByRef zv As Double, ByRef xori As Double, ByRef yori As Double, ByRef Zori As Double, ByRef ang_rotate As Integer)
            Dim cosAng As Double
            Dim sinAng As Double
            If ang_rotate = 90 Then
                cosAng = 0.0
                sinAng = 1.0
            ElseIf ang_rotate = 180 Then
                cosAng = -1.0
                sinAng = 0.0
            ElseIf ang_rotate = 270 Then
                cosAng = 0.0
                sinAng = -1.0
            ElseIf ang_rotate = 360 Then
                cosAng = 1.0
                sinAng = 0.0
            ElseIf ang_rotate = -90 Then
                cosAng = 0.0
                sinAng = -1.0
            ElseIf ang_rotate = -180 Then
                cosAng = -1.0
                sinAng = 0.0
            ElseIf ang_rotate = -270 Then
                cosAng = 0.0
                sinAng = 1.0
            ElseIf ang_rotate = -360 Then
                cosAng = 1.0
                sinAng = 0.0
            Else
                ' Atan(1) * 4 is pi, so the argument is the angle in radians; 45 gives about
                ' 0.785.
                cosAng = Math.Cos((Atan(1) * 4 * ang_rotate) / 180)
                sinAng = Math.Sin((Atan(1) * 4 * ang_rotate) / 180)
            End If
            If idirect = 1 Then
                ' Example with idirect = 1, angle 90 and origin 0: the point y = 1, z = 0
                ' moves to y = 0, z = 1.
                Dim yvt As Double = cosAng * (yv - yori) - sinAng * (zv - Zori) + yori
                Dim zvt As Double = sinAng * (yv - yori) + cosAng * (zv - Zori) + Zori
                yv = yvt
                zv = zvt
            ElseIf idirect = 2 Then
                Dim zvt As Double = cosAng * (zv - Zori) - sinAng * (xv - xori) + Zori
                Dim xvt As Double = sinAng * (zv - Zori) + cosAng * (xv - xori) + xori
                zv = zvt
                xv = xvt
            ElseIf idirect = 3 Then
                Dim xvt As Double = cosAng * (xv - xori) - sinAng * (yv - yori) + xori
                Dim yvt As Double = sinAng * (xv - xori) + cosAng * (yv - yori) + yori
                xv = xvt
                yv = yvt
            End If
        End Sub
        '_____________________________________________________________________________________________________

        '                       SUBROUTINE Mirror_Point  (A COPY AND MODIFICATION OF ANOTHER ROUTINE)

        '_____________________________________________________________________________________________________

        'This routine mirrors a point about a plane
        Public Sub Mirror_Point(ByRef idirect As Byte, ByRef xv As Double, ByRef yv As Double, ByRef zv As Double, ByRef vo As Double)

            'Symmetry about YZ Plane
            If idirect = 1 Then
                ' Reflection across the plane at vo: x' = 2 * vo - x. With vo = 1, x = 3 moves
                ' to -1. Applying it twice restores the point.
                xv = 2 * vo - xv
            ElseIf idirect = 2 Then
                yv = 2 * vo - yv
            ElseIf idirect = 3 Then
                zv = 2 * vo - zv
            End If
        End Sub

        'Rotates a plane direction by 90 degrees about a coordinate
        'This is used to rotate planes in the array copy operation
        Public Sub RotatePlnDirection90(ByRef plndir As PlnDirEnum, ByVal idirect As Byte)
            'Idirect=1 is rotation about the X axis
            If idirect = 1 Then
                ' Applies one quarter turn. Directions along the rotation axis are unchanged,
                ' and four calls return the original direction. About X the cycle is Zpos,
                ' Yneg, Zneg, Ypos, Zpos.
                If plndir = PlnDirEnum.Xneg Then
                ElseIf plndir = PlnDirEnum.Xpos Then
                ElseIf plndir = PlnDirEnum.Zpos Then
                    plndir = PlnDirEnum.Yneg
                ElseIf plndir = PlnDirEnum.Yneg Then
                    plndir = PlnDirEnum.Zneg
                ElseIf plndir = PlnDirEnum.Zneg Then
                    plndir = PlnDirEnum.Ypos
                ElseIf plndir = PlnDirEnum.Ypos Then
                    plndir = PlnDirEnum.Zpos
                End If
                'Idirect=2 is rotation about the Y axis
            ElseIf idirect = 2 Then
                If plndir = PlnDirEnum.Yneg Then
                ElseIf plndir = PlnDirEnum.Ypos Then
                ElseIf plndir = PlnDirEnum.Xpos Then
                    plndir = PlnDirEnum.Zneg
                ElseIf plndir = PlnDirEnum.Zneg Then
                    plndir = PlnDirEnum.Xneg
                ElseIf plndir = PlnDirEnum.Xneg Then
                    plndir = PlnDirEnum.Zpos
                ElseIf plndir = PlnDirEnum.Zpos Then
                    plndir = PlnDirEnum.Xpos
                End If
                'Idirect=3 is rotation about the Z axis
            ElseIf idirect = 3 Then
                Select Case plndir
                    Case PlnDirEnum.Zneg
                    Case PlnDirEnum.Zpos
                    Case PlnDirEnum.Xneg
                        plndir = PlnDirEnum.Yneg
                    Case PlnDirEnum.Yneg
                        plndir = PlnDirEnum.Xpos
                    Case PlnDirEnum.Xpos
                        plndir = PlnDirEnum.Ypos
                    Case PlnDirEnum.Ypos
                        plndir = PlnDirEnum.Xneg
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Values from 100000 upward are rounded to whole numbers. Strings up to six characters
        ''' pass through unchanged. Longer ones are cut, not rounded, to seven characters:
        ''' 3.1415927 shows as "3.14159". Values below 0.01 use five-decimal scientific form, so
        ''' 0.001234567 shows as "1.23457e-03". Every negative value is below 0.01, so a long
        ''' negative such as -12.345678 also shows as "-1.23457e+01".
        ''' </summary>
        Public Function FormatEFlo(ByVal val As Single) As String
            If val >= 100000 Then
                Return Format(val, "0")
            Else
                Dim valStr As String = val.ToString
                If valStr.Length > 6 Then
                    If val < 0.01 Then
                        Return Format(val, "#.00000e+00")
                    End If
                    Return valStr.Substring(0, 7)
                End If
                Return valStr
            End If
        End Function

        'Finds the distance between (x1,y1) and (x2,y2)
        Public Function dist(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
            Dim dx As Double = x2 - x1
            Dim dy As Double = y2 - y1
            Return Math.Sqrt(dx * dx + dy * dy)
        End Function

        'Basically a quick way to determine actual distance given the distance components
        Public Function dist(ByVal dx As Double, ByVal dy As Double, ByVal dz As Double) As Double
            Return Math.Sqrt(dx * dx + dy * dy + dz * dz)
        End Function

        'Finds the distance between (x1,y1,z1) and (x2,y2,z2)
        Public Function dist(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double) As Double
            Dim dx As Double = x2 - x1
            Dim dy As Double = y2 - y1
            Dim dz As Double = z2 - z1
            Return Math.Sqrt(dx * dx + dy * dy + dz * dz)
        End Function

        ''' <summary>
        ''' Returns the smallest j from 1 upward for which name &amp; j matches no item's Name,
        ''' ignoring case: with Block1 and Block2 present, "block" gives 3. Each candidate
        ''' rescans the whole list, and Name is read late-bound.
        ''' </summary>
        Public Function getNextNameIndex(ByVal name As String, ByVal list As IList) As Integer
            Dim j As Integer = 0
            Dim found As Boolean = False

            Do Until found = True
                j += 1
                For Each obj In list
                    If obj.Name.ToLower = name.ToLower & CStr(j) Then
                        found = True
                    End If
                Next
                If found = False Then
                    Return j
                End If
                found = False
            Loop

            Return -1
        End Function

        ''' <summary>
        ''' Testing starts at 2, not 1, and only keys built from the lower-cased name are
        ''' checked, so the dictionary must use lower-case keys for matches to be found. With
        ''' "blk2" present, "Blk" gives 3.
        ''' </summary>
        Public Function getNextNameIndexDict(ByVal name As String, ByVal dict As Object) As Integer
            Dim j As Integer = 1
            Dim found As Boolean = False

            Do Until found = True
                j += 1
                If dict.ContainsKey(name.ToLower & CStr(j)) = False Then
                    Return j
                End If
            Loop

            Return -1
        End Function

        ''' <summary>
        ''' Case-insensitive match on a late-bound Name; the first match wins. A missing name
        ''' throws ArgumentException, which ObjectExistsInList turns into False.
        ''' </summary>
        Public Function getObjectFromList(ByVal name As String, ByVal list As Object) As Object
            For i As Integer = 0 To (list.Count - 1)
                If name.ToLower = list.Item(i).Name.ToLower Then
                    Return list.Item(i)
                End If
            Next

            Throw New ArgumentException(name & " not found")
        End Function

        ''' <summary>
        ''' Any exception counts as "not found", including one from items that lack a Name
        ''' member.
        ''' </summary>
        Public Function ObjectExistsInList(ByVal name As String, ByVal list As Object) As Boolean
            Try
                getObjectFromList(name, list)
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' The matching rule depends on the sensor type. Point, Plane and Region sensors
        ''' match by their own name; a Model sensor matches whatever name is given; all other
        ''' types match by Obj.ToString. Comparisons ignore case. getSensor uses the same rules.
        ''' </summary>
        Public Function SensorExists(ByVal stype As GlbBlk.SensorE.STypeEnum, ByVal name As String) As Boolean
            Dim Found As Boolean = False

            For Each sensor As GlbBlk.SensorE In EMod.Sensors
                If sensor.Type = stype Then
                    Select Case stype
                        Case GlbBlk.SensorE.STypeEnum.Point, GlbBlk.SensorE.STypeEnum.Plane, GlbBlk.SensorE.STypeEnum.Region
                            If name.ToLower = sensor.Name.ToLower Then
                                Return True
                            End If
                        Case GlbBlk.SensorE.STypeEnum.Model
                            Return True
                        Case Else
                            If sensor.Obj IsNot Nothing AndAlso name.ToLower = sensor.Obj.ToString.ToLower Then
                                Return True
                            End If
                    End Select
                End If
            Next

            Return Found
        End Function

        Public Function getSensor(ByVal stype As GlbBlk.SensorE.STypeEnum, ByVal name As String) As GlbBlk.SensorE
            For Each sensor As GlbBlk.SensorE In EMod.Sensors
                If sensor.Type = stype Then
                    Select Case stype
                        Case GlbBlk.SensorE.STypeEnum.Point, GlbBlk.SensorE.STypeEnum.Plane, GlbBlk.SensorE.STypeEnum.Region
                            If name.ToLower = sensor.Name.ToLower Then
                                Return sensor
                            End If
                        Case GlbBlk.SensorE.STypeEnum.Model
                            Return sensor
                        Case Else
                            If sensor.Obj IsNot Nothing AndAlso name.ToLower = sensor.Obj.ToString.ToLower Then
                                Return sensor
                            End If
                    End Select
                End If
            Next

            Return Nothing
        End Function

#Region "Functions and Curves Stuff"

        'Get a list of all the functions or curves
        Public Function getFunTabStr(ByVal funs As List(Of GlbBC.VarFunct), ByVal tabs As List(Of GlbBC.VarTable)) As String
            ' Tables come before functions; setTablesAndFunctionsFromString reads this
            ' space-separated form back.
            Dim result As String = ""

            For i As Integer = 0 To tabs.Count - 1
                result &= tabs.Item(i).Name & " "
            Next

            For i As Integer = 0 To funs.Count - 1
                result &= funs.Item(i).Name & " "
            Next

            result = result.TrimEnd(CType(" ", Char))

            Return result
        End Function

        Public Sub setTablesAndFunctionsFromString(ByVal FunctsTablesstr As String, ByRef Functs As List(Of GlbBC.VarFunct), ByRef Tables As List(Of GlbBC.VarTable))
            'strip off beginning and ending brackets if they still exist
            FunctsTablesstr = FunctsTablesstr.TrimStart(CType("[", Char))
            FunctsTablesstr = FunctsTablesstr.TrimEnd(CType("]", Char))

            'after getting the tabs and functions object has been made, we can make the lists
            Dim tmpObjs() As String = FunctsTablesstr.Split(CType(" ", Char))
            ' Both lists are cleared first, so an empty string empties them. A token naming
            ' both a table and a function lands in both lists. Tokens that match nothing are
            ' dropped without error. Matching ignores case.
            Functs.Clear()
            Tables.Clear()
            For i As Integer = 0 To tmpObjs.Length - 1
                For j As Integer = 0 To EMod.Tables.Count - 1
                    If EMod.Tables.Item(j).Name.ToLower = tmpObjs(i).ToLower Then
                        Tables.Add(EMod.Tables.Item(j))
                    End If
                Next
                For j As Integer = 0 To EMod.Functions.Count - 1
                    If EMod.Functions.Item(j).Name.ToLower = tmpObjs(i).ToLower Then
                        Functs.Add(EMod.Functions.Item(j))
                    End If
                Next
            Next
        End Sub

#End Region

        Public Function getBCOfType(ByVal name As String, ByVal typeStr As String) As GlbBC.BC
            Dim bcptr As GlbBC.BC

            typeStr.ToLower()

            ' Multi-word types are accepted with or without the space, in any case. Any other
            ' type string throws.
            Select Case typeStr.ToLower
                Case "convection"
                    bcptr = CType(EMod.BCConvections(name), GlbBC.BC)
                Case "current"
                    bcptr = CType(EMod.BCCurrents(name), GlbBC.BC)
                Case "heatedvolume", "heated volume"
                    bcptr = CType(EMod.BCHeatedVolumes(name), GlbBC.BC)
                Case "heatflux", "heat flux"
                    bcptr = CType(EMod.BCHeatFluxes(name), GlbBC.BC)
                Case "pointsource", "point source"
                    bcptr = CType(EMod.BCPointSources(name), GlbBC.BC)
                Case "porosity"
                    bcptr = CType(EMod.BCPorosities(name), GlbBC.BC)
                Case "radiation"
                    bcptr = CType(EMod.BCRadiations(name), GlbBC.BC)
                Case "resistance"
                    bcptr = CType(EMod.BCResistances(name), GlbBC.BC)
                Case "temperature"
                    bcptr = CType(EMod.BCTemperatures(name), GlbBC.BC)
                Case "velocity"
                    bcptr = CType(EMod.BCVelocities(name), GlbBC.BC)
                Case "voltage"
                    bcptr = CType(EMod.BCVoltages(name), GlbBC.BC)
                Case "externalwire"
                    bcptr = CType(EMod.BCExternalWires(name), GlbBC.BC)
                Case "heatexchanger", "heat exchanger"
                    bcptr = CType(EMod.BCHeatExchangers(name), GlbBC.BC)
                Case "fan"
                    bcptr = CType(EMod.BCFans(name), GlbBC.BC)
                Case "vent"
                    bcptr = CType(EMod.BCVents(name), GlbBC.BC)
                Case "solidresistance"
                    bcptr = CType(EMod.BCSolidResistances(name), GlbBC.BC)
                Case Else
                    Throw New Exception("this type has not been implemented in getBCOfType yet")
            End Select

            Return bcptr
        End Function

        ''' <summary>
        ''' An empty assembly name returns the current part even if a part name is given. An
        ''' empty part name returns the first part of the named assembly, which must then hold
        ''' at least one part. An unknown assembly or part returns Nothing.
        ''' </summary>
        Public Function getPartFromName(ByVal prtName As String, ByVal asmName As String) As GlbAssembly.PaRtE

            'if assembly is not specified, assume current one
            If asmName = "" Then Return EMod.CurrentPart

            Dim found As Boolean = False
            For Assemblyindex As Integer = 0 To EMod.Assemblies.Count - 1

                If EMod.Assemblies.Item(Assemblyindex).Name.ToLower = asmName.ToLower Then

                    'if part is not specified, assume first one in assembly
                    If prtName = "" Then Return EMod.Assemblies.Item(Assemblyindex).PaRts.Item(0)

                    For prtIndex As Integer = 0 To EMod.Assemblies.Item(Assemblyindex).PaRts.Count - 1
                        If EMod.Assemblies.Item(Assemblyindex).PaRts.Item(prtIndex).Name.ToLower = prtName.ToLower Then
                            Return EMod.Assemblies.Item(Assemblyindex).PaRts.Item(prtIndex)
                        ElseIf prtIndex = EMod.Assemblies.Item(Assemblyindex).PaRts.Count - 1 Then
                            Return Nothing
                        End If
                    Next
                ElseIf Assemblyindex = EMod.Assemblies.Count - 1 Then
                    Return Nothing
                End If
            Next

            'EFlo assumes that assembly name and part names are unique.
            Return Nothing
        End Function

        ''' <summary>
        ''' Expects "Assembly.Part"; anything after a second dot is ignored. A string without a
        ''' dot throws IndexOutOfRangeException, and unknown names throw ArgumentException from
        ''' getObjectFromList.
        ''' </summary>
        Public Function getPartFromString(ByVal prtAndAsmName_ As String) As GlbAssembly.PaRtE
            'assembly name comes before part name, with a period between them.
            Dim tmp() As String = prtAndAsmName_.Split(CType(".", Char))
            Dim asm As GlbAssembly.Assembly = CType(User.getObjectFromList(tmp(0), EMod.Assemblies), GlbAssembly.Assembly)
            Return CType(User.getObjectFromList(tmp(1), asm.PaRts), GlbAssembly.PaRtE)
        End Function


        Public Function getEFlowbarFromName(ByVal name As String, ByVal prtName As String, ByVal asmName As String) As BCFlowBarE.EFlowBarE
            ' A part that is not found comes back as Nothing, and reading its Flowbars then
            ' throws NullReferenceException.
            Dim prt As GlbAssembly.PaRtE = User.getPartFromName(prtName, asmName)
            Return CType(User.getObjectFromList(name, prt.Flowbars), BCFlowBarE.EFlowBarE)
        End Function

        Public Function getColorName(ByVal col As Color) As String
            ' Colours without a known name are stored as their signed ARGB integer; red at
            ' alpha 128 becomes "-2130771968". getColorFromNameOrARGB reads both forms back.
            If col.ToKnownColor = 0 Then 'if the name is not accessible, for example the color has an alpha component
                Return CStr(col.ToArgb)
            Else
                Return col.Name
            End If
        End Function

        Public Function getColorFromNameOrARGB(ByVal NameOrARGB_ As String) As Color
            If IsNumeric(NameOrARGB_) Then
                Return Color.FromArgb(CInt(NameOrARGB_))
            Else
                ' Color.FromName does not throw for an unknown name; it returns a colour with
                ' all components zero.
                Return Color.FromName(NameOrARGB_)
            End If
        End Function

        ''' <summary>
        ''' Borrows only across the millisecond, second and minute fields, so results are right
        ''' for spans under one hour. Example: start at mm:ss.fff 10:59.800 and now 13:02.300
        ''' gives "2:02.500".
        ''' </summary>
        Public Sub printTimeEllapsed(ByVal startMsg As String, ByVal now As System.DateTime, ByVal start As System.DateTime)
            Dim minutes As Integer
            If now.Minute < start.Minute Then
                minutes = now.Minute + 60 - start.Minute
            Else
                minutes = now.Minute - start.Minute
            End If

            Dim seconds As Integer
            If now.Second < start.Second Then
                seconds = now.Second + 60 - start.Second
                minutes -= 1
            Else
                seconds = now.Second - start.Second
            End If

            Dim milliseconds As Integer
            If now.Millisecond < start.Millisecond Then
                milliseconds = now.Millisecond + 1000 - start.Millisecond
                seconds -= 1
                If seconds < 0 Then
                    seconds += 60
                    minutes -= 1
                End If
            Else
                milliseconds = now.Millisecond - start.Millisecond
            End If

            If minutes > 0 Then
                Dim msg As String = startMsg & " = " & minutes & ":" & seconds.ToString("00") & "." & milliseconds.ToString("000")

                Try
                    Dim loadStatus As Boolean = LoadingSoDontDraw
                    ' LoadingSoDontDraw is cleared for the call so that the timing appears
                    ' even during a load, then restored. PrintComment swallows its own errors,
                    ' so the restore always runs.
                    LoadingSoDontDraw = False
                    PrintComment(msg)
                    LoadingSoDontDraw = loadStatus
                Catch ex As Exception
                    MsgBox(msg)
                End Try
            Else
                Dim msg As String = startMsg & " = " & seconds & "." & milliseconds.ToString("000")

                Try
                    Dim loadStatus As Boolean = LoadingSoDontDraw
                    LoadingSoDontDraw = False
                    PrintComment(msg)
                    LoadingSoDontDraw = loadStatus
                Catch ex As Exception
                    MsgBox(msg)
                End Try
            End If
        End Sub

        Public Function ModelsToBeDrawn() As Boolean
            For Each mdl As EModel In GlbModels
                If mdl.ModelToBeDrawn Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' EMod is switched first, so any code reached from either call that reads EMod already
        ''' sees the new model.
        ''' </summary>
        Public Sub Set_CMod(ByVal mdl As EModel, Optional ByVal AlreadyLoaded As Boolean = True, Optional ByVal DisplayMsgBox As Boolean = True)
            EMod = mdl
            If AlreadyLoaded = True Then
                'reload all the files for this model
                mdl.ReloadSessionFiles()
                If DisplayMsgBox = True Then MsgBox("You have switched to model - " & mdl.ToString)
            Else
                'Allows bypass of call to RestoreSessionFiles,
                'since the session files are not already open
                mdl.OpenSessionFiles()
            End If
        End Sub

        Public Sub Set_CPart(ByVal prt As GlbAssembly.PaRtE)
            EMod.CurrentPart = prt
        End Sub

        Public Sub ModelSwitchChanges()
            Set_MDI_Caption()
            Try
                ' Errors from the 3D control are ignored, so the redraw, tree update and tab
                ' refresh below still run.
                frmDraw3D.OGLControl.SetBackGroundColor()
                frmDraw3D.OGLControl.Refresh()
            Catch ex As Exception

            End Try
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, True)
            TreeViewNeedsUpdate = True
            RefreshCurrentTab()
            If frmAnalysis IsNot Nothing Then
                frmAnalysis.NameTextBox.Text = run.getNextJobName
            End If

        End Sub

        Public Sub PartSwitchChanges()
            Set_MDI_Caption()
            MDI3D.AsmPrtButton.Text = EMod.CurrentPart.AssemblyPtr.Name & " - " & EMod.CurrentPart.Name
        End Sub

        Public Sub RefreshCurrentTab()
            If MDI3D.TabControl.TabCount > 0 Then
                Dim a As TabPage = MDI3D.TabControl.SelectedTab
                ' Removing and re-adding the selected page rebuilds its contents. Because
                ' Controls.Add appends, the page ends up last in the tab strip.
                MDI3D.TabControl.Controls.Remove(a)
                MDI3D.TabControl.Controls.Add(a)
                MDI3D.TabControl.SelectedTab = a
            End If
        End Sub

        Public Function ControlisPressed() As Boolean
            ' Tests only the Control bit, so this is true even when Shift or Alt is held as
            ' well.
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                Return True
            End If
            Return False
        End Function

        Public Function ShiftIsPressed() As Boolean
            If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                Return True
            End If
            Return False
        End Function

#Region "Geometry string manipulation"

        Public Function getSurfFromName(ByVal surfName As String) As GlbSurface.Surface
            ' Expects exactly "Solid.BlockID.Direction". The direction is parsed with
            ' Enum.Parse, so either the SurfDirEnum member name (case-sensitive) or its number
            ' is accepted. The block is found by comparing ID.
            Dim nameargs() As String = surfName.Split(CType(".", Char))
            If nameargs.Length <> 3 Then Throw New Exception("Invalid Surface syntax (syntax = SolidName.BlockNumber.SurfaceNumber)")

            Dim sld As GlbGeom.Solid = EMod.Solid_GetByName(nameargs(0))
            For Each blk As GlbBlk.Block In sld.Components.Values
                If blk.ID = CDbl(nameargs(1)) Then
                    ' Block surfaces are stored at indexes 1 to 6.
                    For surfindex As Integer = 1 To 6
                        'name equals surf direction of nameargs[2] ?
                        If blk.BSurfaces_array(surfindex).GetLocalDirection = [Enum].Parse(GetType(GlbGeom.SurfDirEnum), nameargs(2)) Then
                            Return blk.BSurfaces_array(surfindex)
                        End If
                    Next
                End If
            Next

            Throw New Exception("Surface < " & surfName & " > not found")
        End Function

        Public Function getSurfStrFromList(ByVal sList As List(Of GlbSurface.Surface)) As String
            Dim result As String = ""
            For Each srf As GlbSurface.Surface In sList
                result &= srf.ToString() & " "
            Next
            result = result.TrimEnd(CType(" ", Char))
            Return result
        End Function

        Public Sub getSurfsFromList(ByVal SListStr As String, ByRef destList As List(Of GlbSurface.Surface))
            'strip off beginning and ending brackets if they still exist
            SListStr = SListStr.TrimStart(CType("[", Char))
            SListStr = SListStr.TrimEnd(CType("]", Char))

            destList.Clear()

            'after getting the blocks object has been made, we can make the lists
            Dim tmpSurfs() As String = SListStr.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)

            For i As Integer = 0 To tmpSurfs.Length - 1
                Dim tmpSurfs_args() As String = tmpSurfs(i).Split(CType(".", Char))

                ' One part adds all six surfaces of every block in the solid. Two parts add
                ' the six surfaces of blocks whose ID matches. Three parts add the single
                ' surface facing that direction. destList is cleared first, so an error
                ' partway leaves it holding only the surfaces found so far.
                If tmpSurfs_args.Length = 1 Then
                    Dim sld As GlbGeom.Solid = EMod.Solid_GetByName(tmpSurfs_args(0))
                    For Each blk As GlbBlk.Block In sld.Components.Values
                        For dir As Integer = 1 To 6
                            destList.Add(blk.BSurfaces_array(dir))
                        Next
                    Next

                ElseIf tmpSurfs_args.Length = 2 Then
                    Dim sld As GlbGeom.Solid = EMod.Solid_GetByName(tmpSurfs_args(0))
                    For Each blk As GlbBlk.Block In sld.Components.Values
                        If blk.ID = CDbl(tmpSurfs_args(1)) Then
                            For dir As Integer = 1 To 6
                                destList.Add(blk.BSurfaces_array(dir))
                            Next
                        End If
                    Next

                ElseIf tmpSurfs_args.Length = 3 Then
                    ' Here the block is taken by its key in Components, not found by comparing
                    ' ID as in the two-part case.
                    Dim blk As GlbBlk.Block = EMod.Solid_GetByName(tmpSurfs_args(0)).Components(CInt(tmpSurfs_args(1)))
                    For j As Integer = 1 To 6
                        If blk.BSurfaces_array(j).GetLocalDirection = [Enum].Parse(GetType(GlbGeom.SurfDirEnum), tmpSurfs_args(2)) Then
                            destList.Add(blk.BSurfaces_array(j))
                        End If
                    Next

                Else
                    Throw New Exception("Invalid Geometry syntax (syntax = SolidName or SolidName.BlockNumber or SolidName.BlockNumber.SurfaceNumber)")
                End If
            Next
        End Sub

        Public Function getBlockStrFromList(ByVal bList As List(Of GlbBlk.Block)) As String
            Dim result As String = ""
            For Each blk As GlbBlk.Block In bList
                result &= blk.ToString & " "
            Next
            result = result.TrimEnd(CType(" ", Char))
            Return result
        End Function

        Public Sub getBlocksFromList(ByVal BListStr As String, ByRef destList As List(Of GlbBlk.Block))

            'strip off beginning and ending brackets if they still exist
            BListStr = BListStr.TrimStart(CType("[", Char))
            BListStr = BListStr.TrimEnd(CType("]", Char))

            destList.Clear()

            'after getting the blocks object has been made, we can make the lists
            Dim tmpBlks() As String = BListStr.Split(CType(" ", Char))

            For i As Integer = 0 To tmpBlks.Length - 1
                Dim tmpBlks_args() As String = tmpBlks(i).Split(CType(".", Char))

                If tmpBlks_args.Length = 1 Then
                    Dim sld As GlbGeom.Solid = EMod.Solid_GetByName(tmpBlks_args(0))
                    For Each blk As GlbBlk.Block In sld.Components.Values
                        destList.Add(blk)
                    Next

                ElseIf tmpBlks_args.Length = 2 Then
                    Dim sld As GlbGeom.Solid = EMod.Solid_GetByName(tmpBlks_args(0))
                    For Each blk As GlbBlk.Block In sld.Components.Values
                        If blk.ID = CDbl(tmpBlks_args(1)) Then
                            destList.Add(blk)
                        End If
                    Next

                ElseIf tmpBlks_args.Length = 3 Then
                    ' The third part names a surface, but the whole block is added.
                    Dim blk As GlbBlk.Block = EMod.Solid_GetByName(tmpBlks_args(0)).Components(CInt(tmpBlks_args(1)))
                    destList.Add(blk)

                Else
                    Throw New Exception("Invalid Geometry syntax (syntax = SolidName or SolidName.BlockNumber or SolidName.BlockNumber.SurfaceNumber)")
                End If
            Next
        End Sub

        ''' <summary>
        ''' Expects "Solid.BlockKey"; any third part is ignored, and a missing second part
        ''' throws IndexOutOfRangeException.
        ''' </summary>
        Public Function getBlockFromName(ByVal blkName_ As String) As GlbBlk.Block
            Dim tmpstrs() As String = blkName_.Split(CType(".", Char))
            Dim sld As GlbGeom.Solid = EMod.Solid_GetByName(tmpstrs(0))
            Return sld.Components.Item(CInt(tmpstrs(1)))
        End Function

#End Region

#Region "keypoint and Mesh Point Stuff Stuff"

        'This function takes a value and returns a key point or mesh point value that is closest
        'to the current value done such that the value is within the EMod.Tolerance value of the
        'original value and is also a round value.
        Public Function getKeyValueWithTolerance(ByVal value As Double) As Double

            ' The length of the value's string form is used as the number of decimals for
            ' rounding. It is capped at 15 because Math.Round accepts no more than 15 digits.
            Dim digit As Short = CType(Math.Min(value.ToString.Length, 15), Short)

            Dim tolerance As Double = CDbl(EMod.Tolerance)
            ' VB Mod keeps the sign of the dividend, so a negative value gives a remainder
            ' that is zero or negative.
            Dim remainder As Double = Math.Round(value Mod tolerance, digit)

            ' Snaps to the nearest multiple of the tolerance. Example with tolerance 0.001:
            ' 0.0123 has remainder 0.0003 and drops to 0.012. 0.0127 has remainder 0.0007 and
            ' rises by 0.0003 to 0.013. -0.0127 goes to -0.013.
            If Math.Abs(remainder) < tolerance / 2 Then
                value = value - remainder
            Else
                Dim diff As Double = tolerance - Math.Abs(remainder)
                If remainder > 0 Then
                    value = value + diff
                Else
                    value = value - diff
                End If
            End If

            ' The final rounding removes binary noise left by the addition, such as a trailing
            ' ...0001.
            value = Math.Round(value, digit)

            Return value
        End Function

        ''' <summary>
        ''' Returns the first key within half a tolerance either side of value. With tolerance
        ''' 0.001, XK 0.012 matches values from 0.0115 to 0.0125. Returns Nothing when no key is
        ''' that close.
        ''' </summary>
        Public Function getKeyFromKeyPntsList(ByRef list As List(Of GlbKey.Key), ByVal value As Double) As GlbKey.Key
            Dim tolerance As Double = CDbl(EMod.Tolerance)
            For Each keyPnt As GlbKey.Key In list
                If keyPnt.XK <= value + tolerance / 2 And keyPnt.XK >= value - tolerance / 2 Then
                    Return keyPnt
                End If
            Next
            Return Nothing
        End Function

        Public Sub insertKeyIntoKeyPntsList(ByRef list As List(Of GlbKey.Key), ByRef ky As GlbKey.Key)
            Dim i As Integer = 0

            ' Keeps the list in ascending XK order; a key equal to an existing one goes after
            ' it. The For bound is fixed when the loop starts, and VB leaves i one past the
            ' last index when the loop ends without Exit For. So i = list.Count below means
            ' nothing was inserted and the key is appended. An empty list also takes that
            ' path.
            For i = 0 To list.Count - 1
                If ky.XK < list.Item(i).XK Then
                    list.Insert(i, ky)
                    Exit For
                End If
            Next

            If i = list.Count Then
                list.Add(ky)
            End If

            ' After an insert between two keys, the key just below is reset to mesh defaults
            ' when its MshTp is 2 or 3. A key that ends up first or last skips this step.
            If (i <> 0) AndAlso (i <> list.Count - 1) Then
                Dim ky2 As GlbKey.Key = list.Item(i - 1)
                If ky2.MshTp = 2 OrElse ky2.MshTp = 3 Then
                    ky2.setMeshDefaults()
                End If
            End If

            ' Only when a mesh already exists is the new key given mesh defaults and the mesh
            ' rebuilt.
            If EMod.MeshProperties.MeshCreated = True Then
                ky.setMeshDefaults()
                EMod.MeshProperties.mesh()
            End If
        End Sub

        'This function retuns the closest keypoint of on the X, Y, or Z axis
        Public Function getClosestKeyPtOfLocation(ByVal val As Double, ByVal lst As List(Of GlbKey.Key)) As GlbKey.Key
            ' Binary search over keys sorted ascending by XK, the order
            ' insertKeyIntoKeyPntsList maintains. A value below the first key returns the
            ' first key, and a value at or above the last returns the last. With a single key,
            ' a value above it reads Item(1) and throws ArgumentOutOfRangeException. An empty
            ' list skips the loop and throws the exception at the end.
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0

            bound2 = lst.Count - 1
            bound1 = 0

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))
                If index = 0 Then
                    If val <= lst.Item(index).XK Then Return lst.Item(index)
                    Dim diffbelow As Double = val - lst.Item(index).XK
                    Dim diffabove As Double = lst.Item(index + 1).XK - val
                    If diffbelow <= diffabove Then
                        Return lst.Item(index)
                    End If
                    Return lst.Item(index + 1)
                ElseIf index = (lst.Count - 1) Then
                    If val >= lst.Item(index).XK Then Return lst.Item(index)
                    Dim diffabove As Double = lst.Item(index).XK - val
                    Dim diffbelow As Double = val - lst.Item(index - 1).XK
                    If diffbelow <= diffabove Then
                        Return lst.Item(index)
                    End If
                    Return lst.Item(index - 1)
                Else
                    If lst.Item(index - 1).XK > val Then
                        bound2 = index - 1
                    ElseIf lst.Item(index + 1).XK < val Then
                        bound1 = index + 1
                    Else
                        If lst.Item(index).XK <= val Then
                            Dim diffbelow As Double = val - lst.Item(index).XK
                            Dim diffabove As Double = lst.Item(index + 1).XK - val
                            If diffbelow <= diffabove Then
                                Return lst.Item(index)
                            End If
                            Return lst.Item(index + 1)
                        ElseIf lst.Item(index).XK >= val Then
                            Dim diffbelow As Double = val - lst.Item(index - 1).XK
                            If lst.Item(index).XK - val <= diffbelow Then
                                Return lst.Item(index)
                            End If
                            Return lst.Item(index - 1)
                        End If
                    End If
                End If
            Loop

            Throw New Exception("Value in XYZ point of link outside of the model keypoints")
        End Function

        ''' <summary>
        ''' Returns the index of the key at or just below val. Values below the first key give
        ''' 0, and values at or above the last key give the last index. An empty list throws.
        ''' </summary>
        Public Function getLowerKeyPtIndexOfLocation(ByVal val As Double, ByVal lst As List(Of GlbKey.Key)) As Integer
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0

            bound2 = lst.Count - 1
            bound1 = 0

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))
                If index = 0 Then
                    If lst.Count > 1 AndAlso lst.Item(index + 1).XK <= val Then
                        Return index + 1
                    Else
                        Return index
                    End If
                ElseIf index = (lst.Count - 1) Then
                    Return index
                Else
                    If lst.Item(index - 1).XK > val Then
                        bound2 = index - 1
                    ElseIf lst.Item(index + 1).XK < val Then
                        bound1 = index + 1
                    Else
                        If lst.Item(index).XK <= val Then
                            Return index
                        ElseIf lst.Item(index).XK >= val Then
                            Return index - 1
                        End If
                    End If
                End If
            Loop

            Throw New Exception("Value in XYZ point of link outside of the model keypoints")
        End Function

        'This function returns the value that the keypoint of the given value is located on
        Public Function getKeyPtOfLocation(ByVal val As Double, ByVal lst As List(Of GlbKey.Key)) As GlbKey.Key
            ' Only a hit within half a tolerance counts; a value lying between two keys
            ' throws. At index 0, the first two keys are tried before the search gives up.
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0

            bound2 = lst.Count - 1
            bound1 = 0

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))
                If index = 0 Then
                    If lst.Item(index).XK <= val + EMod.Tolerance / 2 AndAlso lst.Item(index).XK >= val - EMod.Tolerance / 2 Then
                        Return lst.Item(index)
                    ElseIf lst.Item(index + 1).XK <= val + EMod.Tolerance / 2 AndAlso lst.Item(index + 1).XK >= val - EMod.Tolerance / 2 Then
                        Return lst.Item(index + 1)
                    Else
                        Exit Do
                    End If
                ElseIf lst.Item(index).XK >= val - EMod.Tolerance / 2 And lst.Item(index).XK <= val + EMod.Tolerance / 2 Then
                    Return lst.Item(index)
                Else
                    If lst.Item(index).XK > val Then
                        bound2 = index - 1
                    ElseIf lst.Item(index).XK < val Then
                        bound1 = index + 1
                    End If
                End If
            Loop
            Throw New Exception("Value in XYZ point outside of the model keypoints")
        End Function

        'Returns the positive plane direction of the plane given by its min and max coordinates
        Public Function getPosPlnDir(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double) As PlnDirEnum
            'If x coordinate is the same (common plane would be PosX)
            If User.isAtLeastAsBigAsTolerance(x1, x2) = False Then
                Return PlnDirEnum.Xpos
                'If y coordinate is the same (common plane would be PosY)
            ElseIf User.isAtLeastAsBigAsTolerance(y1, y2) = False Then
                Return PlnDirEnum.Ypos
                'Otherwise, must be a posZ plane
            Else
                Return PlnDirEnum.Zpos
            End If
        End Function

        'This function determines the direction of the solid on a plane
        'x1, y1, and z1 are the min xyz coordinates of the plane
        'x2, y2, and z2 are the max xyz coordinates of the plane
        'finds the index of the plane in the model. If there is fluid on
        'one side of the plane and not the other, returns that direction.
        Public Function getDirectionOfSolidOnPlane_new(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, ByVal blnVoltage As Boolean) As PlnDirEnum

            ' Only the min corner locates the plane. Each coordinate snaps to its closest key,
            ' and i, j and k are that key's positions in the key lists.
            Dim pntKeyX As GlbKey.Key = User.getClosestKeyPtOfLocation(x1, EMod.MeshProperties.KeyPntsX)
            Dim pntKeyY As GlbKey.Key = User.getClosestKeyPtOfLocation(y1, EMod.MeshProperties.KeyPntsY)
            Dim pntKeyZ As GlbKey.Key = User.getClosestKeyPtOfLocation(z1, EMod.MeshProperties.KeyPntsZ)

            Dim i As Integer = EMod.MeshProperties.KeyPntsX.IndexOf(pntKeyX)
            Dim j As Integer = EMod.MeshProperties.KeyPntsY.IndexOf(pntKeyY)
            Dim k As Integer = EMod.MeshProperties.KeyPntsZ.IndexOf(pntKeyZ)

            ' If no coordinate pair is flat within tolerance, no branch returns, and the
            ' result is PlnDirEnum's zero value.
            Dim mat1 As GlbMat.MaterialE
            Dim mat2 As GlbMat.MaterialE

            'if the x is the same (plane direction either is Xpos or Xneg)
            If User.isAtLeastAsBigAsTolerance(x1, x2) = False Then
                'If the index is zero, this is obviously an Xneg plane
                If i = 0 Then
                    ' A plane on the first or last key always faces outward, whatever the
                    ' materials.
                    Return PlnDirEnum.Xneg
                    'If the index is the last plane in the grid in the x-direction
                ElseIf i = EMod.MeshProperties.KeyPntsX.Count - 1 Then
                    Return PlnDirEnum.Xpos
                Else
                    'Gets the materials corresponding to the index
                    mat1 = MatGrid(i, j, k)
                    ' mat1 and mat2 are the grid entries at i and at i - 1, one on each side
                    ' of this key.
                    mat2 = MatGrid(i - 1, j, k)
                    'If the material of this cell is a fluid, this plane must be an Xpos plane.
                    'The cells on both sides of the plane are checked.
                    If GlbMat.MaterialE.isMaterialFluid(mat1) Then
                        Return PlnDirEnum.Xpos
                        'Otherwise if the cell on the Xpos is a fluid, then the plane must be Xneg
                    ElseIf GlbMat.MaterialE.isMaterialFluid(mat2) Then
                        Return PlnDirEnum.Xneg
                        'Otherwise if the lowest index material has a higher resistivity, it must be an insulator.
                        '(Thus a pseudo solid)Therefore the direction of the solid is from the higher index material toward the lower 
                    ElseIf blnVoltage = True Then
                        If mat1.ElecRho < mat2.ElecRho Then
                            Return PlnDirEnum.Xneg
                        Else
                            Return PlnDirEnum.Xpos
                        End If
                        'Otherwise do the same for conductivity
                    Else
                        Dim kx1 As Single = CType(mat1.TempDepProps.Item(0), GlbMat.TempDepProp).Kx
                        Dim kx2 As Single = CType(mat2.TempDepProps.Item(0), GlbMat.TempDepProp).Kx
                        If kx1 > kx2 Then
                            Return PlnDirEnum.Xneg
                        Else
                            Return PlnDirEnum.Xpos
                        End If
                    End If
                End If
                'If y is the same the direction must be Ypos or Yneg
            ElseIf User.isAtLeastAsBigAsTolerance(y1, y2) = False Then
                'If j is equal to zero, this is directly the Yneg plane
                If j = 0 Then
                    Return PlnDirEnum.Yneg
                    'Otherwise if j = jmax (corresponding to the Ypos plane).
                ElseIf j = EMod.MeshProperties.KeyPntsY.Count - 1 Then
                    Return PlnDirEnum.Ypos
                Else
                    'Get the materials coresponding to the index
                    mat1 = MatGrid(i, j, k)
                    mat2 = MatGrid(i, j - 1, k)

                    'If this material is a fluid, then the plane must be Ypos
                    If GlbMat.MaterialE.isMaterialFluid(mat1) Then
                        Return PlnDirEnum.Ypos
                        'Otherwise if the cell on the Ypos is a fluid, then the plane must be Yneg
                    ElseIf GlbMat.MaterialE.isMaterialFluid(mat2) Then
                        Return PlnDirEnum.Yneg
                        'Otherwise this also works if one material is an insulator (a pseudosolid)
                    ElseIf blnVoltage = True Then
                        If mat1.ElecRho < mat2.ElecRho Then
                            Return PlnDirEnum.Yneg
                        Else
                            Return PlnDirEnum.Ypos
                        End If
                    Else
                        Dim kx1 As Single = CType(mat1.TempDepProps.Item(0), GlbMat.TempDepProp).Kx
                        Dim kx2 As Single = CType(mat2.TempDepProps.Item(0), GlbMat.TempDepProp).Kx
                        If kx1 > kx2 Then
                            Return PlnDirEnum.Yneg
                        Else
                            Return PlnDirEnum.Ypos
                        End If
                    End If
                End If
                'Otherwise the direction must be either Zpos or Zneg
            ElseIf User.isAtLeastAsBigAsTolerance(z1, z2) = False Then
                'Once again statements similar to what appeared above
                If k = 0 Then
                    Return PlnDirEnum.Zneg
                ElseIf k = EMod.MeshProperties.KeyPntsZ.Count - 1 Then
                    Return PlnDirEnum.Zpos
                Else
                    'Get the matrials corresponding to the index
                    mat1 = MatGrid(i, j, k)
                    mat2 = MatGrid(i, j, k - 1)

                    'If this material is a fluid, then the plane must be Zpos
                    If GlbMat.MaterialE.isMaterialFluid(mat1) Then
                        Return PlnDirEnum.Zpos
                        'Otherwise if the cell on the Zpos is a fluid, then the plane must be Zneg
                    ElseIf GlbMat.MaterialE.isMaterialFluid(mat2) Then
                        Return PlnDirEnum.Zneg
                        'Otherwise this also works if one material is an insulator (a pseudosolid)
                    ElseIf blnVoltage = True Then
                        If mat1.ElecRho < mat2.ElecRho Then
                            Return PlnDirEnum.Zneg
                        Else
                            Return PlnDirEnum.Zpos
                        End If
                    Else
                        Dim kx1 As Single = CType(mat1.TempDepProps.Item(0), GlbMat.TempDepProp).Kx
                        Dim kx2 As Single = CType(mat2.TempDepProps.Item(0), GlbMat.TempDepProp).Kx
                        If kx1 > kx2 Then
                            Return PlnDirEnum.Zneg
                        Else
                            Return PlnDirEnum.Zpos
                        End If
                    End If
                End If
            End If

        End Function

        'This function retuns the location of the mesh of the given value
        Public Function getMeshPtOfLocation(ByVal val As Double, ByVal meshArr As Double(), ByVal lastIndex As Integer) As Integer
            ' meshArr must be ascending up to lastIndex. A plane within a tenth of the
            ' tolerance returns its index. Otherwise the index last probed is returned, which
            ' lies near val but is not necessarily the closest plane.
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0

            bound2 = lastIndex
            bound1 = 0

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))
                If meshArr(index) >= val - EMod.Tolerance / 10 And meshArr(index) <= val + EMod.Tolerance / 10 Then
                    Return index
                ElseIf meshArr(index) > val Then
                    bound2 = index - 1
                ElseIf meshArr(index) < val Then
                    bound1 = index + 1
                Else
                    Return index
                End If
            Loop
            Return index
        End Function

        Public Function getClosestMeshPtOfLocation_old(ByVal val As Double, ByVal meshArr As Double(), ByVal lastIndex As Integer) As Integer
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0

            bound2 = lastIndex
            bound1 = 0

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))
                If index = 0 Then
                    If Math.Abs(val - meshArr(index)) < Math.Abs(val - meshArr(index + 1)) OrElse _
                        index = lastIndex Then
                        Return index
                    Else
                        Return index + 1
                    End If
                ElseIf meshArr(index) >= val - EMod.Tolerance / 2 And meshArr(index) <= val + EMod.Tolerance / 2 Then
                    Return index
                ElseIf meshArr(index) > val Then
                    bound2 = index - 1
                ElseIf meshArr(index) < val Then
                    bound1 = index + 1
                Else
                    If (index + 1 > lastIndex OrElse Math.Abs(val - meshArr(index)) < Math.Abs(val - meshArr(index + 1))) Then
                        Return index
                    Else
                        Return index + 1
                    End If
                End If
            Loop
            Return index
        End Function

        'This function retuns the closest mesh location of the given value. Used in figuring out the actual link to input link X,Y,Z locations
        Public Function getClosestMeshPtOfLocation(ByVal val As Double, ByVal meshArr As Double(), ByVal lastIndex As Integer) As Integer
            ' Uses the same search as getClosestKeyPtOfLocation on a plain array. Values below
            ' meshArr(0) return 0, and values at or above meshArr(lastIndex) return lastIndex.
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0

            bound2 = lastIndex
            bound1 = 0

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))
                If index = 0 Then
                    If val <= meshArr(index) Then Return index
                    Dim diffbelow As Double = val - meshArr(index)
                    Dim diffabove As Double = meshArr(index + 1) - val
                    If diffbelow <= diffabove Then
                        Return index
                    End If
                    Return index + 1
                ElseIf index = lastIndex Then
                    If val >= meshArr(index) Then Return index
                    Dim diffabove As Double = meshArr(index) - val
                    Dim diffbelow As Double = val - meshArr(index - 1)
                    If diffbelow <= diffabove Then
                        Return index
                    End If
                    Return index - 1
                Else
                    If meshArr(index - 1) > val Then
                        bound2 = index - 1
                    ElseIf meshArr(index + 1) < val Then
                        bound1 = index + 1
                    Else
                        If meshArr(index) <= val Then
                            Dim diffbelow As Double = val - meshArr(index)
                            Dim diffabove As Double = meshArr(index + 1) - val
                            If diffbelow <= diffabove Then
                                Return index
                            End If
                            Return index + 1
                        ElseIf meshArr(index) >= val Then
                            Dim diffbelow As Double = val - meshArr(index - 1)
                            If meshArr(index) - val <= diffbelow Then
                                Return index
                            End If
                            Return index - 1
                        End If
                    End If
                End If
            Loop

            Throw New Exception("Value in XYZ point of link outside of the model keypoints")
        End Function

        'This function retuns the closest mesh index (I, J, or K) of the given value
        'given the value is on the max side of the plane.
        'Given that the value is on the min side of the plane, the value returned will be one more
        Public Function getMeshIJKOfLocation(ByVal val As Double, ByVal meshArr As Double(), ByVal lastIndex As Integer, Optional ByVal IsMinSide As Boolean = True) As Integer
            ' EXTREMECASETOLERANCE is the smaller of 0.0000001 and half the tolerance. For
            ' example, a 1 mil tolerance (0.0000254 m) gives a half of 0.0000127, so the
            ' 0.0000001 cap applies.
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0, EXTREMECASETOLERANCE As Double

            bound2 = lastIndex
            bound1 = 0

            'This tolerance is very small in case we have a very small geometry.
            'Without it, some of the cases may return the wrong index. E.g. the term:
            'meshArr(index - 1) + Tolerance < val wouls return true if index!=0 and 1cm
            'geomety is being used with tolerance of 1 Mil.
            EXTREMECASETOLERANCE = Math.Min(0.0000001, EMod.Tolerance / 2)

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))
                ' A probe at index 0 always returns 1 and a probe at lastIndex returns
                ' lastIndex, so a search that reaches either end stays within 1 to lastIndex.
                If index = 0 Then
                    Return 1
                ElseIf index = lastIndex Then
                    Return index
                Else
                    'The value must be between index and index+1.
                    If val - EXTREMECASETOLERANCE > meshArr(index) AndAlso _
                       val + EXTREMECASETOLERANCE < meshArr(index + 1) Then
                        'If the geom value is outside the target value at least a tolerance/2....
                        If val - EXTREMECASETOLERANCE > meshArr(index) AndAlso _
                           val + EXTREMECASETOLERANCE < meshArr(index) Then
                            'If index is min side of val, return index+1, else return index
                            If IsMinSide = True Then Return index + 1 Else Return index
                            'Otherwise, the target value is either smaller or larger than either geom value on the plane being checked (index +or- 1 index)
                        ElseIf val - EXTREMECASETOLERANCE > meshArr(index + 1) AndAlso _
                           val + EXTREMECASETOLERANCE < meshArr(index + 1) Then
                            'If index is min side of val, return smaller of index+2 or lastindex, else return index+1
                            If IsMinSide = True Then Return Math.Min(lastIndex, index + 2) Else Return index + 1
                        Else
                            Return index + 1
                        End If
                        'Else check if its on the low  side. If so, and it is not the source plane, return index
                    ElseIf val - EXTREMECASETOLERANCE > meshArr(index - 1) AndAlso _
                        val + EXTREMECASETOLERANCE < meshArr(index) Then
                        'See comments above
                        If val - EXTREMECASETOLERANCE > meshArr(index) AndAlso _
                           val + EXTREMECASETOLERANCE < meshArr(index) Then
                            If IsMinSide = True Then Return index + 1 Else Return index
                            'Otherwise, the target value is either smaller or larger than either geom value on the plane being checked
                        ElseIf val - EXTREMECASETOLERANCE > meshArr(index - 1) AndAlso _
                           val + EXTREMECASETOLERANCE < meshArr(index - 1) Then
                            If IsMinSide = True Then Return index Else Return (Math.Max(1, index - 1))
                        Else
                            Return index
                        End If
                        'Else...if we are close enough
                    ElseIf User.isAtLeastAsBigAsTolerance(meshArr(index), val, EXTREMECASETOLERANCE) = False Then
                        'If checking for the target point as the min side of the geometry, then we know
                        'the plane is up one. if checking for the target point as the max side of
                        'the geometry, the plane is up zero (if were looking at this part of the function,
                        'we know that the index in question should be the first plane higher than the target,
                        'which is index. That is why it returns index in the else statement.
                        If IsMinSide = False Then Return index Else Return index + 1
                        'Otherwise, the geometry value is roughly below the geom value so just check if we are close enough
                    Else
                        If meshArr(index) > val Then
                            bound2 = index - 1
                        ElseIf meshArr(index) < val Then
                            bound1 = index + 1
                        Else 'If were here, this value is verrrrry closseeeee!
                            If IsMinSide = True Then Return index + 1 Else Return index
                        End If
                    End If

                End If
            Loop
            Return index
        End Function

        'This is an attempt to rewrite the above function as one that uses the while loop
        Public Function getMeshIJKOfLocation_new(ByVal val As Double, ByVal meshArr As Double(), ByVal lastIndex As Integer, Optional ByVal IsMinSide As Boolean = True) As Integer
            ' On a plane (within half a tolerance), the min side gets index + 1 and the max
            ' side gets index. A value strictly between two planes gets the upper plane's
            ' index. Example with planes 0, 1, 2 and tolerance 0.001: val 1 gives 2 for the
            ' min side and 1 for the max side, and val 1.5 gives 2. With no match, the last
            ' probed index is returned.
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0, EXTREMECASETOLERANCE As Double

            bound2 = lastIndex
            bound1 = 0

            EXTREMECASETOLERANCE = EMod.Tolerance / 2

            Do While bound1 <= bound2
                index = CInt(Math.Floor((bound1 + bound2) / 2))

                'If the test value is equal to the plane value we are done
                If meshArr(index) - EXTREMECASETOLERANCE < val AndAlso meshArr(index) + EXTREMECASETOLERANCE > val Then
                    If IsMinSide = True Then
                        Return index + 1
                    Else
                        Return index
                    End If
                    'If test value is in between index and the one below, the the index is the correct one to be returned
                ElseIf index > 0 AndAlso meshArr(index - 1) + EXTREMECASETOLERANCE < val AndAlso meshArr(index) - EXTREMECASETOLERANCE > val Then
                    Return index
                    'If test value is in between index and the one above, the the index is the correct one to be returned
                ElseIf index < lastIndex AndAlso meshArr(index) + EXTREMECASETOLERANCE < val AndAlso meshArr(index + 1) - EXTREMECASETOLERANCE > val Then
                    Return index + 1
                Else
                    If meshArr(index) > val Then
                        bound2 = index - 1
                    ElseIf meshArr(index) < val Then
                        bound1 = index + 1
                    End If
                End If

            Loop

            Return index

        End Function

        'Returns the lower bound of the mesh window that contains the given value,
        'found by a binary search. Used by the CAD mapping routines.
        Public Function getMeshIJKOfLocation_CADMapping(ByVal val As Double, ByVal meshArr As Double(), ByVal lastIndex As Integer, Optional ByVal IsMinSide As Boolean = True) As Integer
            ' Keeps meshArr(bound1) < val <= meshArr(bound2) and stops when the bounds are
            ' adjacent, returning the lower one. Example with planes 0, 1, 2, 3: val 1.5 gives
            ' 1, and val 2 also gives 1, because a value on a plane belongs to the window
            ' below it. Values at or below meshArr(0) give 0, and values above the last plane
            ' give lastIndex - 1. The body always runs once, so lastIndex 0 or 1 returns 0.
            Dim bound2 As Integer = 0, bound1 As Integer = 0, index As Integer = 0, EXTREMECASETOLERANCE As Double

            bound2 = lastIndex
            bound1 = 0

            EXTREMECASETOLERANCE = EMod.Tolerance / 2

            index = 0

            ' This loop converges on the value by using the binary search method.
            Do
                index = CInt(Math.Floor((bound1 + bound2) / 2))

                ' if the cutpoint's value is less than the target:
                If meshArr(index) < val Then

                    'then move the lower bound up:
                    bound1 = index
                Else

                    'otherwise the upper bound is moved down.
                    bound2 = index
                End If
            Loop While bound1 + 1 < bound2

            Return bound1

        End Function

#End Region
        ''' <summary>
        ''' Fills the plane's four corners as strings. The coordinate along the normal is the
        ''' same at all four. The order of one of the remaining pairs is reversed for one of the
        ''' two facing directions, so the corners run round the plane in the opposite sense.
        ''' </summary>
        Public Sub getXYZ124ValuesFromPlane(ByVal pln As GlbSurface.Plane, ByRef x1 As String, ByRef x2 As String, ByRef x3 As String, ByRef x4 As String, _
                                                                     ByRef y1 As String, ByRef y2 As String, ByRef y3 As String, ByRef y4 As String, _
                                                                     ByRef z1 As String, ByRef z2 As String, ByRef z3 As String, ByRef z4 As String)

            If TypeOf (pln) Is GlbSurface.XPlane Then
                Dim pln_ As GlbSurface.XPlane = CType(pln, GlbSurface.XPlane)
                x1 = CStr(pln_.X)
                x2 = CStr(pln_.X)
                x3 = CStr(pln_.X)
                x4 = CStr(pln_.X)
                z1 = CStr(pln_.Z1)
                z2 = CStr(pln_.Z1)
                z3 = CStr(pln_.Z2)
                z4 = CStr(pln_.Z2)

                If pln_.Direction = PlnDirEnum.Xneg Then
                    y1 = CStr(pln_.Y2)
                    y2 = CStr(pln_.Y1)
                    y3 = CStr(pln_.Y1)
                    y4 = CStr(pln_.Y2)
                Else
                    y1 = CStr(pln_.Y1)
                    y2 = CStr(pln_.Y2)
                    y3 = CStr(pln_.Y2)
                    y4 = CStr(pln_.Y1)
                End If
                pln_ = Nothing

            ElseIf TypeOf (pln) Is GlbSurface.YPlane Then
                Dim pln_ As GlbSurface.YPlane = CType(pln, GlbSurface.YPlane)
                y1 = CStr(pln_.Y)
                y2 = CStr(pln_.Y)
                y3 = CStr(pln_.Y)
                y4 = CStr(pln_.Y)
                z1 = CStr(pln_.Z1)
                z2 = CStr(pln_.Z1)
                z3 = CStr(pln_.Z2)
                z4 = CStr(pln_.Z2)

                If pln_.Direction = PlnDirEnum.Yneg Then
                    x1 = CStr(pln_.X1)
                    x2 = CStr(pln_.X2)
                    x3 = CStr(pln_.X2)
                    x4 = CStr(pln_.X1)
                Else
                    x1 = CStr(pln_.X2)
                    x2 = CStr(pln_.X1)
                    x3 = CStr(pln_.X1)
                    x4 = CStr(pln_.X2)
                End If
                pln_ = Nothing

            ElseIf TypeOf (pln) Is GlbSurface.ZPlane Then
                Dim pln_ As GlbSurface.ZPlane = CType(pln, GlbSurface.ZPlane)
                z1 = CStr(pln_.Z)
                z2 = CStr(pln_.Z)
                z3 = CStr(pln_.Z)
                z4 = CStr(pln_.Z)
                y1 = CStr(pln_.Y1)
                y2 = CStr(pln_.Y1)
                y3 = CStr(pln_.Y2)
                y4 = CStr(pln_.Y2)

                If pln_.Direction = PlnDirEnum.Zneg Then
                    x1 = CStr(pln_.X2)
                    x2 = CStr(pln_.X1)
                    x3 = CStr(pln_.X1)
                    x4 = CStr(pln_.X2)
                Else
                    x1 = CStr(pln_.X1)
                    x2 = CStr(pln_.X2)
                    x3 = CStr(pln_.X2)
                    x4 = CStr(pln_.X1)
                End If
                pln_ = Nothing
            End If
        End Sub

        'This is for Currents and heat fluxes so it has no fluid/solid distinctions
        Public Function getPlnDirFromXYZ_Curr_HFlux(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal z1 As Double, ByVal z2 As Double, ByVal dirPosNeg As Short) As Byte
            ' The flat axis is chosen by exact equality with no tolerance, X before Y; if
            ' neither X nor Y is flat, Z is assumed. Result codes are 0, 1, 2 for negative X,
            ' Y, Z and 3, 4, 5 for positive. A dirPosNeg of 0 counts as positive.
            Dim i As Short

            If x1 = x2 Then
                i = 1
            ElseIf y1 = y2 Then
                i = 2
            Else
                i = 3
            End If

            If dirPosNeg < 0 Then i = CShort(-i)

            Select Case i
                Case 1
                    Return 3
                Case -1
                    Return 0
                Case 2
                    Return 4
                Case -2
                    Return 1
                Case 3
                    Return 5
                Case -3
                    Return 2
            End Select
        End Function

        ''' <summary>
        ''' Maps the local axis to the global axis that the frame's axis points along, dropping
        ''' the sign: Xdir "Y-" maps 1 to 2. An unrecognised string returns idirect unchanged.
        ''' </summary>
        Public Function getGlobalRotationOrMirrorDirection(ByVal idirect As Byte, ByVal Coord_ As CoordFrame) As Byte
            Select Case idirect
                Case 1
                    Select Case Coord_.Xdir
                        Case "X+", "X-"
                            Return 1
                        Case "Y+", "Y-"
                            Return 2
                        Case "Z+", "Z-"
                            Return 3
                    End Select
                Case 2
                    Select Case Coord_.Ydir
                        Case "X+", "X-"
                            Return 1
                        Case "Y+", "Y-"
                            Return 2
                        Case "Z+", "Z-"
                            Return 3
                    End Select
                Case 3
                    Select Case Coord_.getZDir()
                        Case "X+", "X-"
                            Return 1
                        Case "Y+", "Y-"
                            Return 2
                        Case "Z+", "Z-"
                            Return 3
                    End Select
            End Select
            Return idirect
        End Function

        'This function resurns the 2D direction given an input 2D direction, direction of rotation and angle of rotation.
        'This allows 2D representation of models with Coordinate frames to be displayed in their proper orientation
        'In a manner similar to how a plane gets rotated.
        Public Function get2dDirectionFromRotation(ByVal dir2d As Direction2DEnum, ByVal idirect As Integer, ByVal rotangle As Integer) As Direction2DEnum
            Dim ang180 As Integer = rotangle Mod 180

            'If there is no rotation or no 2D direction, the input 2D direction is the output 2D direction.
            If rotangle = 0 OrElse dir2d = Direction2DEnum.ThreeD Then
                Return dir2d
            End If

            ' For any nonzero angle, the direction along the rotation axis is kept and the
            ' other two swap; about X, TwoDY becomes TwoDZ. An idirect outside 1 to 3 ends
            ' without a Return and yields the enum's zero value.
            Select Case idirect
                Case 1
                    Select Case dir2d
                        Case Direction2DEnum.TwoDX
                            Return dir2d
                        Case Direction2DEnum.TwoDY
                            Return Direction2DEnum.TwoDZ
                        Case Direction2DEnum.TwoDZ
                            Return Direction2DEnum.TwoDY
                    End Select
                Case 2
                    Select Case dir2d
                        Case Direction2DEnum.TwoDX
                            Return Direction2DEnum.TwoDZ
                        Case Direction2DEnum.TwoDY
                            Return dir2d
                        Case Direction2DEnum.TwoDZ
                            Return Direction2DEnum.TwoDX
                    End Select
                Case 3
                    Select Case dir2d
                        Case Direction2DEnum.TwoDX
                            Return Direction2DEnum.TwoDY
                        Case Direction2DEnum.TwoDY
                            Return Direction2DEnum.TwoDX
                        Case Direction2DEnum.TwoDZ
                            Return dir2d
                    End Select
            End Select
        End Function

        ''' <summary>
        ''' File names are compared exactly, including case and path; no match throws.
        ''' </summary>
        Public Function getModelFromFileName(ByVal fileName_ As String) As EModel
            Dim result As EModel = Nothing

            For Each mdl As EModel In GlbModels
                If mdl.FileName = fileName_ Then
                    result = mdl
                    Exit For
                End If
            Next

            If result Is Nothing Then
                Throw New Exception("File Name is incorrect")
            End If

            Return result
        End Function

        ''' <summary>
        ''' Keeps the text after the last backslash (or slash, as Mono's file dialogs give), up to
        ''' its first dot: "C:\a\my.model.eflo" gives "my".
        ''' </summary>
        Public Function getNameFromFileName(ByVal fileName_ As String) As String
            ' Split on both separators: paths under Mono use "/".
            Dim tmps() As String = fileName_.Split("\"c, "/"c)
            'this assumes that the file name is the last thing on the file path
            Dim tmp As String = tmps(tmps.Length - 1)
            Dim tmp2() As String = tmp.Split(CType(".", Char))
            Return tmp2(0)
        End Function

        Public Function getFilePathFromFileName(ByVal fileName_ As String) As String
            Dim result As String = fileName_ 'Note this could be done in 3 lines but I want to reduce ram and clocks
            ' Everything before the last backslash or slash: "C:\a\b.eflo" gives "C:\a" and
            ' "/a/b.eflo" gives "/a". A name without either makes Substring receive length -1,
            ' which throws ArgumentOutOfRangeException.
            Dim i As Integer = result.LastIndexOfAny(CType("\/", Char()))
            Return result.Substring(0, i)
        End Function

        Public Function getFilePathAndNameFromFileName(ByVal fileName_ As String) As String
            Dim result As String = ""
            Dim tmp() As String = fileName_.Split(CType(".", Char))

            ' Removes only the last extension: "C:\dir.v2\model.eflo" gives "C:\dir.v2\model".
            ' A name without a dot is returned unchanged.
            If tmp.Length < 2 Then
                Return fileName_
            ElseIf tmp.Length = 2 Then
                Return tmp(0)
            End If

            For i As Integer = 0 To tmp.Length - 2
                result = result & tmp(i) & "."
            Next

            result = result.Remove((result.Length - 1), 1)

            Return result
        End Function
        Public Sub TrimBlankSpaceFromEnd(ByRef str As String)
            str = str.TrimEnd(CType(" ", Char()))
        End Sub

        ''' <summary>
        ''' Model materials are listed first. A library material appears only when no listed
        ''' material has the same name ignoring case, so a model copy hides the library entry.
        ''' </summary>
        Public Sub UpdateMaterialBox(ByRef cbomat As ComboBox)
            Dim tmp As GlbMat.MaterialE = CType(cbomat.SelectedItem, GlbMat.MaterialE)
            cbomat.Items.Clear()

            'add current model materials to the list
            For Each mtl As GlbMat.MaterialE In EMod.Materials_Model
                cbomat.Items.Add(mtl)
            Next

            For Each mtl As GlbMat.MaterialE In Materials
                Dim found As Boolean = False
                For Each mtl2 As GlbMat.MaterialE In cbomat.Items
                    If mtl.Name.ToLower = mtl2.Name.ToLower Then
                        found = True
                        Exit For
                    End If
                Next
                If found = False Then
                    cbomat.Items.Add(mtl)
                End If
            Next

            ' The previous choice is kept if it is still listed; otherwise "Aluminum" (exact
            ' spelling) is chosen, and failing that the first entry. With an empty box,
            ' SelectedIndex = 0 throws.
            If tmp Is Nothing OrElse cbomat.Items.Contains(tmp) = False Then
                Dim foundAluminum As Boolean = False
                For i As Integer = 0 To cbomat.Items.Count - 1
                    If CType(cbomat.Items.Item(i), GlbMat.MaterialE).Name = "Aluminum" Then
                        cbomat.SelectedIndex = i
                        foundAluminum = True
                        Exit For
                    End If
                Next
                If foundAluminum = False Then
                    cbomat.SelectedIndex = 0
                End If
            Else
                cbomat.SelectedItem = tmp
            End If
        End Sub

        Public Sub UpdateCoordFrameBox(ByRef cbo As ComboBox)
            Dim tmp As CoordFrame = CType(cbo.SelectedItem, CoordFrame)
            cbo.Items.Clear()

            For i As Integer = 0 To EMod.CoordFrames.Count - 1
                cbo.Items.Add(EMod.CoordFrames.Item(i))
            Next

            ' The old selection is kept if that frame still exists; otherwise the first frame
            ' is chosen, so the model needs at least one coordinate frame.
            If Not EMod.CoordFrames.Contains(tmp) Then
                cbo.SelectedItem = EMod.CoordFrames.Item(0)
            Else
                cbo.SelectedItem = tmp
            End If
        End Sub

        'updates the table and function lists of the control
        Public Sub UpdateCtlTabsFunsOnForm(ByRef ctl As ctrlTabFuns)
            ' Deleted tables and functions are dropped from the list box first; the combo then
            ' lists tables before functions.
            User.RemoveDeletedListBoxTabFuns(ctl.TabFunListBox)
            ctl.cbofuntab.Items.Clear()

            For i As Integer = 0 To EMod.Tables.Count - 1
                ctl.cbofuntab.Items.Add(EMod.Tables.Item(i))
            Next

            For i As Integer = 0 To EMod.Functions.Count - 1
                ctl.cbofuntab.Items.Add(EMod.Functions.Item(i))
            Next
        End Sub

        'this function is run every time the node cbo is opened
        'updates all the combo boxes in the node form
        Public Sub UpdateNodesCbo(ByRef cbo As ComboBox)
            Dim tmp As Node = CType(cbo.SelectedItem, Node)
            cbo.Items.Clear()

            For i As Integer = 0 To EMod.Nodes.Count - 1
                cbo.Items.Add(EMod.Nodes.Item(i))
            Next

            ' With no nodes nothing is selected. Otherwise the old node is kept if it still
            ' exists, else the first node is chosen.
            If CType(EMod.Nodes.Count > 0, Boolean) Then
                If EMod.Nodes.Contains(tmp) Then
                    cbo.SelectedItem = tmp
                Else
                    cbo.SelectedIndex = 0
                End If
            End If
        End Sub

        'This subroutine is used in checking geometry entry, any plane containing three
        'elements in a dimension is invalid because the geometry would have no thickness
        Public Sub check_plane_coords(ByVal Top_ As String, ByVal MidMin_ As String, ByVal MidMax_ As String, _
                                      ByVal BotMin_ As String, ByVal BotMax_ As String, ByVal Direction_ As String)
            ' Min and max are compared as text, so "1" and "1.0" count as different even
            ' though they are equal numbers. Empty values are reported before non-numeric
            ' ones. Direction must be one of the listed spellings, in upper case.
            Dim str1 As String = " min and max cannot be equal"

            If Top_ = "" Or MidMin_ = "" Or MidMax_ = "" Or BotMin_ = "" Or BotMax_ = "" Then
                Throw New Exception("Empty Value in Plane Region")
            ElseIf IsNumeric(Top_) = False Or IsNumeric(MidMin_) = False Or IsNumeric(MidMax_) = False Or IsNumeric(BotMin_) = False Or IsNumeric(BotMax_) = False Then
                Throw New Exception("Non-numeric Value in Plane Region")
            Else
                Select Case Direction_
                    'Direction_ is given relative to the global coordinates
                    Case "-X", "+X", "X"
                        If MidMin_ = MidMax_ Then
                            Throw New Exception("Y" & str1)
                        ElseIf BotMin_ = BotMax_ Then
                            Throw New Exception("Z" & str1)
                        End If
                    Case "-Y", "+Y", "Y"
                        If MidMin_ = MidMax_ Then
                            Throw New Exception("X" & str1)
                        ElseIf BotMin_ = BotMax_ Then
                            Throw New Exception("Z" & str1)
                        End If
                    Case "-Z", "+Z", "Z"
                        If MidMin_ = MidMax_ Then
                            Throw New Exception("X" & str1)
                        ElseIf BotMin_ = BotMax_ Then
                            Throw New Exception("Y" & str1)
                        End If
                    Case Else
                        'Not a proper direction throw an error
                        Throw New Exception("Invalid Direction")
                End Select
            End If
        End Sub

        'This subroutine is used in checking geometry entry, any region containing a repeated
        'value between the two coordinates is invalid because there would be no distance between the two
        'points on the axis
        Public Sub check_region_coords(ByVal X1_ As String, ByVal X2_ As String, ByVal Y1_ As String, _
                                       ByVal Y2_ As String, ByVal Z1_ As String, ByVal Z2_ As String)
            ' Uses the same text comparison as check_plane_coords: "2" and "2.00" pass as
            ' different values.
            If X1_ = "" Or X2_ = "" Or Y1_ = "" Or Y2_ = "" Or Z1_ = "" Or Z2_ = "" Then
                Throw New Exception("Empty Value in Plane Region")
            ElseIf IsNumeric(X1_) = False Or IsNumeric(X2_) = False Or IsNumeric(Y1_) = False Or IsNumeric(Y2_) = False Or IsNumeric(Z1_) = False Or IsNumeric(Z2_) = False Then
                Throw New Exception("Non-numeric Value in Plane Region")
            ElseIf X1_ = X2_ Then
                Throw New Exception("X1 and X2 must be different values")
            ElseIf Y1_ = Y2_ Then
                Throw New Exception("Y1 and Y2 must be different values")
            ElseIf Z1_ = Z2_ Then
                Throw New Exception("Z1 and Z2 must be different values")
            End If
        End Sub

        'This subroutine is used in checking geometry entry for a point entry
        Public Sub check_point_coords(ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String)
            If X1_ = "" OrElse Y1_ = "" OrElse Z1_ = "" Then
                Throw New Exception("Empty Value in Plane Region")
            ElseIf IsNumeric(X1_) = False OrElse IsNumeric(Y1_) = False OrElse IsNumeric(Z1_) = False Then
                Throw New Exception("Non-numeric Value in Plane Region")
            End If
        End Sub

        'This subroutine checks for valid names of objects.
        Public Sub checkValidName(ByVal Name_ As String)
            ' Several of these characters separate parts of command strings. "." splits
            ' Solid.Block.Surface and Assembly.Part, spaces separate list items, and brackets
            ' are trimmed from the ends of lists, so names containing them would not read
            ' back.
            If Name_.Contains(" ") OrElse Name_.Contains(".") OrElse _
                Name_.Contains("(") OrElse Name_.Contains(")") OrElse _
                Name_.Contains("[") OrElse Name_.Contains("]") OrElse _
                Name_.Contains(",") Then
                Throw New ArgumentException("< " & Name_ & " > Invalid: Names cannot contain spaces or these symbols: . ( ) [ ] , ")
            End If
        End Sub

        Public Function forceValidName(ByVal Name_ As String) As String
            Try
                checkValidName(Name_)
            Catch ex As Exception
                ' Each forbidden character becomes an underscore: "my part.1" gives
                ' "my_part_1". Distinct inputs such as "a.b" and "a b" both give "a_b";
                ' uniqueness is not checked here.
                Name_ = Name_.Replace(" ", "_")
                Name_ = Name_.Replace(".", "_")
                Name_ = Name_.Replace("(", "_")
                Name_ = Name_.Replace(")", "_")
                Name_ = Name_.Replace("[", "_")
                Name_ = Name_.Replace("]", "_")
                Name_ = Name_.Replace(",", "_")
            End Try

            Return Name_
        End Function

        'Weird little method for converting booleans to bytes..
        Public Function bool01(ByVal bln As Boolean, Optional ByVal inverse As Boolean = False) As Byte
            If inverse = False Then
                If bln = True Then
                    Return 1
                Else
                    Return 0
                End If
            Else
                If bln = True Then
                    Return 0
                Else
                    Return 1
                End If
            End If
        End Function

        Public Function GetLicenseType() As String
            Dim result As String
            ' Only the last decimal digit of licenseE_Permission counts: 0 means no licence, 1
            ' full, and any other digit evaluation. For example, 12 reads as 2.
            Select Case licenseE_Permission Mod 10
                Case 0 : result = "Demo (no license)"
                Case 1 : result = "Full"
                Case Else : result = "Evaluation"
            End Select

            Return result
        End Function

        'Returns true if the license permission is 0 which indicates no license of eflo
        Public Function isNotLicensed() As Boolean
            If licenseE_Permission Mod 10 = 0 Then
                Return True
            Else
                Return False
            End If
        End Function
        'Returns true if the license permission is 1 which indicates full eflo
        Public Function isFullyLicensed() As Boolean
            If licenseE_Permission Mod 10 = 1 Then
                Return True
            Else
                Return False
            End If
        End Function
        'Returns true if the license permission is 1, 2 or 3 which indicates at least eval2
        Public Function isAtLeastEval2() As Boolean
            ' Digits 1, 2 and 3 pass, so a full licence also counts as at least eval 2.
            Select Case licenseE_Permission Mod 10
                Case 1, 2, 3 : Return True
                Case Else : Return False
            End Select
        End Function

        ''' <summary>
        ''' Digits 1 and 3 pass; 2 does not.
        ''' </summary>
        Public Function isAtLeastEval3() As Boolean
            Select Case licenseE_Permission Mod 10
                Case 1, 3 : Return True
                Case Else : Return False
            End Select
        End Function

        ''' <summary>
        ''' Compares major, minor and patch numerically, with missing parts counted as 0. "2018"
        ''' and "2018.0.0" are equal and return True; "2017.9" against "2018" returns False.
        ''' Every part must be numeric or CInt throws, and EMod.Version_ReadIn must be set.
        ''' </summary>
        Public Function isReadInAtLeastVersion(ByVal strVersion As String) As Boolean
            Dim readInVersion As String = EMod.Version_ReadIn

            Dim del() As Char = CType(".", Char())
            Dim readIn() As String = readInVersion.Split(del, StringSplitOptions.RemoveEmptyEntries)
            Dim latestUpgrade() As String = strVersion.Split(del, StringSplitOptions.RemoveEmptyEntries)

            Dim readIn_Major As Integer = CInt(readIn(0))
            Dim latestUpgrade_Major As Integer = CInt(latestUpgrade(0))
            If readIn_Major < latestUpgrade_Major Then
                Return False
            ElseIf readIn_Major > latestUpgrade_Major Then
                Return True
            Else
                'same major version
                Dim readIn_Minor As Integer = 0
                Dim latestUpgrade_Minor As Integer = 0
                Dim readIn_Patch As Integer = 0
                Dim latestUpgrade_Patch As Integer = 0
                If readIn.Length > 1 Then
                    readIn_Minor = CInt(readIn(1))
                    If readIn.Length > 2 Then
                        readIn_Patch = CInt(readIn(2))
                    End If
                End If

                If latestUpgrade.Length > 1 Then
                    latestUpgrade_Minor = CInt(latestUpgrade(1))
                    If latestUpgrade.Length > 2 Then
                        latestUpgrade_Patch = CInt(latestUpgrade(2))
                    End If
                End If

                If readIn_Minor < latestUpgrade_Minor Then
                    Return False
                ElseIf readIn_Minor > latestUpgrade_Minor Then
                    Return True
                ElseIf readIn_Patch < latestUpgrade_Patch Then
                    Return False
                End If
            End If

            'strings are the same
            Return True
        End Function

        ''' <summary>
        ''' Strictly greater: "2018.0.1" against "2018" returns True, while "2018.0" against
        ''' "2018" returns False. A Nothing read-in version returns False.
        ''' </summary>
        Public Function isReadInGreaterThanVersion(ByVal readInVersion As String, ByVal strVersionToBeGT As String) As Boolean
            If readInVersion Is Nothing Then Return False

            Dim del() As Char = CType(".", Char())
            Dim readIn() As String = readInVersion.Split(del, StringSplitOptions.RemoveEmptyEntries)
            Dim versionToBeGT() As String = strVersionToBeGT.Split(del, StringSplitOptions.RemoveEmptyEntries)

            Dim readIn_Major As Integer = CInt(readIn(0))
            Dim versionToBeGT_Major As Integer = CInt(versionToBeGT(0))
            If readIn_Major < versionToBeGT_Major Then
                Return False
            ElseIf readIn_Major > versionToBeGT_Major Then
                Return True
            Else
                'same major version
                Dim readIn_Minor As Integer = 0
                Dim versionToBeGT_Minor As Integer = 0
                Dim readIn_Patch As Integer = 0
                Dim versionToBeGT_Patch As Integer = 0
                If readIn.Length > 1 Then
                    readIn_Minor = CInt(readIn(1))
                    If readIn.Length > 2 Then
                        readIn_Patch = CInt(readIn(2))
                    End If
                End If

                If versionToBeGT.Length > 1 Then
                    versionToBeGT_Minor = CInt(versionToBeGT(1))
                    If versionToBeGT.Length > 2 Then
                        versionToBeGT_Patch = CInt(versionToBeGT(2))
                    End If
                End If

                If readIn_Minor < versionToBeGT_Minor Then
                    Return False
                ElseIf readIn_Minor > versionToBeGT_Minor Then
                    Return True
                Else
                    If readIn_Patch <= versionToBeGT_Patch Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            End If

        End Function

        ''' <summary>
        ''' Separators for Split, so that items may be divided by spaces, commas or both.
        ''' </summary>
        Public Function sepCommaSpace() As String()
            Dim result(1) As String
            result(0) = " "
            result(1) = ","

            Return result
        End Function

        ' Calculate the total number of mesh elements
        Public Function numMeshElts() As Long
            With EMod.MeshProperties
                ' Each factor is widened to Long before multiplying. For example, 2000 points
                ' per axis gives 8,000,000,000, which is past Integer's 2,147,483,647.
                Return CLng(.np1) * CLng(.np2) * CLng(.np3)
            End With
        End Function

        ''' <summary>
        ''' Estimates the size in bytes of one results set. Each enabled scalar field adds four
        ''' bytes per mesh point and velocity adds twelve; the fixed header and per-block
        ''' figures come on top. Steady example: 1,000,000 points, temperature output only and
        ''' 10 blocks give 457 + 4,000,000 + 4,000,000 + 1,060 = 8,001,517 bytes. A transient
        ''' model multiplies this by the number of printed steps counted below.
        ''' </summary>
        Public Function resultMemory() As Long

            Dim bytesTotal As Long = 0      ' total number of bytes
            Dim stepCount As Integer = 1    ' total number of time steps
            Dim npt As Long = numMeshElts() ' short-hand for number of mesh points
            Dim dx As Single

            ' The bytes are calculated here for all non-time-dependent results
            bytesTotal += 457        ' tecoutside/tecintheader/tecinbody

            ' pre-mesh
            bytesTotal += 4 * npt           ' xs[np1], ys[np2] and zs[np3]

            ' solution
            If EMod.OutputVars.Temperature Then
                bytesTotal += 4 * npt
            End If

            ' velocity
            If EMod.OutputVars.Velocity Then
                bytesTotal += 12 * npt
            End If

            ' pressure
            If EMod.OutputVars.Pressure Then
                bytesTotal += 4 * npt
            End If

            ' power
            If EMod.OutputVars.Power Then
                bytesTotal += 4 * npt
            End If

            ' voltage
            If EMod.ModelVars.swElect Then
                If EMod.OutputVars.Voltage Then
                    bytesTotal += 4 * npt
                End If
            End If

            ' blocks ( only the static ones, this is sufficient since all model will have at least 1 )
            bytesTotal += 106 * EMod.NumBlocks

            ' Calculate the number of MBs in each time step
            dx = (bytesTotal / 1048576) / 3.0

            Dim MBs As Single = dx

            ' Now, take into account the number of time steps...
            If EMod.ModelVars.swTransient Then

                ' Gather the total here
                For Each oP As GlbModelE.EModel.OutPrmIvl In EMod.OutputVars.lstOutPrmIvls
                    'My print frequency dt print allowed you to specify a different frequency for printint
                    'So I multiply the simulated dt by the ratio of simulated dt to print dt to get the total
                    'number of time steps printed executed for this time slot, thus the number of MB produced.
                    stepCount = CInt((oP.t2 - oP.t1) / oP.PrintDt)
                    MBs += stepCount * dx
                Next

                ' The count restarts at 1 for the base result, then rises by one for each
                ' solver time step that passes a print time.
                stepCount = 1
                Dim reachedIvl As Integer = 0

                'This is more inclusive, modeled off of the transient solve routine in the solver itself
                Dim lastTime As New List(Of Double)

                For it = 0 To EMod.lstTransPrmIvls.Count - 1
                    Dim tP As EModel.TransPrmIvl = EMod.lstTransPrmIvls(it)

                    For i = 1 To tP.Steps

                        ' reachedIvl remembers the output interval reached so far, so later time
                        ' steps resume from it instead of scanning again from the first
                        ' interval.
                        For No = reachedIvl To EMod.OutputVars.lstOutPrmIvls.Count - 1
                            reachedIvl = No
                            Dim oPrm As GlbModelE.EModel.OutPrmIvl = EMod.OutputVars.lstOutPrmIvls(No)

                            'start at the end of the print interval,
                            'this ends up matching the logic of the solver better
                            Dim Prnt As Double = oPrm.t1 + oPrm.PrintDt

                            Dim CurrentTime As Double = (tP.t1 + tP.Dt * i)

                            ' Print times start at t1 + PrintDt of each output interval and
                            ' advance by PrintDt. A time step counts when a print time lies
                            ' after the previous step time and at or before the current one,
                            ' judged with the 1e-9 margin.
                            If User.isGreaterThan(Prnt, CurrentTime) Then Exit For

                            Do While User.isGreaterThan(Prnt, CurrentTime) = False
                                ' Advancing stops once the next print time would pass the
                                ' interval's t2.
                                If User.isGreaterThan(Prnt, tP.t1 + tP.Dt * (i - 1)) Then
                                    stepCount = stepCount + 1
                                    lastTime.Add(CurrentTime)
                                    reachedIvl = No
                                    ' GoTo leaves both inner loops, so each solver step adds
                                    ' at most one printed step even when several print times
                                    ' fall inside it.
                                    GoTo OutOfLoop
                                ElseIf User.isGreaterThan(Prnt + oPrm.PrintDt, oPrm.t2) Then
                                    Exit Do
                                Else
                                    Prnt += oPrm.PrintDt
                                End If
                            Loop
                            If User.isGreaterThan(Prnt, CurrentTime) Then Exit For
                            reachedIvl = No
                        Next
OutOfLoop:
                    Next
                Next

                MBs = dx * stepCount

            End If

            'Return the total number of bytes calculated
            Return stepCount * bytesTotal
        End Function

        ' Determine the number of bytes of free space to be used to calculate
        ' the amount of memory used by the results files, 
        Public Function numBytesOnDrive(ByVal location As String) As Long

            ' Parse the drive: "C:\" on Windows, "/" under Mono
            Dim drive As String = Path.GetPathRoot(location)

            ' Get the drive properties
            Dim drives As DriveInfo() = DriveInfo.GetDrives()

            ' The drive is the root of the location, matched case-sensitively against names
            ' such as "C:\". When no drive matches, the function ends without a Return and
            ' yields 0.
            For Each drvInfo As DriveInfo In drives

                If drvInfo.Name = drive Then
                    Return drvInfo.AvailableFreeSpace
                End If

            Next


        End Function

        'This returns true if the current tab being selected is the results tab
        'This code does not work in the print preview page as the results tab is not mdi-child
        Public Function isResultMode() As Boolean
            ' Control.Contains is true when frmResults sits anywhere inside the selected
            ' tab page.
            If MDI3D.TabControl.SelectedTab IsNot Nothing AndAlso MDI3D.TabControl.SelectedTab.Contains(frmResults) Then
                Return True
            Else
                Return False
            End If
        End Function


        Public Function MouseOverHighlight() As Boolean
            If prefs.MouseOverHighlight = False OrElse isResultMode() = True Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function GetEFloDocsDir() As String
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\ElectroFlo"
        End Function

        Public Function GetEFloDocsTEMPDir() As String
            Dim dir = GetEFloDocsDir() + "\TEMP"
            ' The folder is created on first use. CreateDirectory also creates every missing
            ' parent level.
            If IO.Directory.Exists(dir) = False Then
                IO.Directory.CreateDirectory(dir)
            End If

            Return dir
        End Function

        Public Function getTemplateFileName() As String
            Return User.GetEFloDocsDir() & "\template.eflo"
        End Function

        Public Function getGlobalsFileName() As String
            Return User.GetEFloDocsDir() & "\globals.xml"
        End Function

        ''' <summary>
        ''' Each unit type is filled only when the model has none. The new UnitE objects are not
        ''' kept here, so they reach the model only through create_unit. Multipliers convert to
        ''' SI: "0.01" for Centimeter makes 5 cm convert to 0.05 m.
        ''' </summary>
        Public Sub CreateDefaultUnitsIfNeeded()
            If EMod.LengthUnit Is Nothing Then
                Dim mt = New UnitE : mt.create_unit("Meter", "length", "1", "0", "", "True")
                Dim cm = New UnitE : cm.create_unit("Centimeter", "length", "0.01", "0", "", "False")
                Dim mm = New UnitE : mm.create_unit("Millimeter", "length", "0.001", "0", "", "False")
                Dim inch = New UnitE : inch.create_unit("Inch", "length", "0.0254", "0", "", "False")
            End If

            If EMod.ConvectionUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("W/(m^2 C)", "convection", "1", "0", "", "True")
            End If

            If EMod.CurrentUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("Ampere", "current", "1", "0", "", "True")
            End If

            If EMod.PowerUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("Watt", "power", "1", "0", "", "True")
            End If

            If EMod.HeatFluxUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("W/m^2", "heat_flux", "1", "0", "", "True")
            End If

            If EMod.ResistanceUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("C/W", "resistance", "1", "0", "", "True")
            End If

            If EMod.TemperatureUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("Celsius", "temperature", "1", "0", "", "True")
            End If

            If EMod.VelocityUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("m/s", "velocity", "1", "0", "", "True")
            End If

            If EMod.VoltageUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("Volt", "voltage", "1", "0", "", "True")
            End If

            If EMod.DensityUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("kg/m^3", "density", "1", "0", "", "True")
            End If

            If EMod.ConductivityUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("W/m-K", "conductivity", "1", "0", "", "True")
            End If

            If EMod.ElectricalResistivityUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("ohm-m", "electrical_resistivity", "1", "0", "", "True")
            End If

            If EMod.SpecificHeatUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("J/kg-C", "specific_heat", "1", "0", "", "True")
            End If

            If EMod.ElectricalResistanceUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("ohm", "electrical_resistance", "1", "0", "", "True")
            End If

            If EMod.ViscosityUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("N-s/m^2", "viscosity", "1", "0", "", "True")
            End If

            If EMod.ThermalExpansionCoefUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("1/K", "thermal_expansion_coef", "1", "0", "", "True")
            End If

            If EMod.MassFlowRateUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("kg/s", "mass_flow_rate", "1", "0", "", "True")
                ' With this multiplier, 10 lb/min converts to 0.0755987283 kg/s.
                Dim b = New UnitE : b.create_unit("lb/min", "mass_flow_rate", "0.00755987283", "0", "", "False")
            End If

            If EMod.AreaThermResistUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("m^2 C/W", "area_therm_resist", "1", "0", "", "True")
            End If

            If EMod.AreaElecResistUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("m^2 ohm", "area_elec_resist", "1", "0", "", "True")
            End If

            If EMod.ConductanceUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("W/C", "conductance", "1", "0", "", "True")
            End If

            If EMod.MassUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("kg", "mass", "1", "0", "", "True")
            End If

            If EMod.VolumetricFlowRateUnit Is Nothing Then
                Dim a = New UnitE : a.create_unit("m^3/s", "volumetric_flow_rate", "1", "0", "", "True")
                ' With this multiplier, 100 CFM converts to 0.047195 m^3/s.
                Dim b = New UnitE : b.create_unit("CFM", "volumetric_flow_rate", "0.00047195", "0", "", "False")
            End If
        End Sub

        Public Function GetVersion() As String
            Return GlbDefinition.VERSION_MAJOR & "." & GlbDefinition.VERSION_MINOR & "." & GlbDefinition.VERSION_PATCH
        End Function

        ''' <summary>
        ''' None (0) means no text box is waiting for a picked coordinate; resetTextBoxSelection
        ''' returns to it.
        ''' </summary>
        Public Enum RegionTBEnum As Integer
            None = 0
            TopMin = 1
            TopMax = 2
            MidMin = 3
            MidMax = 4
            BotMin = 5
            BotMax = 6
            xMove = 7
            yMove = 8
            zMove = 9
            CharLength = 10
            SolidDepth = 11
            SolidHeight = 12
            SolidWidth = 13
            SpreadSheet = 14
            Extrude_Dist = 15
        End Enum

        Public Class StringColorCmd
            Public str As String
            Public col As Color
            ''' <summary>
            ''' True only for lines written by PrintCmd. Comments, warnings, answers and errors
            ''' are stored with False.
            ''' </summary>
            Public cmd As Boolean
            Public Sub New(ByVal str_ As String, ByVal col_ As Color, ByVal command_ As Boolean)
                str = str_
                col = col_
                cmd = command_
            End Sub
        End Class

    End Structure

    ''' <summary>
    ''' All callers reach these helpers and flags through this module-level field. Because it is
    ''' a Structure, assigning it to another variable copies every flag except the Shared
    ''' command list.
    ''' </summary>
    Public User As User_Functions
    Public PthGUI As String

    Public Const VERSION_MAJOR As Short = 2018
    Public Const VERSION_MINOR As Short = 0
    Public Const VERSION_PATCH As Short = 0
    Public Const RELEASE_VERSION As Boolean = True
    Public Const STR_QUOTE As String = Chr(34)
    Public Const VAR_PREPEND As String = "VAR"
    Public Const INC_PREPEND As String = "INC"
    Public Const SMALL_NUMBER As Double = 1.0 * 10 ^ -9 'using this simply to compare because when comparing to zero we have numbers like -4.4089585776889317E-17 which would fail if strictly greater than zero
    Public SelectMode As Boolean = False

    ''' <summary>
    ''' Always returns "eflo_solver_64.exe".
    ''' </summary>
    Public ReadOnly Property Solver_Name As String
        Get
            Dim result As String = "eflo_solver_"

            Dim ext As String = ".exe" '64bit version of the program
            result = result & "64" & ext

            Return result
        End Get
    End Property

    <Serializable()> _
    Public Class EFlo_Object
        Public Name As String

        ''' <summary>
        ''' List boxes and combo boxes display this Name, and getNamesFromListBox writes it out.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class
End Module
