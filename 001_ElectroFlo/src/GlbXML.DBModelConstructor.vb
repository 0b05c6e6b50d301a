' Builds the serializable DBModel snapshot of a model for XML export. The constructor walks each
' collection of the given EModel, wraps every element in a matching DB* object, and appends it to
' a list field in a fixed order. Scalar settings become single DB* objects: model, output, solver
' and turbulence parameters, the current fluid and the colors. Most collections become lists that
' are always created, even when empty. A few filters keep entries out: materials named like the
' current fluid or "fluid", the Global coordinate frame, and mesh key points that were never
' modified. Sensor data, unit data and the current-fluid material name are read from the shared
' GlbModelE.EMod instance rather than from the mdl argument, and units are written last, each with
' a flag marking the one currently selected for its quantity.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Xml.Serialization

Imports ElectroFlo.BCFlowBarE

Partial Public Module GlbXML

    ''' <summary> Functions for exporting/importing XML models </summary>

    'IMPORTANT: Follow this procedure when updating the XML file (to keep the standard intact):
    '1) make sure the xsd file is unchanged
    '2) Change version number of Glb.Version. Changing the version in the vbproj file is not enough.
    '3) Put all changes in the VB code only.
    '4) re-generate the sdc and cs file. These should be exactly equal except for 1 line in the cs file with the code
    '[GlbXML.SchemaVersion] in the version number.
    '5) that should be all

    Partial Public Class DBModel 'IMPORTANT: See "Global_XML.vb" for instructions

        ''' <summary>
        ''' Fills every list field in one pass over mdl, so each call yields a complete snapshot.
        ''' Version becomes the text "2018.0.0" because &amp; turns each integer into text before
        ''' joining. Apart from the two interval lists, every source collection is enumerated
        ''' without a Nothing check. A Nothing collection in mdl or GlbModelE.EMod would therefore
        ''' throw NullReferenceException at its For Each, and the object would be left half built.
        ''' </summary>
        Friend Sub New(ByVal mdl As GlbModelE.EModel)

            'IMPORTANT: (Optimization) Don't add |iEdit|. iEdit is part of the EModl class. If it becomes needed, you should add it to the solver when running in EXE mode.
            Version = 2018 & "." & 0 & "." & 0 '<----- Change the "BuildNumber". If even one word is changed in the xml_std.xsd file, the build number must be changed.

            ' Both parameter objects get the whole model rather than a sub-object, so anything
            ' they need is taken from mdl inside their own constructors.
            modelParams = New DBModelParams(mdl)
            outputParams = New DBOutputParams(mdl)

            ' Output intervals are optional. When lstOutPrmIvls is Nothing, outputIvls is not
            ' assigned here and keeps whatever value the field already holds. An empty but
            ' non-null source still produces an empty list.
            If mdl.OutputVars.lstOutPrmIvls IsNot Nothing Then
                outputIvls = New List(Of DBOutputIVL)
                Dim nIVL As DBOutputIVL
                ' Each interval becomes one DBOutputIVL, in the same order as in lstOutPrmIvls.
                For Each ivl As GlbModelE.EModel.OutPrmIvl In mdl.OutputVars.lstOutPrmIvls
                    nIVL = New DBOutputIVL(ivl)
                    outputIvls.Add(nIVL)
                Next
            End If

            ' The solver block sits between the output and transient interval sections only in
            ' build order; it takes the whole model like the other parameter blocks.
            solverParams = New DBSolverParams(mdl)

            ' Same optional pattern as the output intervals: transIvls is only created when
            ' lstTransPrmIvls is not Nothing.
            If mdl.lstTransPrmIvls IsNot Nothing Then
                transIvls = New List(Of DBTransIVL)
                Dim dTrans As DBTransIVL
                For Each ivl As GlbModelE.EModel.TransPrmIvl In mdl.lstTransPrmIvls
                    dTrans = New DBTransIVL(ivl)
                    transIvls.Add(dTrans)
                Next
            End If

            ' Turbulence settings are taken from the whole model, like the other parameter blocks
            ' above.
            turbParams = New DBTurbParams(mdl)

            'Assemblies
            assemblies = New List(Of DBAssembly)
            Dim dAsm As DBAssembly
            ' One DBAssembly per assembly, in mdl.Assemblies order. The parts are not nested
            ' inside these entries; they are collected separately below.
            For Each asm As GlbAssembly.Assembly In mdl.Assemblies
                dAsm = New DBAssembly(asm)
                assemblies.Add(dAsm)
            Next

            'Parts
            parts = New List(Of DBPart)
            Dim dPart As DBPart
            ' A second pass over the same assemblies flattens every assembly's PaRts into one
            ' list. With assembly A holding two parts and assembly B one part, the list holds A's
            ' two parts followed by B's one. Which assembly a part came from is therefore not kept
            ' by list position alone.
            For Each asm As GlbAssembly.Assembly In mdl.Assemblies
                For Each prt As GlbAssembly.PaRtE In asm.PaRts
                    dPart = New DBPart(prt)
                    parts.Add(dPart)
                Next
            Next

            'Solids
            solids = New List(Of DBSolid)
            Dim dSolid As DBSolid
            ' Solids are exported in mdl.Solids order, one DBSolid each.
            For Each sld As GlbGeom.Solid In mdl.Solids
                dSolid = New DBSolid(sld)
                solids.Add(dSolid)
            Next

            'Functions
            functions = New List(Of DBFunction)
            Dim dFunct As DBFunction
            ' Functions and tables are enumerated directly from mdl, one wrapper per entry.
            For Each vFunct As GlbBC.VarFunct In mdl.Functions
                dFunct = New DBFunction(vFunct)
                functions.Add(dFunct)
            Next

            'Tables
            tables = New List(Of DBTable)
            Dim dTable As DBTable
            For Each vTable As GlbBC.VarTable In mdl.Tables
                dTable = New DBTable(vTable)
                tables.Add(dTable)
            Next

            'Links
            links = New List(Of DBLink)
            Dim dLink As DBLink
            ' Links and most boundary-condition collections below are keyed collections. Only
            ' their Values are exported, so the keys themselves are not written, and the order is
            ' whatever the Values enumeration yields.
            For Each lnk As GlbLink.Link In mdl.Links.Values
                dLink = New DBLink(lnk)
                links.Add(dLink)
            Next

            'Materials
            materials = New List(Of DBMaterial)
            ' The current fluid's material name is lowercased once, so the checks in the loop are
            ' case-insensitive. It is taken from GlbModelE.EMod, not from mdl. Example: for a
            ' current fluid named "Air", fmName is "air", so model materials named "AIR" or
            ' "Fluid" are skipped while "Copper" is kept.
            Dim fmName As String = GlbModelE.EMod.Fluid_CurrentMaterial.Name.ToLower
            Dim dMat As DBMaterial
            For Each mat As GlbMat.MaterialE In mdl.Materials_Model
                'Don't include existing materials. These new materials will be added to the default database. Existing materials are defined in the default database
                If mat.Name.ToLower <> fmName AndAlso
                        mat.Name.ToLower <> "fluid" Then
                    ' Reached only when the name matches neither the current fluid's material nor
                    ' "fluid".
                    dMat = New DBMaterial(mat)
                    materials.Add(dMat)
                End If
            Next

            'Fluid Current
            currentFluid = New DBFluid(mdl.Fluid_Current)

            'Correlations
            correlations = New List(Of DBCorrelation)
            Dim dCorrel As DBCorrelation
            ' Only the model-level correlation values are exported; the dictionary keys are not.
            For Each crlt As GlbBC.Correlation In mdl.BCCorrels_Model.Values
                dCorrel = New DBCorrelation(crlt)
                correlations.Add(dCorrel)
            Next

            'Nodes
            nodes = New List(Of DBNode)
            Dim dNode As DBNode
            ' Nodes are written in mdl.Nodes order; sensors further down refer to nodes by Name.
            For Each nd As GlbLink.Node In mdl.Nodes
                dNode = New DBNode(nd)
                nodes.Add(dNode)
            Next

            'Temperatures
            temperatures = New List(Of DBTemperature)
            Dim dTemp As DBTemperature
            ' From temperatures through external wires, each boundary-condition type follows one
            ' pattern: a list is always created, then filled from the Values of the matching BC
            ' collection. A model with none of a given condition therefore writes an empty list
            ' rather than leaving the field unset.
            For Each temper As BCTemp.Temperature In mdl.BCTemperatures.Values
                dTemp = New DBTemperature(temper)
                temperatures.Add(dTemp)
            Next

            'Currents
            currents = New List(Of DBCurrent)
            Dim dCurrent As DBCurrent
            ' Electric current boundary conditions, which are unrelated to the current fluid or
            ' the current unit flags.
            For Each curr As BCCurrent.Current In mdl.BCCurrents.Values
                dCurrent = New DBCurrent(curr)
                currents.Add(dCurrent)
            Next

            'HeatedVolumes
            heatedVolumes = New List(Of DBHeatedVolume)
            Dim dHeatVol As DBHeatedVolume
            For Each hV As BCHeatedVolume.HeatedVolume In mdl.BCHeatedVolumes.Values
                dHeatVol = New DBHeatedVolume(hV)
                heatedVolumes.Add(dHeatVol)
            Next

            'HeatFluxes
            heatFluxes = New List(Of DBHeatFlux)
            Dim dHeatFlux As DBHeatFlux
            For Each hFlux As BCHeatFlux.HeatFlux In mdl.BCHeatFluxes.Values
                dHeatFlux = New DBHeatFlux(hFlux)
                heatFluxes.Add(dHeatFlux)
            Next

            'Radiations
            radiations = New List(Of DBRadiation)
            Dim dRad As DBRadiation
            ' Radiation conditions come from BCRadiations.Values; radiation network planes are
            ' collected separately below.
            For Each rad As BCRadiation.Radiation In mdl.BCRadiations.Values
                dRad = New DBRadiation(rad)
                radiations.Add(dRad)
            Next

            'Resistances
            resistances = New List(Of DBResistance)
            Dim dResist As DBResistance
            For Each rS As BCResist.Resistance In mdl.BCResistances.Values
                dResist = New DBResistance(rS)
                resistances.Add(dResist)
            Next

            'Velocities
            velocities = New List(Of DBVelocity)
            Dim dV As DBVelocity
            For Each vel As BCVelocity.Velocity In mdl.BCVelocities.Values
                dV = New DBVelocity(vel)
                velocities.Add(dV)
            Next

            'Voltages
            voltages = New List(Of DBVoltage)
            Dim vL As DBVoltage
            For Each vo As BCVoltage.Voltage In mdl.BCVoltages.Values
                vL = New DBVoltage(vo)
                voltages.Add(vL)
            Next

            'Convections
            convections = New List(Of DBConvection)
            Dim dCon As DBConvection
            ' Convections and convection regions are kept in separate lists even though both are
            ' convection data.
            For Each cnv As BCConvection.Convection In mdl.BCConvections.Values
                dCon = New DBConvection(cnv)
                convections.Add(dCon)
            Next

            'Convection Regions 
            convectionRegions = New List(Of DBConvectionRegion)
            Dim dConReg As DBConvectionRegion
            For Each cnvReg As BCConvectionRegion.ConvectionRegion In mdl.BCConvectionRegions.Values
                dConReg = New DBConvectionRegion(cnvReg)
                convectionRegions.Add(dConReg)
            Next

            'Radiation Network Planes 
            radNetPlanes = New List(Of DBRadNetPlane)
            Dim pln As DBRadNetPlane
            ' Unlike the neighbouring BC collections, BCRadiationNetworkPlanes is enumerated
            ' directly rather than through Values, and each PlaneMatEms becomes one DBRadNetPlane.
            For Each plane As GlbBC.PlaneMatEms In mdl.BCRadiationNetworkPlanes
                pln = New DBRadNetPlane(plane)
                radNetPlanes.Add(pln)
            Next

            'Heat Exchangers
            heatExchangers = New List(Of DBHeatExchanger)
            Dim dHExch As DBHeatExchanger
            For Each hEx As BCHeatExchanger.HeatExchanger In mdl.BCHeatExchangers.Values
                dHExch = New DBHeatExchanger(hEx)
                heatExchangers.Add(dHExch)
            Next

            'Fans
            fans = New List(Of DBFan)
            Dim dFn As DBFan
            ' Fans, vents and inlet/outlets each get their own list, filled in the same way as the
            ' conditions above.
            For Each fn As BCFan.Fan In mdl.BCFans.Values
                dFn = New DBFan(fn)
                fans.Add(dFn)
            Next

            'Vents
            vents = New List(Of DBVent)
            Dim ven As DBVent
            For Each vnt As BCVent.Vent In mdl.BCVents.Values
                ven = New DBVent(vnt)
                vents.Add(ven)
            Next

            'InletOutlets
            inletOutlets = New List(Of DBInletOutlet)
            Dim dInOut As DBInletOutlet
            For Each ino As BCInletOutlet.InletOutlet In mdl.BCInletOutlets.Values
                dInOut = New DBInletOutlet(ino)
                inletOutlets.Add(dInOut)
            Next

            'SolidResistances
            solidResistances = New List(Of DBSolidResistance)
            Dim dsR As DBSolidResistance
            ' Solid resistances are kept apart from the plain resistances exported earlier.
            For Each sr As BCResistSolid.SolidResistance In mdl.BCSolidResistances.Values
                dsR = New DBSolidResistance(sr)
                solidResistances.Add(dsR)
            Next

            'ExternalWires
            externalWires = New List(Of DBExternalWire)
            Dim dEW As DBExternalWire
            For Each ew As BCExternalWire.ExternalWire In mdl.BCExternalWires.Values
                dEW = New DBExternalWire(ew)
                externalWires.Add(dEW)
            Next

            'User Keys
            userKeys = New List(Of DBUserKey)
            Dim uKey As DBUserKey
            ' User keys are enumerated directly from mdl.UserKeys, in that order.
            For Each kY As GlbKey.UserKey In mdl.UserKeys
                uKey = New DBUserKey(kY)
                userKeys.Add(uKey)
            Next

            'keyPointMesh
            keyPointMesh = New List(Of DBKeyPtMesh)
            Dim kP As DBKeyPtMesh
            ' Only key points with Modified set are exported, each tagged with its axis letter,
            ' and axes are processed X, then Y, then Z. Example: five X keys of which two are
            ' modified, no modified Y keys and one modified Z key give three entries, two tagged
            ' "X" followed by one tagged "Z".
            For Each keyPnt As GlbKey.Key In mdl.MeshProperties.KeyPntsX
                If keyPnt.Modified = True Then
                    kP = New DBKeyPtMesh(keyPnt, "X")
                    keyPointMesh.Add(kP)
                End If
            Next
            ' Same filter for the Y axis; unmodified keys produce no entry.
            For Each keyPnt As GlbKey.Key In mdl.MeshProperties.KeyPntsY
                If keyPnt.Modified = True Then
                    kP = New DBKeyPtMesh(keyPnt, "Y")
                    keyPointMesh.Add(kP)
                End If
            Next
            ' Same filter for the Z axis, appended after all X and Y entries.
            For Each keyPnt As GlbKey.Key In mdl.MeshProperties.KeyPntsZ
                If keyPnt.Modified = True Then
                    kP = New DBKeyPtMesh(keyPnt, "Z")
                    keyPointMesh.Add(kP)
                End If
            Next

            'Groups
            groups = New List(Of DBGroup)
            Dim dG As DBGroup
            ' Groups are exported whole from mdl.Groups.
            For Each gr As GlbGroup.Group In mdl.Groups
                dG = New DBGroup(gr)
                groups.Add(dG)
            Next

            'Coordinate Frames
            coordFrames = New List(Of DBCoordFrame)
            Dim dFrm As DBCoordFrame
            For Each cf As GlbBlk.CoordFrame In mdl.CoordFrames
                ' "Global".ToLower is "global", so a frame named "Global", "GLOBAL" or "global" is
                ' left out and every other frame is exported.
                If cf.Name.ToLower <> "Global".ToLower Then
                    dFrm = New DBCoordFrame(cf)
                    coordFrames.Add(dFrm)
                End If
            Next

            'Vias
            vias = New List(Of DBVia)
            Dim dVia As DBVia
            ' Vias and board layers are keyed collections; only their Values are written.
            For Each v As GlbVia.Via In mdl.Vias.Values
                dVia = New DBVia(v)
                vias.Add(dVia)
            Next

            'Board Layers
            boardLayers = New List(Of DBBoardLayers)
            Dim dBL As DBBoardLayers
            For Each bL As GlbLayer.BoardLayers In mdl.lstBoardsLayers.Values
                dBL = New DBBoardLayers(bL)
                boardLayers.Add(dBL)
            Next

            'Color
            colors = New DBColors(mdl)

            '==================================================
            '----------------- ParaviewXML --------------------
            'Putting the list into the SAME paraviewObjects list restricts the list for reading the XML file and prevents extra memebers from being added in the future
            'We need the user to create the values instead of using a panel that loads dynamic data based on the current geometry for postprocessing in the future    
            paraviewObjects = New List(Of DBParaviewObject)
            Dim dPO As DBParaviewObject
            ' All Paraview selections go into one list and are told apart by the type string
            ' "Assembly", "Group" or "Part". Assemblies and groups are identified by Name.
            For Each asmPV As GlbAssembly.Assembly In mdl.ParaviewVars.AssemblyList
                dPO = New DBParaviewObject("Assembly", asmPV.Name)
                paraviewObjects.Add(dPO)
            Next
            For Each grpPV As GlbGroup.Group In mdl.ParaviewVars.GroupList
                dPO = New DBParaviewObject("Group", grpPV.Name)
                paraviewObjects.Add(dPO)
            Next
            ' Parts are identified by ToString rather than a Name, so whatever text PaRtE.ToString
            ' yields is what the XML stores.
            For Each prtPV As GlbAssembly.PaRtE In mdl.ParaviewVars.PartList
                dPO = New DBParaviewObject("Part", prtPV.ToString)
                paraviewObjects.Add(dPO)
            Next

            '==================================================
            '----------- Program Developement Vars ------------   
            'Flowbars
            flowbars = New List(Of DBFlowbar)
            Dim dFlwBr As DBFlowbar
            ' Flow bars come from mdl.lstFlowBars, with one DBFlowbar each.
            For Each flwBr As EFlowBarE In mdl.lstFlowBars
                dFlwBr = New DBFlowbar(flwBr)
                flowbars.Add(dFlwBr)
            Next

            'Sensors
            sensors = New List(Of DBSensor)
            Dim dSnsr As DBSensor
            ' The sensor lists are read from GlbModelE.EMod, not from mdl. Spatial sensors are
            ' wrapped whole; every later category becomes an identifier plus an STypeEnum tag.
            For Each sens As GlbBlk.SensorE In GlbModelE.EMod.SensorSpatials
                dSnsr = New DBSensor(sens)
                sensors.Add(dSnsr)
            Next
            ' The model sensor is a single flag. When it is set, one entry whose identifier is the
            ' text "True" is written with type Model; when it is clear, no entry is written.
            If GlbModelE.EMod.SensorModel = True Then
                dSnsr = New DBSensor("True", GlbBlk.SensorE.STypeEnum.Model)
                sensors.Add(dSnsr)
            End If
            For Each sensAsm As GlbAssembly.Assembly In GlbModelE.EMod.SensorsAsms
                ' Assemblies, nodes and solids are identified by Name, while blocks, parts and
                ' surfaces use ToString.
                dSnsr = New DBSensor(sensAsm.Name, GlbBlk.SensorE.STypeEnum.Assembly)
                sensors.Add(dSnsr)
            Next
            For Each sensBlk As GlbBlk.Block In GlbModelE.EMod.SensorsBlkCenters
                ' Block centers and blocks both come from Block objects and differ only in the
                ' STypeEnum tag, so the same block can appear twice with different tags.
                dSnsr = New DBSensor(sensBlk.ToString, GlbBlk.SensorE.STypeEnum.BlockCenter)
                sensors.Add(dSnsr)
            Next
            For Each sensBlk As GlbBlk.Block In GlbModelE.EMod.SensorsBlocks
                ' Whole-block sensors, tagged Block, are appended after all block-center entries.
                dSnsr = New DBSensor(sensBlk.ToString, GlbBlk.SensorE.STypeEnum.Block)
                sensors.Add(dSnsr)
            Next
            For Each sensNode As GlbLink.Node In GlbModelE.EMod.SensorsNodes
                ' Node sensors use the node's Name, matching how nodes are named in the nodes
                ' list.
                dSnsr = New DBSensor(sensNode.Name, GlbBlk.SensorE.STypeEnum.Node)
                sensors.Add(dSnsr)
            Next
            For Each sensPrt As GlbAssembly.PaRtE In GlbModelE.EMod.SensorsParts
                ' Part sensors use ToString, as the Paraview part entries do.
                dSnsr = New DBSensor(sensPrt.ToString, GlbBlk.SensorE.STypeEnum.Part)
                sensors.Add(dSnsr)
            Next
            For Each sensSl As GlbGeom.Solid In GlbModelE.EMod.SensorsSolids
                dSnsr = New DBSensor(sensSl.Name, GlbBlk.SensorE.STypeEnum.Solid)
                sensors.Add(dSnsr)
            Next
            For Each sensSF As GlbSurface.Surface In GlbModelE.EMod.SensorsSurfs
                ' Surface and surface-center sensors are built from Surface objects and differ
                ' only by their tag.
                dSnsr = New DBSensor(sensSF.ToString, GlbBlk.SensorE.STypeEnum.Surface)
                sensors.Add(dSnsr)
            Next
            For Each sensSFC As GlbSurface.Surface In GlbModelE.EMod.SensorsSurfCenters
                dSnsr = New DBSensor(sensSFC.ToString, GlbBlk.SensorE.STypeEnum.SurfaceCenter)
                sensors.Add(dSnsr)
            Next

            '---------------------------------------------------------------------------
            '------------------ Units Need To Be Stored Last ---------------------
            '---------------------------------------------------------------------------
            'Consistancy
            'This region of code stores the units before Changing the metric factor
            units = New List(Of DBUnit)
            ' All quantities share one units list. Each quantity's available units are appended in
            ' a fixed order, and every entry carries a flag saying whether it is that quantity's
            ' selected unit.
            Dim dUnits As DBUnit
            Dim isCurrentUnit As Boolean 'holds if the unit is the current unit

            'Convection Units
            For Each Cu As GlbUnitE.UnitE In GlbModelE.EMod.ConvectionUnits
                ' isCurrentUnit is shared by every unit loop below, so it is reset for each unit;
                ' without the reset, the first current unit would mark every later unit as current
                ' too.
                isCurrentUnit = False
                ' ReferenceEquals tests object identity, not equal values. Example: if
                ' ConvectionUnits holds three objects and ConvectionUnit is the second of them,
                ' the flags come out False, True, False.
                If ReferenceEquals(Cu, GlbModelE.EMod.ConvectionUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Cu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Current Units
            For Each Cu As GlbUnitE.UnitE In GlbModelE.EMod.CurrentUnits
                isCurrentUnit = False
                ' If CurrentUnit is not one of the objects in CurrentUnits, every entry for this
                ' quantity is written with False. If the same object appears twice in the list,
                ' both entries are flagged True.
                If ReferenceEquals(Cu, GlbModelE.EMod.CurrentUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Cu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'HeatFlux Units
            For Each Hu As GlbUnitE.UnitE In GlbModelE.EMod.HeatFluxUnits
                isCurrentUnit = False
                If ReferenceEquals(Hu, GlbModelE.EMod.HeatFluxUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Hu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Length Units
            For Each Lu As GlbUnitE.UnitE In GlbModelE.EMod.LengthUnits
                ' Length units follow the same identity test against LengthUnit.
                isCurrentUnit = False
                If ReferenceEquals(Lu, GlbModelE.EMod.LengthUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Lu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Resistance Units
            For Each Rsu As GlbUnitE.UnitE In GlbModelE.EMod.ResistanceUnits
                isCurrentUnit = False
                If ReferenceEquals(Rsu, GlbModelE.EMod.ResistanceUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Rsu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Temperature Units
            For Each Tu As GlbUnitE.UnitE In GlbModelE.EMod.TemperatureUnits
                isCurrentUnit = False
                If ReferenceEquals(Tu, GlbModelE.EMod.TemperatureUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Tu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Velocity Units
            For Each Vu As GlbUnitE.UnitE In GlbModelE.EMod.VelocityUnits
                isCurrentUnit = False
                If ReferenceEquals(Vu, GlbModelE.EMod.VelocityUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Vu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Voltage Units
            For Each Vlu As GlbUnitE.UnitE In GlbModelE.EMod.VoltageUnits
                isCurrentUnit = False
                If ReferenceEquals(Vlu, GlbModelE.EMod.VoltageUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Vlu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Power Units
            For Each Pu As GlbUnitE.UnitE In GlbModelE.EMod.PowerUnits
                isCurrentUnit = False
                If ReferenceEquals(Pu, GlbModelE.EMod.PowerUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Pu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Density Units
            For Each Du As GlbUnitE.UnitE In GlbModelE.EMod.DensityUnits
                isCurrentUnit = False
                If ReferenceEquals(Du, GlbModelE.EMod.DensityUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Du, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Conductivity Units
            For Each Cu As GlbUnitE.UnitE In GlbModelE.EMod.ConductivityUnits
                ' Cu is also the loop variable name in two earlier loops. Each For Each declares
                ' its own scoped variable, so these loops share nothing but the name.
                isCurrentUnit = False
                If ReferenceEquals(Cu, GlbModelE.EMod.ConductivityUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(Cu, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Electrical Resistivity Units
            For Each elrU As GlbUnitE.UnitE In GlbModelE.EMod.ElectricalResistivityUnits
                ' Resistivity units are flagged against ElectricalResistivityUnit.
                isCurrentUnit = False
                If ReferenceEquals(elrU, GlbModelE.EMod.ElectricalResistivityUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(elrU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Specific Heat Units
            For Each sHU As GlbUnitE.UnitE In GlbModelE.EMod.SpecificHeatUnits
                isCurrentUnit = False
                If ReferenceEquals(sHU, GlbModelE.EMod.SpecificHeatUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(sHU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Electrical Resistance Units
            For Each elrU As GlbUnitE.UnitE In GlbModelE.EMod.ElectricalResistanceUnits
                ' elrU reuses the loop variable name of the resistivity loop, but here it is
                ' compared against ElectricalResistanceUnit, a different selected unit.
                isCurrentUnit = False
                If ReferenceEquals(elrU, GlbModelE.EMod.ElectricalResistanceUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(elrU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Viscosity Units
            For Each visU As GlbUnitE.UnitE In GlbModelE.EMod.ViscosityUnits
                isCurrentUnit = False
                If ReferenceEquals(visU, GlbModelE.EMod.ViscosityUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(visU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Thermal Expansion Coef Units
            For Each thermU As GlbUnitE.UnitE In GlbModelE.EMod.ThermalExpansionCoefUnits
                isCurrentUnit = False
                If ReferenceEquals(thermU, GlbModelE.EMod.ThermalExpansionCoefUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(thermU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Mass flow rate units
            For Each mFRU As GlbUnitE.UnitE In GlbModelE.EMod.MassFlowRateUnits
                isCurrentUnit = False
                If ReferenceEquals(mFRU, GlbModelE.EMod.MassFlowRateUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(mFRU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Area thermal resistance units
            For Each aTRU As GlbUnitE.UnitE In GlbModelE.EMod.AreaThermResistUnits
                ' Area thermal resistance units are compared by identity against
                ' AreaThermResistUnit, like every other quantity.
                isCurrentUnit = False
                If ReferenceEquals(aTRU, GlbModelE.EMod.AreaThermResistUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(aTRU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Conductance Units
            For Each condU As GlbUnitE.UnitE In GlbModelE.EMod.ConductanceUnits
                isCurrentUnit = False
                If ReferenceEquals(condU, GlbModelE.EMod.ConductanceUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(condU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Mass Units
            For Each mU As GlbUnitE.UnitE In GlbModelE.EMod.MassUnits
                isCurrentUnit = False
                If ReferenceEquals(mU, GlbModelE.EMod.MassUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(mU, isCurrentUnit)
                units.Add(dUnits)
            Next

            'Volumetric Flow Rate Units
            For Each vFRU As GlbUnitE.UnitE In GlbModelE.EMod.VolumetricFlowRateUnits
                ' Volumetric flow rate is the last quantity written, so its entries close the
                ' units list. Reordering these loops changes the order of unit entries in the
                ' exported list.
                isCurrentUnit = False
                If ReferenceEquals(vFRU, GlbModelE.EMod.VolumetricFlowRateUnit) Then
                    isCurrentUnit = True
                End If
                dUnits = New DBUnit(vFRU, isCurrentUnit)
                units.Add(dUnits)
            Next

        End Sub

    End Class

End Module
