' Holds the model's serializable setting structures (run switches, solver settings, output flags,
' turbulence settings and time-interval records) and the routine that writes the solver input
' file. It also holds the helper that turns one model link into input-file link records.
' Create_Input_File builds a new clsInputE from the model and fills its node, source, link and
' boundary lists in a fixed order. It then writes each section through file number 2, after
' Input_OpenFiles, and closes that file at the end. sInputSection is updated before each step so
' that a failure names the section it came from. addInpLinksToList reads dicInpNodes, solid2Dinfo
' and eltGroups from the same clsInputE instance, so the node objects must exist before links are
' created.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbImportedGeom

Partial Module GlbModelE

    Partial Class EModel

        ''' <summary>
        ''' Global run switches for the model. Copy must be kept in step with this field list,
        ''' because it assigns each field by hand.
        ''' </summary>
        <Serializable()> Structure ModelVar
            Public SwCFD As Boolean
            Public swElect As Boolean
            Public swTurb As Boolean
            Public swRad As Boolean
            Public swTransient As Boolean
            Public Sw3D As Boolean
            Public SwFrozen As Boolean
            Public GravSW As Boolean
            Public SwMultiSys As Byte
            Public Voltage As Single
            Public Temp As Single
            Public grav_z As Single
            Public grav_y As Single
            Public grav_x As Single
            Public grav_mag As Single

            Public blnSplitAirSolid As Boolean

            Public SwPost As Integer
            Public FlgRst As Byte

            ''' <summary>
            ''' Returns True only when all three flags agree. For example, SwCFD = True with
            ''' SwFrozen = True gives False whatever blnSplitAirSolid holds.
            ''' </summary>
            Public Function IsGoingToSplitAirSolid() As Boolean
                If Me.SwCFD = True AndAlso Me.SwFrozen = False AndAlso blnSplitAirSolid = True Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Assigns all 18 fields from mvar one by one. A new field added to the structure is
            ''' not copied unless a line is added here too.
            ''' </summary>
            Public Sub Copy(ByVal mvar As ModelVar)
                SwCFD = mvar.SwCFD
                swElect = mvar.swElect
                swTurb = mvar.swTurb
                swRad = mvar.swRad
                swTransient = mvar.swTransient
                Sw3D = mvar.Sw3D
                SwFrozen = mvar.SwFrozen
                GravSW = mvar.GravSW
                SwMultiSys = mvar.SwMultiSys
                Voltage = mvar.Voltage
                Temp = mvar.Temp
                grav_z = mvar.grav_z
                grav_y = mvar.grav_y
                grav_x = mvar.grav_x
                grav_mag = mvar.grav_mag
                SwPost = mvar.SwPost
                FlgRst = mvar.FlgRst
                blnSplitAirSolid = mvar.blnSplitAirSolid
            End Sub

        End Structure

        ''' <summary>
        ''' Solver tolerances, iteration limits and relaxation factors. The two time-step properties
        ''' store nothing of their own; they are scaled views of Flow_Relaxation and
        ''' Thermal_Relaxation.
        ''' </summary>
        <Serializable()> Structure SolverVar
            Public Details As Boolean
            Public Graph As Boolean
            Public Convergence_Tolerance As Single
            Public Flow_Tolerance As Single
            Public Pressure_Tolerance As Single
            Public Velocity_Tolerance As Single
            Public Temperature_Tolerance As Single
            Public Max_Field_Solver As Integer
            Public Max_Flow_Iteration As Integer
            Public Max_Iteration As Integer
            Public Thermal_Relaxation As Double
            Public Flow_Relaxation As Double
            Public Const DEF_FLOW_RELAX As Double = 0.07
            Public Const DEF_THERMAL_RELAX As Double = 0.25
            ''' <summary>
            ''' The flow time step is Flow_Relaxation times 0.07, cut by another factor of ten when
            ''' the global model has any fan or velocity boundary condition. For example,
            ''' Flow_Relaxation = 1 reads as 0.07 with neither present and 0.007 with a fan.
            ''' </summary>
            Public Property Flow_Time_Step() As Double
                Get
                    ' Reads the global EMod instance, not a model passed in, so the result depends
                    ' on whichever model that global currently points to.
                    If GlbModelE.EMod.BCFans_List.Count = 0 AndAlso GlbModelE.EMod.BCVelocities_List.Count = 0 Then
                        Return Flow_Relaxation * DEF_FLOW_RELAX
                    Else
                        Return Flow_Relaxation * DEF_FLOW_RELAX * 0.1
                    End If
                End Get
                Set(ByVal System_TimeStep As Double)
                    ' This is the inverse of the getter. With a fan present, setting 0.007 stores
                    ' 0.007 * 10 / 0.07 = 1. A value set before fans or velocities are added reads
                    ' back ten times smaller afterwards, because the branch is chosen again on
                    ' each access.
                    If GlbModelE.EMod.BCFans_List.Count = 0 AndAlso GlbModelE.EMod.BCVelocities_List.Count = 0 Then
                        Flow_Relaxation = System_TimeStep / DEF_FLOW_RELAX
                    Else
                        Flow_Relaxation = System_TimeStep * 10 / DEF_FLOW_RELAX
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Time_Step is Thermal_Relaxation times 0.25 and the setter divides by 0.25. For
            ''' example, relaxation 2 reads as 0.5, and setting 0.5 stores 2.
            ''' </summary>
            Public Property Time_Step() As Double
                Get
                    Return Thermal_Relaxation * DEF_THERMAL_RELAX
                End Get
                Set(ByVal System_Thermal_Relaxation As Double)
                    Thermal_Relaxation = System_Thermal_Relaxation / DEF_THERMAL_RELAX
                End Set
            End Property
        End Structure

        ''' <summary>
        ''' Output selection flags. The Tr-prefixed flags form a second set alongside the plain
        ''' ones. lstOutPrmIvls is Nothing in a default instance because the structure has no
        ''' constructor.
        ''' </summary>
        <Serializable()> Structure OutputVar
            Public Temperature As Boolean
            Public Velocity As Boolean
            Public Pressure As Boolean
            Public Voltage As Boolean
            Public Conv_Error As Boolean
            Public Power As Boolean
            Public Current As Boolean
            Public K_Turb As Boolean
            Public Eps_Turb As Boolean
            Public Mu_Turb As Boolean
            Public TransError As Boolean
            Public MassSrc As Boolean
            Public TrTemperature As Boolean
            Public TrVelocity As Boolean
            Public TrPressure As Boolean
            Public TrVoltage As Boolean
            Public TrConv_Error As Boolean
            Public TrPower As Boolean
            Public TrCurrent As Boolean
            Public TrK_Turb As Boolean
            Public TrEps_Turb As Boolean
            Public TrMu_Turb As Boolean
            Public TrTransError As Boolean
            Public TrMassSrc As Boolean
            Public lstOutPrmIvls As List(Of OutPrmIvl)

            ''' <summary>
            ''' Builds a comma-separated list of the names of the enabled outputs. Only temperature,
            ''' velocity, pressure, power, voltage and current are considered. For example,
            ''' Temperature and Power set gives "Temperature, Power". With nothing set, the result
            ''' is an empty string.
            ''' </summary>
            Public Function strOutputVariablesOn() As String
                Dim str As String = ""
                If Me.Temperature = True Then str += "Temperature" + ", "
                If Me.Velocity = True Then str += "Velocity" + ", "
                If Me.Pressure = True Then str += "Pressure" + ", "
                If Me.Power = True Then str += "Power" + ", "
                ' Voltage and Current are listed only when the global model's electrical switch is
                ' on, even if their own flags are True.
                If EMod.ModelVars.swElect Then
                    If Me.Voltage = True Then str += "Voltage" + ", "
                    If Me.Current = True Then str += "Current" + ", "
                End If
                ' Each name was added with ", ", so whitespace is trimmed first to expose the
                ' trailing comma. Trimming the comma first would do nothing, because the last
                ' character is a space.
                str = str.TrimEnd()
                str = str.TrimEnd(CType(",", Char))
                Return str
            End Function

        End Structure

        ''' <summary>
        ''' One output-print interval from t1 to t2, with PrintDt as the print spacing.
        ''' </summary>
        <Serializable()> Structure OutPrmIvl
            Public t1 As Double
            Public t2 As Double
            Public PrintDt As Double
        End Structure

        ''' <summary>
        ''' One transient interval from t1 to t2, with a step count and a step size.
        ''' </summary>
        <Serializable()> Structure TransPrmIvl
            Public t1 As Double
            Public t2 As Double
            Public Steps As Integer
            Public Dt As Double
        End Structure

        ''' <summary>
        ''' Turbulence model constants, relaxations, error limits and inlet settings, held as plain
        ''' fields with no logic.
        ''' </summary>
        <Serializable()> Structure TurbulentVar
            Public Buoyancy As Boolean
            Public Inlet_Boundary As Boolean
            Public Viscosity_Ratio As Single
            Public Sigma_Epsilon As Single
            Public Sigma_K As Single
            Public Reynolds_Critical As Single
            Public P_and_Tl As Single
            Public Mu_T_Error As Single
            Public Kappa As Single
            Public K_Relax As Single
            Public K_Error As Single
            Public Amu As Single
            Public C1 As Single
            Public C2 As Single
            Public C3 As Single
            Public Cmu As Single
            Public E_Relax As Single
            Public Eps_Error As Single
            Public Inlet_Intensity As Single
            Public Inlet_Hydraulic_Diameter As Single
            Public Max_Iterations As Integer
            Public Type As Integer
        End Structure

        ''' <summary>
        ''' Writes the complete input file. The Inp_FileName is passed to the open step and to the
        ''' circuit and 2D element steps. briefcase only affects the ModelVars section. MultiSys
        ''' changes the pre-run check and geometry, and adds the MSDir section at the end.
        ''' </summary>
        Public Sub Create_Input_File(ByVal Inp_FileName As String, Optional ByVal briefcase As Boolean = False, Optional ByVal MultiSys As Boolean = False, Optional ByVal MSDir As String = "")
            ' Nothing changes this flag, so the 2D solids section is always written.
            Dim blnHasSecondGeoMeshed As Boolean = True 'Then use GeoNumber parameter
            ' Runs outside the Try, so any exception from it is not wrapped with a section name
            ' and does not reach the FileClose calls.
            Input_Evaluation_Check()
            Dim sInputSection As String = ""
            Try
                ' A new input builder is made on every call, so its lists start empty. It is
                ' cleared in Finally, so it exists only for the length of this call.
                inpInfo = New clsInputE(Me)

                ' do a check on the model wrt preparing the input files (e.g. leaf contains geo and hierarchy contains sol)
                sInputSection = "Pre-Run Model Check"
                Me.Input_Pre_Routine(MultiSys)

                sInputSection = "Creating Input File Objects"
                ' Nodes must come first. Link creation looks nodes up in dicInpNodes by model node
                ' name, and a missing name there throws.
                inpInfo.CreateInpNodes() 'create a list of nodes to which the links have to attack...used to preserve the identity of the nodes.
                inpInfo.CreateInpCurrents()
                inpInfo.CreateInpHeatFluxes()
                inpInfo.CreateInpLinks()
                inpInfo.CreateInpTemperatures()
                inpInfo.CreateInpVoltages()
                inpInfo.CreateInpConvections()
                inpInfo.CreateInpRadiations()
                inpInfo.CreateInpHeatedVolumes()
                inpInfo.CreateInpResistances()
                inpInfo.CreateInpVents()

                ' Runs after all object lists exist, because it works on links already created.
                inpInfo.SetLinksInActiveRegions()

                ' The following subroutine will add nodes to the various list
                ' of Nodes based on either e or t bit.
                inpInfo.AddNodesToLists()
                ' Follows AddNodesToLists, so it sees the node lists already split by type.
                inpInfo.ExcludeBadCurrVolts()

                sInputSection = "OpenFiles"
                ' The file is opened only after every input object is built. Errors in the steps
                ' above therefore happen before any output is written.
                Me.Input_OpenFiles(Inp_FileName)
                ' Begin Input File Printing
                sInputSection = "ModelVars"
                ' briefcase is used only by this section.
                Me.Input_ModelVars(briefcase)

                sInputSection = "Geometry"
                Me.Input_Geometry(MultiSys)

                If blnHasSecondGeoMeshed = True Then
                    sInputSection = "2D Solids"
                    Me.Input_Solid2D()
                End If

                sInputSection = "Vias"
                Me.Input_Vias()

                sInputSection = "Fluids"
                Me.Input_Fluids()

                sInputSection = "Materials"
                Me.Input_Materials()

                ' Separator lines are written straight to file number 2 between groups of
                ' sections. The layout depends on this exact order of calls.
                PrintLine(2, "%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%")

                sInputSection = "Convections"
                Me.Input_Convections()

                sInputSection = "Temps_Volts"
                Me.Input_Temps_Volts_4_4()

                sInputSection = "HeatFluxes_Currents"
                Me.Input_HeatFluxes_Currents_4_4()

                sInputSection = "Radiation_Ambient"
                Me.Input_Radiation_Ambient()

                sInputSection = "PointSources"
                Me.Input_PointSources_4_4()

                sInputSection = "HeatedVolumes"
                Me.Input_HeatedVolumes()

                sInputSection = "Radiation_Network"
                Me.Input_Radiation_Network()

                sInputSection = "Velocities"
                Me.Input_Velocities()

                sInputSection = "Heat Exchangers"
                Me.Input_HeatExchangers()

                sInputSection = "Flowbars"
                Me.Input_Flowbars()

                sInputSection = "ADFlo Feed"
                Me.Input_ADFlo_Feed()

                sInputSection = "Solid Resistance"
                Me.Input_Solid_Resistances()

                PrintLine(2, "%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%")

                sInputSection = "Mesh"
                Me.Input_Mesh()

                sInputSection = "Fans"
                Me.Input_Fans()

                sInputSection = "Resistances"
                Me.Input_Resistances()

                sInputSection = "Sensors"
                Me.Input_Sensors()

                sInputSection = "Functions"
                Me.Input_Functions()

                sInputSection = "Tables"
                Me.Input_Tables()
                ' Input File for voltage solution...

                PrintLine(2, "==========================================================")
                ' Voltage solution block: a step count and a maximum voltage, written under a
                ' fixed header. TmxVolt goes through the shared utility string conversion rather
                ' than default formatting.
                PrintLine(2, "<< Voltage Solution Parameters   >>")
                PrintLine(2)
                PrintLine(2, "Stp", SPC(2), "  Volt    ")
                PrintLine(2, "---", SPC(2), "----------")
                PrintLine(2, Me.IStpVolt, SPC(2), GlbUtilityE.Utility.CStrInvariant(Me.TmxVolt))
                PrintLine(2, "==========================================================")

                ' Thermoelectric device block, always written with a device count of 0.
                PrintLine(2, "<< Thermoelectric Devices   >>")
                PrintLine(2)
                PrintLine(2, "No of Devices")
                PrintLine(2, "-------------")
                PrintLine(2, 0)

                sInputSection = "Links"
                ' Electrical-link section, called with False.
                Me.Input_Links_Electrical_43(False)

                sInputSection = "Transient_Params"
                Me.Input_Transient_Params()

                PrintLine(2, "==========================================================")
                PrintLine(2, "<< Local CFD Freeze >>")
                ' The local-freeze block is always written with a count of 0.
                PrintLine(2, "0") 'ver 4.4 or higher doesn't allow lcf

                ' The turbulent block is written only when turbulence is on. It declares one
                ' region that spans the whole mesh, from index 1 to imax, jmax and kmax. For
                ' example, a 10 by 20 by 5 mesh gives 1 10 1 20 1 5.
                If Me.ModelVars.swTurb Then
                    'print turbulent region block
                    PrintLine(2, "==========================================================")
                    PrintLine(2, "<< Turbulent Region Definitions >>")
                    PrintLine(2, "1")
                    PrintLine(2, "1", SPC(2), Me.MeshProperties.imax, SPC(2), "1", SPC(2), Me.MeshProperties.jmax, SPC(2), "1", SPC(2), Me.MeshProperties.kmax)
                End If

                sInputSection = "R/C Nodes and Links"
                ' Thermal RC networks are written before electrical ones, under one section name.
                Me.Input_Thermal_RCNetworks_4_4()
                Me.Input_Electrical_RCNetworks_4_4()

                sInputSection = "Voltage Circuit Definition"
                ' Takes the input file name as well, unlike the sections written only through file
                ' number 2.
                Me.Input_Circuits(Inp_FileName)

                sInputSection = "2D Solids"
                ' The separate 2D element file is written only when 2D solids were collected while
                ' building the input objects.
                If Me.inpInfo.solid2Dinfo.lst2DSolids.Count > 0 Then
                    Me.Input_Solid2DElementFile(Inp_FileName)
                End If

                ' Written last, just before the end-of-file marker, and only for multi-system
                ' runs.
                If MultiSys = True Then Me.Input_MultiSys(MSDir)

                PrintLine(2, "==========================  End of File =================================")
                ' Closing here ends the normal path. The Catch closes the same file number on
                ' failure.
                FileClose(2)
            Catch ex As Exception
                ' Rethrows a plain Exception that carries the section name, the message and the
                ' stack trace as text. The original exception's type is not kept, and it is not
                ' attached as the inner exception.
                FileClose(2)
                Throw New Exception(sInputSection + " error creating input file. " + vbCrLf + ex.Message + vbCrLf + vbCrLf + ex.StackTrace)
            Finally
                ' Releases the builder on both success and failure, so no input objects remain
                ' between calls.
                inpInfo = Nothing
            End Try
        End Sub

    End Class ' EModel

    Partial Public Class clsInputE
        ''' <summary>
        ''' Model whose data is turned into input records. It is set once by the constructor.
        ''' </summary>
        Public mdl As EModel
        Public lstPointSources As New List(Of inpPointSource)
        Public lstTempVolts As New List(Of inpTempVolt)
        ''' <summary>
        ''' Each list with a 2D suffix holds the records meant for 2D solids, beside the list of the
        ''' same kind for regular regions.
        ''' </summary>
        Public lstTempVolts2D As New List(Of inpTempVolt)
        Public lstHeatFlux_Currents As New List(Of inpHeatFlux_Current)
        Public lstHeatFlux_Currents2D As New List(Of inpHeatFlux_Current)
        Public lstNodes As New List(Of inpNode)
        Public lstTNodes As New List(Of inpNode)
        Public lstENodes As New List(Of inpNode)
        ''' <summary>
        ''' Input nodes keyed by the model node's Name. Link creation reads it with the indexer, so
        ''' every node a link refers to must already be in it.
        ''' </summary>
        Public dicInpNodes As New Dictionary(Of String, inpNode)
        Public lstTLinks As New List(Of inpLink)
        Public lstELinks As New List(Of inpLink)
        Public nextNodeID As Integer = 1
        Public solid2Dinfo As New GlbSolid2D.Solid2dEltInfo
        Public lstRegsWithBCs As List(Of Integer)
        Public lstInpMaterials As New List(Of GlbMat.MaterialE)
        Public lstConvections As New List(Of inpConvection)
        Public lstConvections2D As New List(Of inpConvection)
        Public lstRadiations As New List(Of inpRadiation)
        Public lstRadiations2D As New List(Of inpRadiation)
        Public lstHeatedVolumes As New List(Of inpHeatedVolume)
        Public lstHeatedVolumes2D As New List(Of inpHeatedVolume)
        Public lstResistances As New List(Of inpResistancePlane)
        Public lstResistances2D As New List(Of inpResistancePlane)
        Public lstVents As New List(Of inpVent)
        Public lstVents2D As New List(Of inpVent)
        ''' <summary>
        ''' Element groups are numbered by their 1-based position in this list. Links store that
        ''' number in eltGrp1, so groups must never be removed or reordered once added.
        ''' </summary>
        Public eltGroups As New List(Of EltGroup)

        Public Sub New(ByVal mdl_ As EModel)
            mdl = mdl_
        End Sub

        ''' <summary>
        ''' Converts one model link into zero or more inpLink records, chosen by the kind of its
        ''' first region, and appends them to lstILinks. Surface, block and face kinds give one
        ''' record per item. On 2D geometry the record points to a new element group instead of
        ''' coordinates. A record is appended only when setLinkReg2Values accepts the second region.
        ''' </summary>
        Public Sub addInpLinksToList(ByVal lnk As GlbLink.Link, ByRef lstILinks As List(Of inpLink), ByVal lstInpNodes As List(Of inpNode))
            Select Case lnk.AppReg1
                Case GlbLink.LnkAR1Enum.Surface
                    For Each surf As GlbSurface.Surface In lnk.Surfaces1
                        Dim iLink As New inpLink(lnk, Me)
                        iLink.coef_NonSI = lnk.ThermCoef
                        iLink.ID1 = 0
                        ' 3D surfaces give a region record from the surface's corner coordinates.
                        ' 2D surfaces give a record tied to the surface's solid elements.
                        If surf.Block.direction2D = Direction2DEnum.ThreeD Then
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Region
                            ' Uses the global EMod here, whereas the block-surface case calls mdl.
                            iLink.Dir1 = EMod.getInpSurfDir(surf.GetGlobalDirection())
                            iLink.pt1X1 = surf.X1
                            iLink.pt1Y1 = surf.Y1
                            iLink.pt1Z1 = surf.Z1
                            iLink.pt1X2 = surf.X2
                            iLink.pt1Y2 = surf.Y2
                            iLink.pt1Z2 = surf.Z2
                            ' A record rejected by setLinkReg2Values is dropped from here without
                            ' any warning.
                            If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(iLink)
                            End If
                        Else
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Region
                            ' On 2D geometry the first direction is fixed at 1, rather than taken
                            ' from the surface.
                            iLink.Dir1 = 1
                            Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surf)
                            ' With no elements, only a warning is printed: no group is created and
                            ' no link is added for this surface.
                            If elts.Count = 0 Then
                                GlbDefinition.User.PrintWarn("Link Region 1 does not have any elements associated to it.")
                            Else
                                Dim grp As New EltGroup(elts, iLink.GetLinkThermElecType())
                                eltGroups.Add(grp)
                                ' The group's number is the list count right after Add. For
                                ' example, the first group added gets 1, and the third gets 3.
                                Dim grpNum As Integer = eltGroups.Count
                                iLink.eltGrp1 = grpNum
                                If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(iLink)
                                End If
                            End If
                        End If
                    Next

                Case GlbLink.LnkAR1Enum.XYZ
                    ' A point link gives exactly one record, placed at the link's global
                    ' first-point coordinates. The second corner is zeroed because a point has
                    ' only one location.
                    Dim iLink As New inpLink(lnk, Me)
                    iLink.coef_NonSI = lnk.ThermCoef
                    iLink.Type1 = inpLink.InpLinkTypeEnum.Point
                    iLink.ID1 = 0
                    iLink.Dir1 = 0
                    iLink.pt1X1 = lnk.GetGlbX1()
                    iLink.pt1Y1 = lnk.GetGlbY1()
                    iLink.pt1Z1 = lnk.GetGlbZ1()
                    iLink.pt1X2 = 0
                    iLink.pt1Y2 = 0
                    iLink.pt1Z2 = 0
                    If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                        lstILinks.Add(iLink)
                    End If

                Case GlbLink.LnkAR1Enum.Node
                    Dim iLink As New inpLink(lnk, Me)
                    iLink.coef_NonSI = lnk.ThermCoef
                    iLink.Type1 = inpLink.InpLinkTypeEnum.Node
                    ' The 1-based position of the node in the model's node list. If IndexOf
                    ' returns -1, this becomes 0.
                    iLink.ID1 = mdl.Nodes.IndexOf(lnk.Node1) + 1
                    ' The dictionary indexer throws if the node's name was not added when the
                    ' input nodes were created.
                    iLink.iNode1 = dicInpNodes(lnk.Node1.Name)
                    iLink.Dir1 = 0
                    iLink.pt1X1 = 0
                    iLink.pt1Y1 = 0
                    iLink.pt1Z1 = 0
                    iLink.pt1X2 = 0
                    iLink.pt1Y2 = 0
                    iLink.pt1Z2 = 0
                    If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                        lstILinks.Add(iLink)
                    End If

                ' One record per block. Both the 3D and 2D branches use direction 4; the 3D branch
                ' gives the block's full bounds.
                Case GlbLink.LnkAR1Enum.Block
                    For Each blk As GlbBlk.Block In lnk.Blocks1
                        Dim iLink As New inpLink(lnk, Me)
                        iLink.coef_NonSI = lnk.ThermCoef
                        iLink.ID1 = 0
                        If blk.direction2D = Direction2DEnum.ThreeD Then
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Region
                            iLink.Dir1 = 4
                            iLink.pt1X1 = blk.X1
                            iLink.pt1Y1 = blk.Y1
                            iLink.pt1Z1 = blk.Z1
                            iLink.pt1X2 = blk.X2
                            iLink.pt1Y2 = blk.Y2
                            iLink.pt1Z2 = blk.Z2
                            If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(iLink)
                            End If
                        Else
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Region
                            iLink.Dir1 = 4
                            ' On 2D blocks the record is tied to the block's solid elements
                            ' through a new element group. An empty element list skips the block
                            ' with a warning.
                            Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(blk)
                            If elts.Count = 0 Then
                                GlbDefinition.User.PrintWarn("Link Region 1 does not have any elements associated to it.")
                            Else
                                Dim grp As New EltGroup(elts, iLink.GetLinkThermElecType())
                                eltGroups.Add(grp)
                                Dim grpNum As Integer = eltGroups.Count
                                iLink.eltGrp1 = grpNum
                                If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(iLink)
                                End If
                            End If
                        End If
                    Next

                ' One point record per block, with direction 0. On 3D blocks,
                ' getBlockPointLocation is given the three first-point coordinates to set. On 2D
                ' blocks, the elements at the block centre form a new group.
                Case GlbLink.LnkAR1Enum.BlockCenters
                    For Each blk As GlbBlk.Block In lnk.Blocks1
                        Dim iLink As New inpLink(lnk, Me)
                        iLink.coef_NonSI = lnk.ThermCoef
                        iLink.ID1 = 0
                        iLink.Dir1 = 0
                        If blk.direction2D = Direction2DEnum.ThreeD Then
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Point
                            blk.getBlockPointLocation(blk, iLink.pt1X1, iLink.pt1Y1, iLink.pt1Z1)
                            ' Only the first point is meaningful for a point record, so the second
                            ' corner is zeroed.
                            iLink.pt1X2 = 0
                            iLink.pt1Y2 = 0
                            iLink.pt1Z2 = 0
                            If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(iLink)
                            End If
                        Else
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Point
                            Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlockCenter(blk)
                            If elts.Count = 0 Then
                                GlbDefinition.User.PrintWarn("Link Region 1 does not have any elements associated to it.")
                            Else
                                Dim grp As New EltGroup(elts, iLink.GetLinkThermElecType())
                                eltGroups.Add(grp)
                                Dim grpNum As Integer = eltGroups.Count
                                iLink.eltGrp1 = grpNum
                                If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(iLink)
                                End If
                            End If
                        End If
                    Next

                Case GlbLink.LnkAR1Enum.BlockSurfaces
                    For Each blk As GlbBlk.Block In lnk.Blocks1
                        ' Walks the block's six face slots, 1 through 6, so each block can add up
                        ' to six records, one per face.
                        For surfIdx As Integer = 1 To 6
                            Dim surf As GlbSurface.Surface = blk.BSurfaces_array(surfIdx)
                            Dim iLink As New inpLink(lnk, Me)
                            iLink.coef_NonSI = lnk.ThermCoef
                            iLink.ID1 = 0
                            If blk.direction2D = Direction2DEnum.ThreeD Then
                                iLink.Type1 = inpLink.InpLinkTypeEnum.Region
                                ' Direction comes from each face's global direction mapped through
                                ' the model, the same as for single surfaces.
                                iLink.Dir1 = mdl.getInpSurfDir(surf.GetGlobalDirection())
                                iLink.pt1X1 = surf.X1
                                iLink.pt1Y1 = surf.Y1
                                iLink.pt1Z1 = surf.Z1
                                iLink.pt1X2 = surf.X2
                                iLink.pt1Y2 = surf.Y2
                                iLink.pt1Z2 = surf.Z2
                                If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(iLink)
                                End If
                            Else
                                iLink.Type1 = inpLink.InpLinkTypeEnum.Region
                                ' 2D faces use direction 1 and an element group built from the
                                ' face's elements. Faces with no elements are skipped with a
                                ' warning.
                                iLink.Dir1 = 1
                                Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surf)
                                If elts.Count = 0 Then
                                    GlbDefinition.User.PrintWarn("Link Region 1 does not have any elements associated to it.")
                                Else
                                    Dim grp As New EltGroup(elts, iLink.GetLinkThermElecType())
                                    eltGroups.Add(grp)
                                    Dim grpNum As Integer = eltGroups.Count
                                    iLink.eltGrp1 = grpNum
                                    If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                        lstILinks.Add(iLink)
                                    End If
                                End If
                            End If
                        Next
                    Next

                ' One point record per surface, with direction 0. On 3D geometry the point comes
                ' from getSurfacePointLocation. On 2D geometry the elements at the surface centre
                ' form a new group, or the surface is skipped with a warning when there are none.
                Case GlbLink.LnkAR1Enum.SurfaceCenters
                    For Each surf As GlbSurface.Surface In lnk.Surfaces1
                        Dim iLink As New inpLink(lnk, Me)
                        iLink.coef_NonSI = lnk.ThermCoef
                        iLink.ID1 = 0
                        iLink.Dir1 = 0
                        If surf.Block.direction2D = Direction2DEnum.ThreeD Then
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Point
                            surf.getSurfacePointLocation(surf, iLink.pt1X1, iLink.pt1Y1, iLink.pt1Z1)
                            iLink.pt1X2 = 0
                            iLink.pt1Y2 = 0
                            iLink.pt1Z2 = 0
                            If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(iLink)
                            End If
                        Else
                            iLink.Type1 = inpLink.InpLinkTypeEnum.Point
                            Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurfaceCenter(surf)
                            If elts.Count = 0 Then
                                GlbDefinition.User.PrintWarn("Link Region 1 does not have any elements associated to it.")
                            Else
                                Dim grp As New EltGroup(elts, iLink.GetLinkThermElecType())
                                eltGroups.Add(grp)
                                Dim grpNum As Integer = eltGroups.Count
                                iLink.eltGrp1 = grpNum
                                If iLink.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(iLink)
                                End If
                            End If
                        End If
                    Next
            End Select
        End Sub
    End Class ' clsInputE

End Module
