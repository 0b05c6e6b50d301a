' Holds the model-level part of the model class: derived properties (key-plane extents, bounding
' region, name and file paths, element counts), the constructor that sets up every collection and
' the default colors, session and history file handling, and the commands that change global model
' settings. Each modify_ command changes the module-level model EMod, then logs itself through
' User.PrintCmd and User.PrintComment. The session file is opened for append by OpenSessionFiles
' or ReloadSessionFiles, and WriteSesUndoToHistory copies it to the history file. modify_tolerance
' rebuilds key points, blocks and plane BCs when the tolerance changes.
Imports System.IO
Imports System.Math
Imports System.Xml.Serialization

Partial Module GlbModelE

    Partial Public Class EModel
        ''' <summary>
        ''' Returns the name derived from FileName, so the model shows by that name wherever it is
        ''' turned into text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

        '///////////////////////////////////////////////////////////////////////////////
        '//                        Model Key Plane Values                             //
        '///////////////////////////////////////////////////////////////////////////////
        Public ReadOnly Property LastYkeyVal() As Double
            Get
                ' Takes the last entry of the Y key-point list as the model's upper Y bound, so
                ' the list must be non-empty when this is read.
                LastYkeyVal = MeshProperties.KeyPntsY.Item(MeshProperties.KeyPntsY.Count - 1).XK
            End Get
        End Property
        Public ReadOnly Property FirstZkeyVal() As Double
            Get
                ' The first Z key point is the lower Z bound; like the other key-plane properties
                ' it needs a non-empty list.
                FirstZkeyVal = MeshProperties.KeyPntsZ.Item(0).XK
            End Get
        End Property
        Public ReadOnly Property LastZkeyVal() As Double
            Get
                LastZkeyVal = MeshProperties.KeyPntsZ.Item(MeshProperties.KeyPntsZ.Count - 1).XK
            End Get
        End Property
        '///////////////////////////////////////////////////////////////////////////////
        '//                    Region Corresponding to Entire Model                  //
        '///////////////////////////////////////////////////////////////////////////////
        Public ReadOnly Property Region() As GlbGeom.Region
            Get
                ' Only the X list is checked. An empty X list means no model geometry yet, and a
                ' zero-size region is returned instead of reading missing key points.
                If MeshProperties.KeyPntsX.Count <> 0 Then
                    Region = New GlbGeom.Region(FirstXkeyVal, FirstYkeyVal, FirstZkeyVal, LastXkeyVal, LastYkeyVal, LastZkeyVal)
                Else
                    Region = New GlbGeom.Region(0, 0, 0, 0, 0, 0)
                End If
            End Get
        End Property
        Public ReadOnly Property Name() As String
            Get
                ' Name, FilePathAndName and FilePath are all derived from FileName through the
                ' User helpers on each read. Session, history and undo files are named by adding
                ' an extension to FilePathAndName.
                Name = User.getNameFromFileName(FileName)
            End Get
        End Property
        Public ReadOnly Property FilePathAndName() As String
            Get
                FilePathAndName = User.getFilePathAndNameFromFileName(FileName)
            End Get
        End Property
        Public ReadOnly Property FilePath() As String
            Get
                ' Derived from FilePathAndName rather than directly from FileName.
                FilePath = User.getFilePathFromFileName(FilePathAndName)
            End Get
        End Property
        ''' <summary>
        ''' Copies the global settings of another model into this one, leaving this model's
        ''' geometry, BCs and collections untouched.
        ''' </summary>
        Public Sub SetPropertiesFromOtherModel(ByVal mdl As EModel)
            Me.LengthUnit = mdl.LengthUnit
            Me.Tolerance = mdl.Tolerance
            ' ModelVars goes through Copy into this model's own ModelVars object, while the other
            ' settings are plain assignments of the source's values.
            Me.ModelVars.Copy(mdl.ModelVars)
            ' Radiation is switched off after the copy, whatever the source model had.
            Me.ModelVars.swRad = False
            Me.SolverVars = mdl.SolverVars
            Me.OutputVars = mdl.OutputVars
            Me.ParaviewVars = mdl.ParaviewVars
            Me.time_end = mdl.time_end
            Me.time_start = mdl.time_start
            Me.TurbVars = mdl.TurbVars
            Me.lstTransPrmIvls = mdl.lstTransPrmIvls
            Dim stdSolVars As SolverVar = mdl.SolverVars
        End Sub
        '///////////////////////////////////////////////////////////////////////////////
        '//                                   Creation                                //
        '///////////////////////////////////////////////////////////////////////////////
        Public Sub New()
            ' Creates every collection empty so that later code can add to them without null
            ' checks. It also sets the default display colors and a new mesh.
            UserKeys = New List(Of GlbKey.UserKey)

            Assemblies = New List(Of GlbAssembly.Assembly)

            Solids_Ordered_ = New List(Of GlbGeom.Solid)
            Solids_Dict_ = New EFloDictionary(Of GlbGeom.Solid)

            Blk_Ordered = New List(Of GlbBlk.Block)

            Links = New EFloDictionary(Of GlbLink.Link)
            Vias = New EFloDictionary(Of GlbVia.Via)

            Nodes = New List(Of GlbLink.Node)

            BCTemperatures = New EFloDictionary(Of BCTemp.Temperature)
            BCHeatFluxes = New EFloDictionary(Of BCHeatFlux.HeatFlux)
            BCResistances = New EFloDictionary(Of BCResist.Resistance)
            BCSolidResistances = New EFloDictionary(Of BCResistSolid.SolidResistance)
            BCHeatedVolumes = New EFloDictionary(Of BCHeatedVolume.HeatedVolume)
            BCConvections = New EFloDictionary(Of BCConvection.Convection)
            BCRadiations = New EFloDictionary(Of BCRadiation.Radiation)
            BCVoltages = New EFloDictionary(Of BCVoltage.Voltage)
            BCCurrents = New EFloDictionary(Of BCCurrent.Current)
            BCPointSources = New EFloDictionary(Of BCPointSource.PointSource)
            BCVelocities = New EFloDictionary(Of BCVelocity.Velocity)
            BCInletOutlets = New EFloDictionary(Of BCInletOutlet.InletOutlet)
            BCHeatExchangers = New EFloDictionary(Of BCHeatExchanger.HeatExchanger)
            BCPorosities = New EFloDictionary(Of BCPorosity.Porosity)
            BCFans = New EFloDictionary(Of BCFan.Fan)
            BCVents = New EFloDictionary(Of BCVent.Vent)
            BCExternalWires = New EFloDictionary(Of BCExternalWire.ExternalWire)
            BCCorrels_Model = New EFloDictionary(Of GlbBC.Correlation)
            BCConvectionRegions = New EFloDictionary(Of BCConvectionRegion.ConvectionRegion)
            BCRadiationNetworkPlanes = New List(Of GlbBC.PlaneMatEms)

            CoordFrames = New List(Of GlbBlk.CoordFrame)

            Tables = New List(Of GlbBC.VarTable)
            Functions = New List(Of GlbBC.VarFunct)
            Groups = New List(Of GlbGroup.Group)

            Materials_Model = New List(Of GlbMat.MaterialE)

            lstBoardsLayers = New EFloDictionary(Of GlbLayer.BoardLayers)

            ShadowBlocks = New List(Of GlbBlk.ShadowBlock)

            ParaviewVars = New GlbParaview.Paraview

            lstFlowBars = New List(Of BCFlowBarE.EFlowBarE)

            Sensors = New List(Of GlbBlk.SensorE)
            SensorSpatials = New List(Of GlbBlk.SensorE)
            SensorsBlkCenters = New List(Of GlbBlk.Block)
            SensorsNodes = New List(Of GlbLink.Node)
            SensorsSurfs = New List(Of GlbSurface.Surface)
            SensorsSurfCenters = New List(Of GlbSurface.Surface)
            SensorsBlocks = New List(Of GlbBlk.Block)
            SensorsSolids = New List(Of GlbGeom.Solid)
            SensorsParts = New List(Of GlbAssembly.PaRtE)
            SensorsAsms = New List(Of GlbAssembly.Assembly)
            SensorModel = False

            LengthUnits = New List(Of GlbUnitE.UnitE)
            ConvectionUnits = New List(Of GlbUnitE.UnitE)
            CurrentUnits = New List(Of GlbUnitE.UnitE)
            DensityUnits = New List(Of GlbUnitE.UnitE)
            ConductivityUnits = New List(Of GlbUnitE.UnitE)
            ElectricalResistivityUnits = New List(Of GlbUnitE.UnitE)
            ViscosityUnits = New List(Of GlbUnitE.UnitE)
            MassFlowRateUnits = New List(Of GlbUnitE.UnitE)
            AreaThermResistUnits = New List(Of GlbUnitE.UnitE)
            AreaElecResistUnits = New List(Of GlbUnitE.UnitE)
            ConductanceUnits = New List(Of GlbUnitE.UnitE)
            SpecificHeatUnits = New List(Of GlbUnitE.UnitE)
            ElectricalResistanceUnits = New List(Of GlbUnitE.UnitE)
            MassUnits = New List(Of GlbUnitE.UnitE)
            VolumetricFlowRateUnits = New List(Of GlbUnitE.UnitE)
            PowerUnits = New List(Of GlbUnitE.UnitE)
            HeatFluxUnits = New List(Of GlbUnitE.UnitE)
            ResistanceUnits = New List(Of GlbUnitE.UnitE)
            VoltageUnits = New List(Of GlbUnitE.UnitE)
            VelocityUnits = New List(Of GlbUnitE.UnitE)
            TemperatureUnits = New List(Of GlbUnitE.UnitE)
            ' A unit change of 1.0 means no scaling until modify_model sets it from the chosen
            ' length unit's ConversionMult.
            UnitChange = 1.0
            ThermalExpansionCoefUnits = New List(Of GlbUnitE.UnitE)

            'CoordinateFrame properties - from Color (in Global2) section.
            CoordFrameColor = Color.Pink
            MouseOverColor = Color.Orange
            'GridLineFrame properties - from Color (in Global2) section.
            NodeColor = Color.Gray : LinkThermalColor = Color.Red : LinkElectricalColor = Color.Yellow : LinkThermElectricColor = Color.Orange : ViaColor = Color.Orange : PorosityColor = Color.Brown : FanColor = Color.PaleGreen : VentColor = Color.LightCyan

            'Colors from Global3   
            MeshColor = Color.Gray
            KeyPlaneColor = Color.DarkGreen

            'Colors from GlobalBC
            TemperatureColor = Color.Red
            HeatFluxColor = Color.LightCoral
            ConvectionColor = Color.LimeGreen
            RadiationColor = Color.Yellow : PointSourceColor = Color.Salmon : VelocityColor = Color.PaleGreen : ResistanceColor = Color.Pink : VoltageColor = Color.Orchid : CurrentColor = Color.Magenta : HeatExColor = Color.Red : HeatedVolumeColor = Color.Orange

            'Colors from Global BC Display
            HighlightColor = Color.Blue : BackgroundColor = Color.Black

            ' MeshProperties must exist before Region, NumKeyElts or ModelToBeDrawn are read,
            ' because all three read its key-point lists.
            MeshProperties = New GlbMsh.Mesh
        End Sub
        Public ReadOnly Property NumBlocks() As Integer
            Get
                Dim sld As GlbGeom.Solid

                NumBlocks = 0
                ' Counts over the module-level model EMod, not over this instance, by summing the
                ' component count of each solid.
                For Each sld In GlbModelE.EMod.Solids
                    NumBlocks = NumBlocks + sld.Components.Count
                Next sld
            End Get
        End Property
        Public ReadOnly Property NumKeyElts() As Integer
            Get
                ' Long holds the running product of the three counts. CInt at the end throws
                ' OverflowException if the count does not fit in Integer.
                Dim numElts As Long = 0 'Assume model hasn't been created yet, so there are none!

                If GlbModelE.EMod.MeshProperties.KeyPntsX.Count > 1 Then
                    ' Elements lie between neighbouring key points, so each direction gives count
                    ' minus one. With 3 X, 4 Y and 2 Z points the result is 2*3*1 = 6. A single
                    ' point in any direction gives 0.
                    numElts = GlbModelE.EMod.MeshProperties.KeyPntsX.Count - 1
                    numElts = numElts * (GlbModelE.EMod.MeshProperties.KeyPntsY.Count - 1)
                    numElts = numElts * (GlbModelE.EMod.MeshProperties.KeyPntsZ.Count - 1)
                End If

                NumKeyElts = CInt(numElts)
            End Get
        End Property

        Public Sub set_current_model_fluid(ByVal fluidName_ As String)
            ' Looks the fluid up by name in the global fluid list.
            Dim FluidE As GlbMat.FluidE = DirectCast(GlbDefinition.User.getObjectFromList(fluidName_, GlbMat.Fluids), GlbMat.FluidE)
            ' Clears UserSw on every fluid before the chosen one is set to 1, so exactly one fluid
            ' is flagged as the user's current fluid.
            For Each flud As GlbMat.FluidE In GlbMat.Fluids
                flud.UserSw = 0
            Next flud
            FluidE.UserSw = 1
            EMod.Fluid_Current = FluidE
            ' The fluid is also wrapped in a material named after it and colored with the model's
            ' background color, and stored as Fluid_CurrentMaterial.
            Dim mat As New GlbMat.MaterialE
            mat.Name = FluidE.Name
            mat.SetColor(BackgroundColor)
            EMod.Fluid_CurrentMaterial = mat
            ' The command is logged with the name exactly as passed, so replaying the session
            ' repeats the selection.
            User.PrintCmd("model.set_current_model_fluid(" + fluidName_ + ")", True)
            User.PrintComment("Current Model's Fluid set to < " + fluidName_ + " >", False)
        End Sub

#Region " Local Routines "
        ''' <summary>
        ''' Starts a session: backs up the current .ses file, replaces .ses with the saved .hist so
        ''' the session resumes from the saved commands, opens .ses for append, and loads the
        ''' history into the command list.
        ''' </summary>
        Public Sub OpenSessionFiles()
            If User.DontOpenStuff Then Exit Sub 'Require file has option of not wanting to open files.

            'Opens the session file for users of the EMod.
            'Since the saved session file has a .hist extension, the following code opens a new one as .ses and adds the old file.
            Dim ex As Exception 'Because exception could occur if len(.ses)=0 then no BackUp file at start of the session.  
            'Exception can be ignored in that case
            Try
                ' Any copy error is swallowed. An empty or missing session file at the start
                ' simply leaves no backup.
                If File.Exists(FilePathAndName + ".ses") Then
                    ' File.Copy overwrites any existing .bac.ses, so the backup holds the session
                    ' file as it was at this open.
                    System.IO.File.Copy(FilePathAndName + ".ses", FilePathAndName + ".bac.ses", True) 'Make a backup of the actual Commands file!
                End If
            Catch ex
            End Try
            ' Both file numbers are closed before copying, so neither file is held open while it
            ' is overwritten.
            FileClose(FileNumber.Session) : FileClose(FileNumber.History)
            If File.Exists(FilePathAndName + ".hist") Then
                ' The history overwrites .ses. New commands are then appended after the saved
                ' ones.
                System.IO.File.Copy(FilePathAndName + ".hist", FilePathAndName + ".ses", True)
            End If
            FileOpen(FileNumber.Session, FilePathAndName + ".ses", OpenMode.Append)
            User_Functions.lstCommands_.Clear()
            FileClose(FileNumber.History)
            If File.Exists(EMod.FilePathAndName + ".hist") Then
                ' Reads the .hist file, which at this point has the same content as the new .ses.
                ' Each line becomes a white, non-highlighted command entry.
                For Each Command As String In File.ReadAllLines(EMod.FilePathAndName + ".hist")
                    User_Functions.lstCommands_.Add(New User_Functions.StringColorCmd(Command, Color.White, False))
                Next
            End If
            GlbFile.UndoIndices.Clear()
            ' The undo stack restarts with the index of the last loaded command. Five history
            ' lines give index 4, and an empty history gives -1. Undo will not go back past this
            ' point.
            GlbFile.sessionStartIndex = User_Functions.lstCommands_.Count - 1
            GlbFile.UndoIndices.Push(GlbFile.sessionStartIndex)
        End Sub
        Private Sub OpenUndoFiles()
            ' Copies the .undo file to .bac.undo, ignoring a failure such as a missing .undo file.
            ' It then appends a header line to the backup and closes it again.
            FileClose(FileNumber.Undo)
            Try
                System.IO.File.Copy(FilePathAndName + ".undo", FilePathAndName + ".bac.undo", True)
            Catch ex As Exception
            End Try
            FileOpen(FileNumber.Undo, FilePathAndName + ".bac.undo", OpenMode.Append)
            PrintLine(FileNumber.Undo, "// Commands to undo the last command")
            FileClose(FileNumber.Undo)
        End Sub
        ''' <summary>
        ''' Like OpenSessionFiles, but reloads the command list from the current .ses file itself,
        ''' leaving .hist and the backups untouched.
        ''' </summary>
        Public Sub ReloadSessionFiles()
            User_Functions.lstCommands_.Clear()
            FileClose(FileNumber.Session)
            If File.Exists(EMod.FilePathAndName + ".ses") Then
                For Each Command As String In File.ReadAllLines(EMod.FilePathAndName + ".ses")
                    User_Functions.lstCommands_.Add(New User_Functions.StringColorCmd(Command, Color.White, False))
                Next
            End If
            FileOpen(FileNumber.Session, FilePathAndName + ".ses", OpenMode.Append)
            GlbFile.UndoIndices.Clear()
            ' Resets the undo stack to the last reloaded command, in the same way as
            ' OpenSessionFiles.
            GlbFile.sessionStartIndex = User_Functions.lstCommands_.Count - 1
            GlbFile.UndoIndices.Push(GlbFile.sessionStartIndex)
        End Sub

        Public Sub WriteSesUndoToHistory()
            ' Closing the session file first flushes its pending writes, so the copy to .hist
            ' contains every command logged so far.
            FileClose(FileNumber.Session)
            FileClose(FileNumber.History)
            File.Copy(FilePathAndName + ".ses", FilePathAndName + ".hist", True)
            ' The session file is reopened for append so that logging can continue after the save.
            FileOpen(FileNumber.Session, FilePathAndName + ".ses", OpenMode.Append)
        End Sub
        Public Function ModelToBeDrawn() As Boolean
            'Determine if we need to draw a model or not
            If MeshProperties.KeyPntsX.Count > 0 Then
                ModelToBeDrawn = True
            Else
                ModelToBeDrawn = False
            End If
        End Function

#End Region

        Public Sub modify_model_radiation_tol(radMin_ As String, radMax_ As String)

            ' Works on the module-level model EMod rather than on this instance.
            Dim mdl As GlbModelE.EModel = EMod
            If mdl Is Nothing Then
                Throw New Exception("No model loaded")
            End If
            ' Both strings are converted and stored without any check that RadMin is below RadMax.
            mdl.RadMin = Utility.ConvertStringToSingle(radMin_)
            mdl.RadMax = Utility.ConvertStringToSingle(radMax_)

            User.PrintCmd("model.modify_model_radiation_tol(" + radMin_ + ", " + radMax_ + ")", True) 'Print Command
            User.PrintComment("Model radiation tolerances modified successfully.", False)
        End Sub

        ''' <summary>
        ''' Applies the settings from the model dialog to EMod and logs the call. The old settings
        ''' are saved first as an undo command. The sw3d_ argument is only written into the logged
        ''' command.
        ''' </summary>
        Public Sub modify_model(sw3d_ As Boolean, Unit As String, swTransient_ As Boolean, swTurb_ As Boolean, Temp_ As Single, swGravity_ As Boolean,
                                 Gravity As Single, VectorX As Single, VectorY As Single, VectorZ As Single, swElec_ As Boolean,
                                 Voltage_ As Single, swRad_ As Boolean, RadMin_ As Single, RadMax_ As Single, Tolerance_ As Single)

            Dim mdl As GlbModelE.EModel = EMod
            If mdl Is Nothing Then
                Throw New Exception("No model loaded")
            End If
            ' The gravity switch in the undo string is derived from a zero magnitude rather than
            ' from GravSW, because switching gravity off stores magnitude 0.
            Dim swGravity As Boolean = True
            If mdl.ModelVars.grav_mag = 0 Then swGravity = False
            ' Built before any field changes, so that PrintUndoRedo receives a call which restores
            ' the old settings.
            Dim modelString As String = "model.modify_model(" + CStr(mdl.ModelVars.Sw3D) + ", " + mdl.LengthUnit.ToString + ", " +
                                        CStr(mdl.ModelVars.swTransient) + ", " + CStr(mdl.ModelVars.swTurb) + ", " +
                                        CStr(mdl.ModelVars.Temp) + ", " + CStr(swGravity) + ", " +
                                        CStr(mdl.ModelVars.grav_mag) + ", " + CStr(mdl.ModelVars.grav_x) + ", " +
                                        CStr(mdl.ModelVars.grav_y) + ", " + CStr(mdl.ModelVars.grav_z) + ", " +
                                        CStr(mdl.ModelVars.swElect) + ", " + CStr(mdl.ModelVars.Voltage) + ", " +
                                        CStr(mdl.ModelVars.swRad) + ", " + CStr(mdl.RadMin) + ", " +
                                        CStr(mdl.RadMax) + ", " + mdl.Tolerance + ")"

            ' Rejects gravity with an all-zero direction before anything is changed, so nothing is
            ' modified or logged on this path.
            If swGravity_ AndAlso Not (Abs(VectorX) > 0 OrElse Abs(VectorY) > 0 OrElse Abs(VectorZ) > 0) Then
                MsgBox("At Least 1 Gravity Vector Component Must Be NonZero! Correct Before Continuing.", MsgBoxStyle.Critical, "Data Input Error")
                Exit Sub
            End If

            ' Transient mode is kept only when the user's level passes isAtLeastEval3. Otherwise
            ' it is forced off whatever was requested.
            If GlbDefinition.User.isAtLeastEval3() Then
                mdl.ModelVars.swTransient = swTransient_
            Else
                mdl.ModelVars.swTransient = False
            End If
            mdl.ModelVars.swTurb = swTurb_
            mdl.ModelVars.Temp = Temp_
            mdl.ModelVars.swElect = swElec_
            ' Voltage is stored only when electrical mode is on. The MDI3D calls switch the
            ' electrical display on or off to match.
            If swElec_ Then
                mdl.ModelVars.Voltage = Voltage_
                MDI3D.ElectricalOn()
            Else
                MDI3D.ElectricalOff()
            End If

            Dim junk As Object = mdl.ModelVars.Temp

            mdl.ModelVars.GravSW = swGravity_
            If swGravity_ = True Then
                mdl.ModelVars.grav_mag = Gravity
                mdl.ModelVars.grav_x = VectorX
                mdl.ModelVars.grav_y = VectorY
                mdl.ModelVars.grav_z = VectorZ
                Dim x As Short = 0
                If Abs(mdl.ModelVars.grav_x) > 0 Then x += 1
                If Abs(mdl.ModelVars.grav_y) > 0 Then x += 1
                If Abs(mdl.ModelVars.grav_z) > 0 Then x += 1
                ' The vector is already checked before any setting is changed, so this return is
                ' not normally reached. Nothing is logged and no undo entry is written.
                If x < 1 Then
                    MsgBox("At Least 1 Gravity Vector Component Must Be NonZero! Correct Before Continuing.", MsgBoxStyle.Critical, "Data Input Error")
                    Exit Sub
                End If
            ElseIf swGravity_ = False Then
                ' With gravity off the magnitude is zeroed but the direction is still stored, so
                ' switching gravity back on later can reuse it.
                mdl.ModelVars.grav_mag = 0
                mdl.ModelVars.grav_x = VectorX
                mdl.ModelVars.grav_y = VectorY
                mdl.ModelVars.grav_z = VectorZ
            End If
            mdl.ModelVars.swRad = swRad_
            ' The radiation limits are kept unchanged when radiation is switched off.
            If swRad_ Then
                mdl.RadMin = RadMin_
                mdl.RadMax = RadMax_
            End If

            ' The unit is looked up by its name among the model's length units, and UnitChange
            ' follows its conversion multiplier.
            mdl.LengthUnit = DirectCast(GlbDefinition.User.getObjectFromList(Unit, EMod.LengthUnits), GlbUnitE.UnitE)
            mdl.UnitChange = mdl.LengthUnit.ConversionMult
            ' The rebuild in modify_tolerance runs only when the value really changes. The string
            ' form is rewritten either way.
            If CSng(mdl.Tolerance) <> Tolerance_ Then
                mdl.modify_tolerance(Tolerance_)
            End If
            mdl.Tolerance = CStr(Tolerance_)
            GlbFormDeclaration.InitialEnableToolStrip()
            ' The undo entry is written before the new command is logged.
            User.PrintUndoRedo(modelString)

            User.PrintCmd("model.modify_model(" + CStr(sw3d_) + ", " + Unit + ", " + CStr(swTransient_) + ", " + CStr(swTurb_) + ", " + CStr(Temp_) + ", " + CStr(swGravity_) + ", " + CStr(Gravity) + ", " + CStr(VectorX) + ", " + CStr(VectorY) + ", " + CStr(VectorZ) + ", " + CStr(swElec_) + ", " + CStr(Voltage_) + ", " + CStr(swRad_) + ", " + CStr(RadMin_) + ", " + CStr(RadMax_) + ", " + CStr(Tolerance_) + ")", True) 'Print Command
            User.PrintComment("Model modified successfully.", False)

        End Sub
        Public Sub modify_tolerance(tol_ As Single)
            Dim mdl As EModel = EMod
            ' Tolerance is stored as a string, so the old value is parsed back before the new one
            ' replaces it.
            Dim tolOld_ As Single = Utility.ConvertStringToSingle(mdl.Tolerance)
            mdl.Tolerance = CStr(tol_)
            ' A rebuild is skipped only when the old tolerance is an exact multiple of the new
            ' one. Old 4 and new 2 give 4 Mod 2 = 0, so there is no rebuild. Old 2 and new 4 give
            ' 2, so everything is rebuilt. A zero tol_ gives a NaN remainder, which is not equal
            ' to 0, so the rebuild runs.
            If ((tolOld_ Mod tol_) <> 0.0) Then
                'Rebuild keyplanes because of tolerance change
                mdl.MeshProperties.KeyPntsX.Clear()
                mdl.MeshProperties.KeyPntsY.Clear()
                mdl.MeshProperties.KeyPntsZ.Clear()

                ' The key-point lists are refilled from the user keys first, because the block and
                ' BC passes below look up their keys in these lists.
                For Each userKey As GlbKey.UserKey In mdl.UserKeys
                    userKey.AddToKeyPntList()
                Next

                'Rebuild blocks from mins
                For Each blk As GlbBlk.Block In mdl.Blk_Ordered
                    ' The global coordinates are saved before the keys are cleared, so that
                    ' setGlobalBlockDimensions places the block afresh from the same coordinates
                    ' against the rebuilt lists. Its argument order is x1, x2, y1, y2, z1, z2.
                    Dim x1, y1, z1, x2, y2, z2 As Double
                    x1 = blk.X1 : y1 = blk.Y1 : z1 = blk.Z1 : x2 = blk.X2 : y2 = blk.Y2 : z2 = blk.Z2
                    blk.X1key = Nothing : blk.X2key = Nothing : blk.Y1key = Nothing
                    blk.Y2key = Nothing : blk.Z1key = Nothing : blk.Z2key = Nothing
                    blk.setGlobalBlockDimensions(x1, x2, y1, y2, z1, z2, True)

                    Dim newx2 As Double = blk.X2
                    Dim newy2 As Double = blk.Y2
                    Dim newz2 As Double = blk.Z2
                    Dim expanded As Boolean = False

                    ' The same key object at both ends means the block has collapsed to zero
                    ' thickness in X under the new tolerance. Its far face is then moved one
                    ' tolerance past X1.
                    If blk.X1key Is blk.X2key Then
                        GlbDefinition.User.PrintWarn(blk.ToString + " has been expanded in X direction because it was less than the model tolerance")
                        newx2 = blk.X1 + tol_
                        expanded = True
                    End If
                    If blk.Y1key Is blk.Y2key Then
                        GlbDefinition.User.PrintWarn(blk.ToString + " has been expanded in Y direction because it was less than the model tolerance")
                        newy2 = blk.Y1 + tol_
                        expanded = True
                    End If
                    If blk.Z1key Is blk.Z2key Then
                        GlbDefinition.User.PrintWarn(blk.ToString + " has been expanded in Z direction because it was less than the model tolerance")
                        newz2 = blk.Z1 + tol_
                        expanded = True
                    End If
                    ' The expanded block is placed again from its user-entered lower corner, with
                    ' one call covering all expanded directions.
                    If expanded Then
                        blk.setGlobalBlockDimensions(blk.X1user, newx2, blk.Y1user, newy2, blk.Z1user, newz2, True)
                    End If
                Next

                'Rebuild all BCs from mins
                For Each bc As GlbBC.BC In mdl.BCs_List
                    'Not certain if this if statement should be here or not.
                    'I assume that we always want to recalc min/maxes and bc
                    'has to be plane sw to call setGlobalBCDimensions
                    If bc.PlaneSW = 1 Then

                        ' Only BCs with PlaneSW = 1 are rebuilt. Their keys are cleared so
                        ' setGlobalBCDimensions finds new ones. Its argument order is x1, y1, z1,
                        ' x2, y2, z2, unlike the block method.
                        bc.X1Key = Nothing
                        bc.X2Key = Nothing
                        bc.Y1Key = Nothing
                        bc.Y2Key = Nothing
                        bc.Z1Key = Nothing
                        bc.Z2Key = Nothing

                        bc.setGlobalBCDimensions(bc.X1user, bc.Y1user, bc.Z1user, bc.X2user, bc.Y2user, bc.Z2user)

                        Dim newx2 As Double = bc.X2
                        Dim newy2 As Double = bc.Y2
                        Dim newz2 As Double = bc.Z2
                        Dim expanded As Boolean = False

                        ' A shared key expands the BC only when its user coordinates differ, so a
                        ' BC entered as a flat plane (X1user = X2user) stays flat.
                        If (bc.X1Key Is bc.X2Key) AndAlso bc.X1user <> bc.X2user Then
                            GlbDefinition.User.PrintWarn(bc.ToString + " has been expanded in X direction because it was less than the model tolerance")
                            newx2 = bc.X1 + tol_
                            expanded = True
                        End If
                        If (bc.Y1Key Is bc.Y2Key) AndAlso bc.Y1user <> bc.Y2user Then
                            GlbDefinition.User.PrintWarn(bc.ToString + " has been expanded in Y direction because it was less than the model tolerance")
                            newy2 = bc.Y1 + tol_
                            expanded = True
                        End If
                        If (bc.Z1Key Is bc.Z2Key) AndAlso bc.Z1user <> bc.Z2user Then
                            GlbDefinition.User.PrintWarn(bc.ToString + " has been expanded in Z direction because it was less than the model tolerance")
                            newz2 = bc.Z1 + tol_
                            expanded = True
                        End If
                        If expanded Then
                            ' Re-placed from the user-entered lower corner with the widened upper
                            ' values.
                            bc.setGlobalBCDimensions(bc.X1user, bc.Y1user, bc.Z1user, newx2, newy2, newz2)
                        End If

                    End If
                Next
            End If
        End Sub

        Public Sub modify_transient_flag(transFlag As String)
            Dim mdl As EModel = EMod
            ' The old value is kept so that the catch can put it back. CBool accepts strings such
            ' as True, False or a number and throws on anything else.
            Dim oldTransFlag As Boolean = mdl.ModelVars.swTransient
            Try
                mdl.ModelVars.swTransient = CBool(transFlag)
            Catch ex As Exception
                mdl.ModelVars.swTransient = oldTransFlag
                ' The failure is reported as a new exception carrying the bad text, and no command
                ' is logged.
                Throw New Exception("Invalid transient flag < " + transFlag + " >")
            End Try
            ' Logging happens only after the value has been accepted.
            User.PrintCmd("model.modify_transient_flag(" + transFlag + ")", True)
            User.PrintComment("Model transient flag modified successfully.", False)
        End Sub

        Public Sub modify_turbulent_flag(turbFlag As String)
            Dim mdl As EModel = EMod
            ' Same pattern as modify_transient_flag: convert with CBool, restore the old value and
            ' raise on bad text, and log only on success.
            Dim oldTurbFlag As Boolean = mdl.ModelVars.swTurb
            Try
                mdl.ModelVars.swTurb = CBool(turbFlag)
            Catch ex As Exception
                mdl.ModelVars.swTurb = oldTurbFlag
                Throw New Exception("Invalid turbulent flag < " + turbFlag + " >")
            End Try
            User.PrintCmd("model.modify_turbulent_flag(" + turbFlag + ")", True)
            User.PrintComment("Model turbulent flag modified successfully.", False)
        End Sub

        Public Sub modify_initial_temperature(initTemp As String)
            Dim mdl As EModel = EMod
            ' The old temperature is restored if the conversion throws, and then an exception
            ' naming the bad input is raised.
            Dim oldTemp As Single = mdl.ModelVars.Temp
            Try
                mdl.ModelVars.Temp = Utility.ConvertStringToSingle(initTemp)
            Catch ex As Exception
                mdl.ModelVars.Temp = oldTemp
                Throw New Exception("Invalid Temperature < " + initTemp + " >")
            End Try
            User.PrintCmd("model.modify_initial_temperature(" + initTemp + ")", True)
            User.PrintComment("Model initial temperature modified successfully.", False)
        End Sub

    End Class

End Module
