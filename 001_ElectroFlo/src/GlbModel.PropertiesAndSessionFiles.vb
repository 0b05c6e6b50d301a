' Holds one model's data: its geometry, boundary-condition, sensor, unit and display-color
' collections. It derives the model's region, name, paths and element counts from that data and
' from the current model `CMod`. It also manages the session (.ses), history (.hist) and undo
' files through Visual Basic file numbers, where number 10 is the open session file shared by
' `OpenSessionFiles`, `ReloadSessionFiles` and `WriteSesUndoToHistory`. Each of these closes file
' 10 before copying or reading it and reopens it for append afterwards. They also reset the shared
' command list and undo stack, so the undo base always points at the last command loaded.
Partial Module GlbModel

    Partial Public Class Model

        Public Assemblies As New List(Of Assembly)
        Private Solids_Ordered_ As New List(Of Solid)       '// Initialized in Model Read
        Private Solids_Dict_ As New EFloDictionary(Of Solid)

        Public Blk_Ordered As New List(Of Block)                        '// Replaced EF_Dictionary w/ Ordered List

        Public Solid2Ds As New List(Of Solid2D)

        Public UserKeys As New List(Of UserKey)
        Public Links As New EFloDictionary(Of Link)
        Public Vias As New EFloDictionary(Of Via)
        Public Nodes As New List(Of Node)

        Public BCTemperatures As New EFloDictionary(Of Temperature)
        Public BCHeatFluxes As New EFloDictionary(Of HeatFlux)
        Public BCResistances As New EFloDictionary(Of Resistance)
        Public BCSolidResistances As New EFloDictionary(Of SolidResistance)
        Public BCHeatedVolumes As New EFloDictionary(Of HeatedVolume)
        Public BCConvections As New EFloDictionary(Of Convection)
        Public BCRadiations As New EFloDictionary(Of Radiation)
        Public BCVoltages As New EFloDictionary(Of Voltage)
        Public BCCurrents As New EFloDictionary(Of Current)
        Public BCPointSources As New EFloDictionary(Of PointSource)
        Public BCVelocities As New EFloDictionary(Of Velocity)
        Public BCInletOutlets As New EFloDictionary(Of InletOutlet)
        Public BCHeatExchangers As New EFloDictionary(Of HeatExchanger)
        Public BCPorosities As New EFloDictionary(Of Porosity)
        Public BCFans As New EFloDictionary(Of Fan)
        Public BCVents As New EFloDictionary(Of Vent)
        Public BCExternalWires As New EFloDictionary(Of ExternalWire)
        Public BCCorrels_Model As New EFloDictionary(Of Correlation)
        Public BCConvectionRegions As New EFloDictionary(Of ConvectionRegion)

        Public BCRadiationNetworkPlanes As New List(Of PlaneMatEms)
        Public CoordFrames As New List(Of CoordFrame)   'cf

        Public Tables As New List(Of VarTable)
        Public Functions As New List(Of VarFunct)
        Public Groups As New List(Of Group)

        ''' <summary>
        ''' Only materials added to this model go here; the fluid material built in
        ''' set_current_model_fluid is stored in Fluid_CurrentMaterial instead.
        ''' </summary>
        Public Materials_Model As New List(Of Material)    '// Materials loaded into the model

        Public lstBoardsLayers As New EFloDictionary(Of BoardLayers)

        Public ShadowBlocks As New List(Of ShadowBlock)
        Public ParaviewVars As New Paraview

        Public lstFlowBars As New List(Of EFlowBar)


        Public Sensors As New List(Of Sensor)
        Public SensorSpatials As New List(Of Sensor)
        Public SensorsBlkCenters As New List(Of Block)
        Public SensorsNodes As New List(Of Node)
        Public SensorsSurfs As New List(Of Surface)
        Public SensorsBlocks As New List(Of Block)
        Public SensorsSolids As New List(Of Solid)
        Public SensorsParts As New List(Of PaRt)
        Public SensorsAsms As New List(Of Assembly)
        Public SensorModel As Boolean = False
        Public SensorsSurfCenters As New List(Of Surface)

        Public LengthUnits As New List(Of Unit)

        Public ConvectionUnits As New List(Of Unit)
        Public CurrentUnits As New List(Of Unit)
        Public PowerUnits As New List(Of Unit)
        Public HeatFluxUnits As New List(Of Unit)
        Public ResistanceUnits As New List(Of Unit)
        Public TemperatureUnits As New List(Of Unit)
        Public VelocityUnits As New List(Of Unit)
        Public VoltageUnits As New List(Of Unit)
        Public DensityUnits As New List(Of Unit)
        Public ConductivityUnits As New List(Of Unit)
        Public ElectricalResistivityUnits As New List(Of Unit)
        Public SpecificHeatUnits As New List(Of Unit)
        Public ElectricalResistanceUnits As New List(Of Unit)
        Public ViscosityUnits As New List(Of Unit)
        Public ThermalExpansionCoefUnits As New List(Of Unit)
        Public MassFlowRateUnits As New List(Of Unit)
        Public AreaThermResistUnits As New List(Of Unit)
        Public AreaElecResistUnits As New List(Of Unit)
        Public ConductanceUnits As New List(Of Unit)
        Public MassUnits As New List(Of Unit)

        Public UnitChange As Double = 1

        ''' <summary>
        ''' Default colors, one per boundary-condition and display element. BackgroundColor is also
        ''' copied onto the current fluid's material, so fluid regions blend into the background.
        ''' </summary>
        Public TemperatureColor As Color = Color.Red
        Public HeatFluxColor As Color = Color.LightCoral
        Public HeatedVolumeColor As Color = Color.Orange
        Public ConvectionColor As Color = Color.LimeGreen
        Public RadiationColor As Color = Color.Yellow
        Public PointSourceColor As Color = Color.Salmon
        Public VelocityColor As Color = Color.PaleGreen
        Public ResistanceColor As Color = Color.Pink
        Public VoltageColor As Color = Color.Orchid
        Public CurrentColor As Color = Color.Magenta
        Public HeatExColor As Color = Color.Red

        Public HighlightColor As Color = Color.Blue
        Public BackgroundColor As Color = Color.Black
        Public MeshColor As Color = Color.Gray
        Public KeyPlaneColor As Color = Color.DarkGreen
        Public CoordFrameColor As Color = Color.Pink
        Public MouseOverColor As Color = Color.Orange

        Public LinkThermalColor As Color = Color.Red
        Public LinkElectricalColor As Color = Color.Yellow
        Public LinkThermElectricColor As Color = Color.Orange

        Public NodeColor As Color = Color.Gray
        Public ViaColor As Color = Color.Orange
        Public PorosityColor As Color = Color.Brown
        Public FanColor As Color = Color.PaleGreen
        Public VentColor As Color = Color.LightCyan

        ''' <summary>
        ''' Spans from the first to the last key value on each axis once any X key points exist.
        ''' With no X key grid it falls back to a zero-size region at the origin.
        ''' </summary>
        Public ReadOnly Property Region As Region
            Get
                If MeshProperties.KeyPntsX.Count <> 0 Then Return New Region(FirstXkeyVal, FirstYkeyVal, FirstZkeyVal, LastXkeyVal, LastYkeyVal, LastZkeyVal)
                Return New Region(0, 0, 0, 0, 0, 0)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

        ''' <summary>
        ''' Derived from FileName on every read, so renaming FileName changes Name, ToString and
        ''' both path properties together.
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return User.getNameFromFileName(FileName)
            End Get
        End Property

        Public ReadOnly Property FilePathAndName() As String
            Get
                Return User.getFilePathAndNameFromFileName(FileName)
            End Get
        End Property

        ''' <summary>
        ''' Built from FilePathAndName, not directly from FileName, so it depends on that helper's
        ''' result.
        ''' </summary>
        Public ReadOnly Property FilePath() As String
            Get
                Return User.getFilePathFromFileName(FilePathAndName)
            End Get
        End Property

        ''' <summary>
        ''' Takes units, tolerance, model, solver, output, turbulence and time-range settings from
        ''' mdl. ModelVars goes through its own Copy method while the other settings are assigned
        ''' directly. The radiation switch is then forced off, so the radiation setting from mdl is
        ''' never carried over.
        ''' </summary>
        Public Sub SetPropertiesFromOtherModel(ByVal mdl As Model)

            Me.LengthUnit = mdl.LengthUnit
            Me.Tolerance = mdl.Tolerance

            Me.ModelVars.Copy(mdl.ModelVars)
            Me.ModelVars.swRad = False
            Me.SolverVars = mdl.SolverVars
            Me.OutputVars = mdl.OutputVars
            Me.ParaviewVars = mdl.ParaviewVars
            Me.time_end = mdl.time_end
            Me.time_start = mdl.time_start
            Me.TurbVars = mdl.TurbVars
            Me.lstTransPrmIvls = mdl.lstTransPrmIvls

        End Sub

        ''' <summary>
        ''' MeshProperties is created here so Region and ModelToBeDrawn can read KeyPntsX on a new
        ''' model without a null check.
        ''' </summary>
        Public Sub New()
            MeshProperties = New Mesh
        End Sub


        ''' <summary>
        ''' Adds up the component count of every solid in the current model CMod, not of this
        ''' instance. For example, solids with 3 and 5 components give 8.
        ''' </summary>
        Public ReadOnly Property NumBlocks() As Integer
            Get

                Dim NBlks As Integer = 0
                For Each Sld As Solid In CMod.Solids
                    NBlks += Sld.Components.Count
                Next
                Return NBlks

            End Get
        End Property
        ''' <summary>
        ''' Counts key-grid cells of the current model CMod as the product of intervals on each
        ''' axis. For example, 5 X, 4 Y and 3 Z key points give 4 * 3 * 2 = 24. Only the X count is
        ''' tested, and one or no X key points returns 0.
        ''' </summary>
        Public ReadOnly Property NumKeyElts() As Integer
            Get

                Dim keycount As Long = 0

                If CMod.MeshProperties.KeyPntsX.Count > 1 Then   'Define keyparaelts only if key grid is present
                    keycount = CMod.MeshProperties.KeyPntsX.Count - 1
                    keycount = keycount * (CMod.MeshProperties.KeyPntsY.Count - 1)
                    keycount = keycount * (CMod.MeshProperties.KeyPntsZ.Count - 1)
                End If

                Return keycount

            End Get
        End Property

        ''' <summary>
        ''' Makes the named fluid the current model's fluid and gives it a display material. Every
        ''' fluid's UserSw is cleared before the chosen one is set to 1, so an earlier selection
        ''' does not stay flagged.
        ''' </summary>
        Public Sub set_current_model_fluid(ByVal fluidName_ As String)
            Dim Fluid_ As Fluid
            Fluid_ = User.getObjectFromList(fluidName_, Fluids)
            For Each fldnew As Fluid In Fluids
                fldnew.UserSw = 0
            Next
            Fluid_.UserSw = 1

            CMod.Fluid_Current = Fluid_
            ' The material shares the fluid's name so the two can be matched by name, and it takes
            ' the background color.
            Dim Fluid_CurrentMaterial_ As New Material
            Fluid_CurrentMaterial_.Name = Fluid_.Name    'New Material Name with same ID# as Fluid
            Fluid_CurrentMaterial_.SetColor(BackgroundColor) 'make fluid color the same as background color
            CMod.Fluid_CurrentMaterial = Fluid_CurrentMaterial_

            ' The command is echoed in script form so the session file can replay it.
            User.PrintCmd("model.set_current_model_fluid(" & fluidName_ & ")", True)
            User.PrintComment("Current Model's Fluid set to < " & fluidName_ & " >", False)
        End Sub

        ''' <summary>
        ''' Starts a session for this model's files: it backs up the old session, seeds the new
        ''' session from history, loads history into the command list and resets undo.
        ''' </summary>
        Public Sub OpenSessionFiles() 'Open .ses and .undo files 

            Dim ff As String = FilePathAndName

            'COPY .ses file
            Try
                ' A failed backup copy is swallowed, so opening continues without a .bac.ses.
                If System.IO.File.Exists(ff + ".ses") Then
                    ' File.Copy overwrites any existing .bac.ses, so the backup holds the session
                    ' file as it was at this open.
                    System.IO.File.Copy(ff + ".ses", ff + ".bac.ses", True)    'create backup .ses file
                End If
            Catch ex As Exception : End Try

            Dim array() As String = Nothing
            Dim s As String = Nothing

            ' Both files are closed first so .ses is not held open by file number 10 while it is
            ' overwritten below.
            FileClose(10) 'close .ses file
            FileClose(9) 'close .undo file

            ' When history exists, the session file is replaced by it, so the new session starts
            ' with every earlier command. Without history, the existing .ses is appended to as is.
            If System.IO.File.Exists(ff + ".hist") Then
                System.IO.File.Copy(ff + ".hist", ff + ".ses", True) '// Open history file then copy to session file
            End If
            FileOpen(10, ff + ".ses", OpenMode.Append)

            User_Functions.lstCommands_.Clear()
            FileClose(9) 'undo
            ' This path comes from CMod rather than ff, so it matches the session file only when
            ' this model is the current model.
            If System.IO.File.Exists(CMod.FilePathAndName + ".hist") Then
                array = System.IO.File.ReadAllLines(CMod.FilePathAndName + ".hist")
                For Each s In array
                    User_Functions.lstCommands_.Add(New User_Functions.StringColorCmd(s, Color.White, False))
                Next
            End If

            UndoIndices.Clear() 'clear the undo stack
            ' The undo base is the index of the last loaded command, so undo never removes
            ' commands that came from history. For example, 12 history lines give 11, and no
            ' history gives -1.
            sessionStartIndex = User_Functions.lstCommands_.Count - 1 'record index to start deletion from 
            UndoIndices.Push(sessionStartIndex) 'push index onto the stack        

        End Sub
        ''' <summary>
        ''' Backs up the .undo file, ignoring a failed copy such as a missing file. It then appends
        ''' a header line to the backup and closes file 11 again.
        ''' </summary>
        Private Sub OpenUndoFiles()

            FileClose(11) 'Close undo file
            Try
                System.IO.File.Copy(FilePathAndName + ".undo", FilePathAndName + ".bac.undo", True)    'create backup .undo file
            Catch ex As Exception : End Try
            FileOpen(11, FilePathAndName + ".bac.undo", OpenMode.Append)
            PrintLine(11, "// Commands to undo the last command")
            FileClose(11)

        End Sub

        ''' <summary>
        ''' Rebuilds the command list from the session file as it now stands on disk, then resets
        ''' the undo base the same way OpenSessionFiles does.
        ''' </summary>
        Public Sub ReloadSessionFiles() 'reload session after it is manupulated by undo.  This does not seem to be necessary.
            Dim array() As String = Nothing
            Dim s As String = Nothing

            'clear the command list
            User_Functions.lstCommands_.Clear()
            'load all the commands in the .ses file into the cmd list  
            FileClose(10) ' close the .ses file
            ' File 10 was closed just above so that ReadAllLines sees everything written so far.
            If System.IO.File.Exists(CMod.FilePathAndName + ".ses") Then
                array = System.IO.File.ReadAllLines(CMod.FilePathAndName + ".ses")
                For Each s In array
                    User_Functions.lstCommands_.Add(New User_Functions.StringColorCmd(s, Color.White, False)) 'add read command to the end of the list
                Next
            End If
            FileOpen(10, FilePathAndName + ".ses", OpenMode.Append) 'reopen the .ses file

            ' After reloading, undo can only go back to the end of the reloaded session, not into
            ' it.
            UndoIndices.Clear() 'clear the undo stack
            sessionStartIndex = User_Functions.lstCommands_.Count - 1 'record index to start deletion from
            UndoIndices.Push(sessionStartIndex) 'push index onto the stack
        End Sub

        ''' <summary>
        ''' Saves the current session as the history file for the next OpenSessionFiles. File 10 is
        ''' closed first so everything written to it is on disk before the copy, and the copy
        ''' overwrites any older .hist.
        ''' </summary>
        Public Sub WriteSesUndoToHistory()

            FileClose(10) 'Close session file
            FileClose(9)                                                           'Close undo file
            ' There is no Try here, so a missing .ses file raises an exception from File.Copy.
            System.IO.File.Copy(FilePathAndName + ".ses", FilePathAndName + ".hist", True) 'Copy session file to history
            FileOpen(10, FilePathAndName + ".ses", OpenMode.Append) 'Reopen session file

        End Sub

        ''' <summary>
        ''' True only when the mesh has at least one X key point. Y and Z key points are not
        ''' checked.
        ''' </summary>
        Public Function ModelToBeDrawn() As Boolean  '// Replaces Op_Parameter won't update when called from Form InputScrn
            If Not MeshProperties.KeyPntsX.Count > 0 Then 'Do Not Draw Model
                Return False
            Else
                Return True
            End If

        End Function

        '************************************************************************************************************
        '************************************************************************************************************

        Public Sub modify_model_radiation_tol(ByVal radMin_ As String, ByVal radMax_ As String)
            ' Works on the current model CMod rather than this instance, and refuses to run when
            ' no model is loaded.
            Dim currentModel As Model = CMod
            If currentModel Is Nothing Then
                Throw New System.Exception("No model loaded")
            End If

            ' CSng converts using current culture rules and raises an error on text it cannot
            ' parse. RadMin is set before RadMax is converted, so bad max text leaves RadMin
            ' already changed.
            currentModel.RadMin = CSng(radMin_)
            currentModel.RadMax = CSng(radMax_)

            ' The original strings, not the converted values, are echoed into the session command.
            User.PrintCmd("model.modify_model_radiation_tol(" & radMin_ & ", " & radMax_ & ")", True)
            User.PrintComment("Model radiation tolerances modified successfully.", False)
        End Sub

    End Class

End Module
