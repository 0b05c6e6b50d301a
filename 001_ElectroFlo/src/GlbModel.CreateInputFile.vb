' Writes the solver's text input file for the current model, plus two companion files beside it,
' and declares the structures that hold model, solver, output and turbulence settings.
' Create_Input_File first builds a fresh clsInput snapshot in inpInfo. It then calls each section
' writer in a fixed order, and each writer appends to file number 2 through PrintLine. inpInfo is
' shared state that exists only during that call and is cleared in its Finally block, so
' Input_Solid2DElementFile and the other inpInfo readers work only inside it. Any failure is
' rethrown tagged with the name of the section being written.
#Region "Imports"

Imports System.IO
Imports System.Math
Imports ElectroFlo.CmHeader.BC
Imports ElectroFlo.GlbModel
Imports ElectroFlo.GlbGeom
Imports System.Text
#End Region ' Imports


Partial Module GlbModel

    Partial Public Class Model

        ' Sub-Models Structures

        'Geometry

        ' Menu Options

        'These variables are not used.  They are recorded in the input file

        'Use this information to write the input file
        ' This can only be used after it has been created using clsInput

#Region "Methods"

#Region "Inputs"

        ''' <summary>
        ''' Writes the Via/Lead Tool section: a count line, then one entry per written via, located
        ''' by two mesh indices across the via's axis. The count gives included Surface vias one
        ''' entry per point and every other included via one entry. For example, an included Surface
        ''' via with 3 points plus an XYZ via gives vilen 4.
        ''' </summary>
        Public Sub Input_Vias()

            Dim vi As GlbVia.Via

            Dim idx1 As Integer, idx2 As Integer
            Dim varX As Double, varY As Double, varZ As Double

            '   Number of Vias
            Dim vilen As Integer = 0
            For Each vi In CMod.Vias.Values
                If vi.InputInclude Then
                    If vi.AppReg1 = GlbVia.ViaAREnum.Surface Then vilen = vilen + vi.Points.Count
                    If vi.AppReg1 <> GlbVia.ViaAREnum.Surface Then vilen = vilen + 1
                End If
            Next



            PrintLine(2, "=================================================================")
            PrintLine(2, "<< Via/Lead Tool >>")
            PrintLine(2, "[IViaMx]", TAB(12), "[Max Sections]")
            ' The Max Sections column is always written as 1.
            PrintLine(2, vilen, TAB(17), 1)
            If vilen > 0 Then                     'Create shape entries for vias and leads
                For Each vi In CMod.Vias.Values

                    If vi.InputInclude Then
                        ' XYZ vias, and any via with at most one point, are written through
                        ' Input_Via. A Surface via with several points stops the whole input file.
                        If vi.AppReg1 = GlbVia.ViaAREnum.XYZ OrElse vi.Points.Count <= 1 Then
                            varX = 0.0 : varY = 0.0 : varZ = 0.0
                            vi.getXYZ(varX, varY, varZ)
                            ' The direction picks which two coordinates become indices. An X via
                            ' uses Y against x2fm/jmax and Z against x3fm/kmax. The coordinate
                            ' along the via's own axis is not used.
                            Select Case vi.dir
                                Case GlbVia.XYZDirEnum.X
                                    idx1 = User.getMeshIJKOfLocation(varY, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                                    idx2 = User.getMeshIJKOfLocation(varZ, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)
                                Case GlbVia.XYZDirEnum.Y
                                    idx1 = User.getMeshIJKOfLocation(varX, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                    idx2 = User.getMeshIJKOfLocation(varZ, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)
                                Case GlbVia.XYZDirEnum.Z
                                    idx1 = User.getMeshIJKOfLocation(varX, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                    idx2 = User.getMeshIJKOfLocation(varY, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                            End Select
                            Input_Via(vi, idx1, idx2)
                        ElseIf vi.AppReg1 = GlbVia.ViaAREnum.Surface Then
                            Throw New Exception("Vias for the Surfaces with multiple points are not implemented for Input File creation")
                        End If
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Writes the voltage circuit file. Its name comes from dropping the last three characters
        ''' of inpName and adding "msh", so "model.inp" becomes "model.msh". A name shorter than
        ''' three characters makes Substring throw. The file is created even when swElect is off,
        ''' and then it stays empty.
        ''' </summary>
        Public Sub Input_Circuits(ByVal inpName As String)
            Dim avgvoltage As Single
            Dim elereg As Integer
            Dim mshname As String
            Dim lines As List(Of Integer)
            Dim mshstream As FileStream
            mshname = inpName.Substring(0, inpName.Length - 3)
            mshname += "msh"
            ' FileMode.Create overwrites any existing .msh file of the same name.
            mshstream = New FileStream(mshname, FileMode.Create)
            Dim fileio As New StreamWriter(mshstream, System.Text.Encoding.ASCII)
            ' Try/Finally closes the writer and the stream even if reading frmCndPost throws, and
            ' the exception still reaches Create_Input_File's handler.
            Try

            If CMod.ModelVars.swElect = True Then
                fileio.WriteLine("<< Voltage Circuit Definition >>")
                fileio.WriteLine("No of Circuits")
                fileio.WriteLine("--------------")
                ' The circuit count comes before the voltage lines so a reader knows how many of
                ' them follow.
                fileio.WriteLine(GlbFormDeclaration.frmCndPost.CndRegAvgVolt.Count)
                fileio.WriteLine("Average Voltages")
                For Each avgvoltage In GlbFormDeclaration.frmCndPost.CndRegAvgVolt
                    fileio.WriteLine(avgvoltage)
                Next
                fileio.WriteLine("<< Mesh Element Cond. Regions >>")
                ' Each integer from getCondGrpMeshMatLines is written on its own line, in list
                ' order.
                lines = GlbFormDeclaration.frmCndPost.getCondGrpMeshMatLines()
                For Each elereg In lines
                    fileio.WriteLine(elereg)
                Next
            End If
            fileio.Flush()
            Finally
                fileio.Close()
                mshstream.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Writes the .elm file, named like the .msh file, in three sections: element table,
        ''' connection lists, element groups. It returns before creating any file when there are no
        ''' 2D solids. Element order follows inpInfo.solid2Dinfo.Sol2dsElts.
        ''' </summary>
        Public Sub Input_Solid2DElementFile(ByVal inpName As String)
            If inpInfo.solid2Dinfo.lst2DSolids.Count <= 0 Then Return

            Dim connectCount As Integer
            Dim inpFileName As String = inpName.Substring(0, inpName.Length - 3)
            inpFileName += "elm"
            Dim elmstream As New FileStream(inpFileName, FileMode.Create)
            Dim fileio As New StreamWriter(elmstream, System.Text.Encoding.ASCII)

            fileio.WriteLine("<2DElement Definition File>")

            fileio.WriteLine("<< ELM Parameters >>")
            fileio.WriteLine("2DElmMax")
            fileio.WriteLine(inpInfo.solid2Dinfo.Sol2dsElts.Count)
            fileio.WriteLine("EID" & vbTab & "SID" & vbTab & "I" & vbTab & "J" & vbTab & "K    CndGrp")

            For k As Integer = 0 To inpInfo.solid2Dinfo.Sol2dsElts.Count - 1
                Dim elt As Solid2dElt = inpInfo.solid2Dinfo.Sol2dsElts(k)
                Dim cndgrp As Integer = elt.cndGrp

                ' Maps the element's conduction group through GrpAssocs, then to its 1-based
                ' position in RegsWithBCs. For example, GrpAssocs(3)=7 with RegsWithBCs {2,7}
                ' writes 2. Regions without BCs, or listed in RegErrs, become 0. Group 0 stays 0.
                ' If frmCndPost is Nothing, the raw value is written.
                If cndgrp <> 0 AndAlso Not GlbFormDeclaration.frmCndPost Is Nothing Then
                    cndgrp = GlbFormDeclaration.frmCndPost.GrpAssocs(CInt(cndgrp))
                    If GlbFormDeclaration.frmCndPost.RegsWithBCs.Contains(cndgrp) AndAlso _
                        Not GlbFormDeclaration.frmCndPost.RegErrs.Contains(cndgrp) Then
                        Dim i1 As Integer = GlbFormDeclaration.frmCndPost.RegsWithBCs.IndexOf(cndgrp) + 1
                        cndgrp = i1
                    Else
                        cndgrp = 0
                    End If
                End If
                fileio.WriteLine(elt.eltID & vbTab & elt.sol2dID & vbTab & elt.i & vbTab & elt.j & vbTab & elt.k & vbTab & cndgrp)
            Next
            ' The total is summed in a separate pass because the header with the total must come
            ' before the per-element lists.
            connectCount = 0
            For Each elt As Solid2dElt In inpInfo.solid2Dinfo.Sol2dsElts
                connectCount += elt.lstConnections.Count
            Next
            fileio.WriteLine("<< ELM Connection >>")
            fileio.WriteLine("Total Connections")
            fileio.WriteLine(connectCount)
            fileio.WriteLine("ElmID" & vbTab & "#Connections")
            ' Each element gets a line with its ID and connection count, followed by one connected
            ' element ID per line.
            For i As Integer = 0 To inpInfo.solid2Dinfo.Sol2dsElts.Count - 1
                Dim elt As Solid2dElt = inpInfo.solid2Dinfo.Sol2dsElts(i)
                fileio.WriteLine(elt.eltID & vbTab & elt.lstConnections.Count)
                For j As Integer = 0 To elt.lstConnections.Count - 1
                    Dim conelt As Solid2dElt = elt.lstConnections(j)
                    fileio.WriteLine(conelt.eltID)
                Next
            Next
            fileio.WriteLine("<< ELM Groups >>")
            fileio.WriteLine("Total Groups    Total Elements")
            ' Groups are numbered by list position starting at 1. The header carries both the
            ' group count and the total element count across all groups.
            Dim eltcount As Integer = 0
            For Each grp As List(Of Solid2dElt) In inpInfo.eltGroups
                eltcount += grp.Count
            Next
            fileio.WriteLine(inpInfo.eltGroups.Count & vbTab & eltcount)
            fileio.WriteLine("GroupID   #Elements   ElementIDs(next lines)")
            For i As Integer = 0 To inpInfo.eltGroups.Count - 1
                Dim lst As List(Of Solid2dElt) = inpInfo.eltGroups(i)
                Dim grpid As Integer = i + 1
                fileio.WriteLine(grpid & vbTab & lst.Count)
                For j As Integer = 0 To lst.Count - 1
                    Dim elt As Solid2dElt = lst(j)
                    fileio.WriteLine(elt.eltID)
                Next
            Next

            fileio.Flush()
            fileio.Close()
            elmstream.Close()
        End Sub

        ''' <summary>
        ''' Applies only to non-commercial licences, and it needs a mesh on the current model. The
        ''' size checked is the product of imax, jmax and kmax each summed over all GlbModels, not a
        ''' sum of per-model products. Two 10x10x10 models give 20*20*20 = 8000. Permissions other
        ''' than the two evaluation levels pass without a size limit.
        ''' </summary>
        Public Sub Input_Evaluation_Check()

            ' If the license has evaluation parameters and one parameter is exceeded, do not run
            If license_Permission <> Permission.Commercial Then

                If CMod.MeshProperties.imax = 0 Then
                    Throw New Exception("Please create mesh before creating input file")
                End If

                Dim imax As Integer = 0
                Dim jmax As Integer = 0
                Dim kmax As Integer = 0
                Dim j As Integer
                Dim eltcount As Long
                For j = 0 To GlbModels.Count - 1
                    imax = imax + GlbModels(j).MeshProperties.imax
                    jmax = jmax + GlbModels(j).MeshProperties.jmax
                    kmax = kmax + GlbModels(j).MeshProperties.kmax
                Next
                eltcount = imax * kmax
                eltcount = eltcount * jmax
                If license_Permission = Permission.Evaluation100k Then
                    If eltcount > 100000 Then
                        Throw New Exception("Your mesh has exceeded the 100,000 element evaluation limit. Please contact Contoso Thermal.")
                    End If
                ElseIf license_Permission = Permission.Evaluation250k Then
                    If eltcount > 250000 Then
                        Throw New Exception("Your mesh has exceeded the 250,000 element evaluation limit. Please contact Contoso Thermal.")
                    End If
                End If
            End If

        End Sub


        ''' <summary>
        ''' Runs the licence check outside the Try, so its exception is not tagged with a section
        ''' name. Then it builds clsInput and writes every section to file number 2 in a fixed order
        ''' that this method also closes. The .msh and .elm files, and the MultiSys output, follow
        ''' before the end marker. MultiSys and MSDir are only passed on to the pre-routine,
        ''' geometry and MultiSys writers.
        ''' </summary>
        Public Sub Create_Input_File(ByVal Inp_FileName As String, Optional ByVal briefcase As Boolean = False, Optional ByVal MultiSys As Boolean = False, Optional ByVal MSDir As String = "")
            Dim Heat As Boolean = True
            Input_Evaluation_Check()
            Dim Current_Block As String = ""
            Try
                ' A new clsInput is built on each call. The Finally block below releases it, so
                ' section writers never see data from an earlier run.
                inpInfo = New clsInput(Me)

                Current_Block = "Pre_Routine"
                Input_Pre_Routine(MultiSys)

                'inpInformation
                inpInfo.CreateInpNodes()
                ' All Create calls and the post-passes after them run before any file is opened,
                ' so the input data is complete before writing starts.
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
                inpInfo.SetLinksInActiveRegions()
                inpInfo.AddNodesToLists()
                inpInfo.ExcludeBadCurrVolts()

                ' Current_Block is set before each step so the handler can name the section that
                ' failed.
                Current_Block = "OpenFiles"
                Input_OpenFiles(Inp_FileName)

                Current_Block = "ModelVars"
                Input_ModelVars(briefcase)

                Current_Block = "Geometry"
                Input_Geometry(MultiSys)

                ' Heat is set True above and never changed, so this section always runs.
                If Heat = True Then
                    Current_Block = "2D Solids"
                    Input_Solid2D()
                End If

                Current_Block = "Vias"
                Input_Vias()

                Current_Block = "Fluids"
                Input_Fluids()

                Current_Block = "Materials"
                Input_Materials()

                ' These separator lines bracket the boundary-condition sections that sit between
                ' them.
                PrintLine(2, "%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%")
                Current_Block = "Convections"
                Input_Convections()
                Current_Block = "Temps_Volts"
                Input_Temps_Volts_4_4()

                Current_Block = "HeatFluxes_Currents"
                Input_HeatFluxes_Currents_4_4()

                Current_Block = "Radiation_Ambient"
                Input_Radiation_Ambient()

                Current_Block = "PointSources"
                Input_PointSources_4_4()

                Current_Block = "HeatedVolumes"
                Input_HeatedVolumes()

                Current_Block = "Radiation_Network"
                Input_Radiation_Network()

                Current_Block = "Velocities"
                Input_Velocities()

                Current_Block = "Heat Exchangers"
                Input_HeatExchangers()

                Current_Block = "Flowbars"
                Input_Flowbars()

                Current_Block = "ADFlo Feed"
                Input_ADFlo_Feed()

                Current_Block = "Solid Resistance"
                Input_Solid_Resistances()

                PrintLine(2, "%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%")

                Current_Block = "Mesh"
                Input_Mesh()

                Current_Block = "Fans"
                Input_Fans()

                Current_Block = "Resistances"
                Input_Resistances()

                Current_Block = "Sensors"
                Input_Sensors()

                Current_Block = "Functions"
                Input_Functions()

                Current_Block = "Tables"
                Input_Tables()

                PrintLine(2, "==========================================================")
                PrintLine(2, "<< Voltage Solution Parameters   >>")
                PrintLine(2)
                PrintLine(2, "Stp", SPC(2), "  Volt    ")
                PrintLine(2, "---", SPC(2), "----------")
                ' The voltage solution line holds IStpVolt and TmxVolt under the Stp and Volt
                ' headers.
                PrintLine(2, IStpVolt, SPC(2), TmxVolt)

                PrintLine(2, "==========================================================")
                PrintLine(2, "<< Thermoelectric Devices   >>")
                PrintLine(2)
                PrintLine(2, "No of Devices")
                PrintLine(2, "-------------")
                ' The thermoelectric device count is always written as 0, with no device lines
                ' after it.
                PrintLine(2, 0)

                Current_Block = "Links"
                Input_Links_Electrical_43(False)

                Current_Block = "Transient_Params"
                Input_Transient_Params()

                PrintLine(2, "==========================================================")
                PrintLine(2, "<< Local CFD Freeze >>")
                ' The Local CFD Freeze section always holds 0.
                PrintLine(2, "0")
                ' With turbulence on, exactly one turbulent region is written, spanning this
                ' model's whole mesh from 1 to imax, jmax and kmax.
                If ModelVars.swTurb Then
                    PrintLine(2, "==========================================================")
                    PrintLine(2, "<< Turbulent Region Definitions >>")
                    PrintLine(2, "1")
                    PrintLine(2, "1", SPC(2), MeshProperties.imax, SPC(2), _
                        "1", SPC(2), MeshProperties.jmax, SPC(2), _
                        "1", SPC(2), MeshProperties.kmax)
                End If
                Current_Block = "R/C Nodes and Links"
                Input_Thermal_RCNetworks_4_4()
                Input_Electrical_RCNetworks_4_4()
                Current_Block = "Voltage Circuit Definition"
                ' This call always creates the .msh file, even when the electrical switch is off.
                Input_Circuits(Inp_FileName)

                Current_Block = "2D Solids"
                If inpInfo.solid2Dinfo.lst2DSolids.Count > 0 Then
                    Input_Solid2DElementFile(Inp_FileName)
                End If

                If MultiSys Then
                    Input_MultiSys(MSDir)
                End If

                PrintLine(2, "==========================  End of File =================================")
                ' FileClose is called here on success and again in the handler, so file 2 is
                ' closed on both paths.
                FileClose(2)
            Catch ex As Exception
                FileClose(2)
                ' The new message joins the section name, the original message and the original
                ' stack trace as text. The original exception is not attached as InnerException.
                Throw New Exception(Current_Block & " error creating input file. " & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
            Finally
                'dispose of inp information
                inpInfo = Nothing
            End Try

        End Sub

#End Region ' Inputs

#End Region 'Methods

#Region "Structures"

        ''' <summary>
        ''' Holds the model-wide switches and scalar settings that the input writers read, for
        ''' example swElect and swTurb.
        ''' </summary>
        <Serializable()> Public Structure ModelVar
            Dim SwCFD As Boolean
            Dim swElect As Boolean
            Dim swTurb As Boolean
            Dim swRad As Boolean
            Dim swTransient As Boolean
            Dim Sw3D As Boolean
            Dim SwFrozen As Boolean
            Dim GravSW As Boolean
            Dim SwMultiSys As Byte  ' 0=Off 1=UPIC Reduction 4=SFlo Reduction 
            Dim Voltage As Single
            Dim Temp As Single
            Dim grav_z As Single
            Dim grav_y As Single
            Dim grav_x As Single
            Dim grav_mag As Single
            Dim blnSplitAirSolid As Boolean
            Dim SwPost As Integer
            Dim FlgRst As Byte

            ''' <summary>
            ''' True only when CFD is on, the flow is not frozen, and blnSplitAirSolid is set.
            ''' </summary>
            Public Function IsGoingToSplitAirSolid() As Boolean
                If SwCFD = True AndAlso SwFrozen = False AndAlso blnSplitAirSolid = True Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Copies each field one by one. A field added to ModelVar must be added here too, or
            ''' Copy drops it.
            ''' </summary>
            Public Sub Copy(ByVal mvar As ModelVar)
                Me.SwCFD = mvar.SwCFD
                Me.swElect = mvar.swElect
                Me.swTurb = mvar.swTurb
                Me.swRad = mvar.swRad
                Me.swTransient = mvar.swTransient
                Me.Sw3D = mvar.Sw3D
                Me.SwFrozen = mvar.SwFrozen
                Me.GravSW = mvar.GravSW
                Me.SwMultiSys = mvar.SwMultiSys
                Me.Voltage = mvar.Voltage
                Me.Temp = mvar.Temp
                Me.grav_z = mvar.grav_z
                Me.grav_y = mvar.grav_y
                Me.grav_x = mvar.grav_x
                Me.grav_mag = mvar.grav_mag
                Me.SwPost = mvar.SwPost
                Me.FlgRst = mvar.FlgRst
                Me.blnSplitAirSolid = mvar.blnSplitAirSolid
            End Sub

        End Structure

        ''' <summary>
        ''' The relaxation fields store multiples of the default constants below. The two time-step
        ''' properties convert between those multiples and absolute steps.
        ''' </summary>
        <Serializable()> Public Structure SolverVar
            Dim Details As Boolean          'Solver Details 
            Dim Graph As Boolean            'Solver Graphs 
            Dim Convergence_Tolerance As Single
            Dim Flow_Tolerance As Single
            Dim Pressure_Tolerance As Single
            Dim Velocity_Tolerance As Single
            Dim Temperature_Tolerance As Single
            Dim Max_Field_Solver As Integer
            Dim Max_Flow_Iteration As Integer
            Dim Max_Iteration As Integer
            Dim Thermal_Relaxation As Double ' Real Number Multiple of Default Thermal_Relaxation or time step
            Dim Flow_Relaxation As Double ' Real Number Multiple of Default Flow_Relaxation or time step 
            Const DEF_FLOW_RELAX = 0.07
            Const DEF_THERMAL_RELAX = 0.25

            Public Property Flow_Time_Step() As Double
                Get
                    ' For example, Flow_Relaxation 2 reads as 2 * 0.07 = 0.14, and setting 0.035
                    ' stores 0.5.
                    Return Flow_Relaxation * DEF_FLOW_RELAX
                End Get
                Set(ByVal value As Double)
                    Flow_Relaxation = value / DEF_FLOW_RELAX
                End Set
            End Property

            Public Property Time_Step() As Double
                Get
                    ' For example, Thermal_Relaxation 1 reads as 0.25, and setting 0.5 stores 2.
                    Return Thermal_Relaxation * DEF_THERMAL_RELAX
                End Get
                Set(ByVal value As Double)
                    Thermal_Relaxation = value / DEF_THERMAL_RELAX
                End Set
            End Property
        End Structure

        ''' <summary>
        ''' Flags for which fields are output, with the Tr-prefixed set for transient output.
        ''' </summary>
        <Serializable()> Structure OutputVar
            Dim Temperature As Boolean
            Dim Velocity As Boolean
            Dim Pressure As Boolean
            Dim Voltage As Boolean
            Dim Conv_Error As Boolean
            Dim Power As Boolean
            Dim Current As Boolean
            Dim K_Turb As Boolean
            Dim Eps_Turb As Boolean
            Dim Mu_Turb As Boolean
            Dim TransError As Boolean
            Dim MassSrc As Boolean
            Dim TrTemperature As Boolean
            Dim TrVelocity As Boolean
            Dim TrPressure As Boolean
            Dim TrVoltage As Boolean
            Dim TrConv_Error As Boolean
            Dim TrPower As Boolean
            Dim TrCurrent As Boolean
            Dim TrK_Turb As Boolean
            Dim TrEps_Turb As Boolean
            Dim TrMu_Turb As Boolean
            Dim TrTransError As Boolean
            Dim TrMassSrc As Boolean
            ''' <summary>
            ''' As a reference-type field of a structure, this list is Nothing until assigned.
            ''' </summary>
            Dim lstOutPrmIvls As List(Of OutPrmIvl)

            ''' <summary>
            ''' Builds a comma-separated list from six of the flags only. Voltage and Current are
            ''' included only when CMod.ModelVars.swElect is on. With Temperature and Power on,
            ''' "Temperature, Power, " is trimmed to "Temperature, Power". With no flag on, the
            ''' result is an empty string.
            ''' </summary>
            Public Function strOutputVariablesOn() As String
                Dim s As String = ""

                If Temperature Then s += "Temperature, "
                If Velocity Then s += "Velocity, "
                If Pressure Then s += "Pressure, "
                If Power Then s += "Power, "
                If CMod.ModelVars.swElect = True Then
                    If Voltage Then s += "Voltage, "
                    If Current Then s += "Current, "
                End If

                s = s.TrimEnd()
                s = s.TrimEnd(","c)

                Return s
            End Function
        End Structure

        ''' <summary>
        ''' One output interval from t1 to t2 with its PrintDt value. OutputVar.lstOutPrmIvls
        ''' collects these.
        ''' </summary>
        <Serializable()> Structure OutPrmIvl
            Dim t1 As Double
            Dim t2 As Double
            Dim PrintDt As Double
        End Structure

        ''' <summary>
        ''' One transient interval from t1 to t2 with its Steps count and Dt value.
        ''' </summary>
        <Serializable()> Structure TransPrmIvl
            Dim t1 As Double
            Dim t2 As Double
            Dim Steps As Integer
            Dim Dt As Double
        End Structure

        ''' <summary>
        ''' Holds the turbulence model options and constants, with the switches written as comments
        ''' beside them.
        ''' </summary>
        <Serializable()> Structure TurbulentVar
            Dim Buoyancy As Boolean     ' Buoyancy Effects
            Dim Inlet_Boundary As Boolean   'Inlet Boundary Defined 
            Dim Viscosity_Ratio As Single
            Dim Sigma_Epsilon As Single
            Dim Sigma_K As Single
            Dim Reynolds_Critical As Single
            Dim P_and_Tl As Single
            Dim Mu_T_Error As Single
            Dim Kappa As Single
            Dim K_Relax As Single
            Dim K_Error As Single
            Dim Amu As Single
            Dim C1 As Single
            Dim C2 As Single
            Dim C3 As Single
            Dim Cmu As Single
            Dim E_Relax As Single
            Dim Eps_Error As Single
            Dim Inlet_Intensity As Single
            Dim Inlet_Hydraulic_Diameter As Single
            Dim Max_Iterations As Integer
            Dim Type As Integer
        End Structure

#End Region ' Structures

    End Class

    Partial Public Class clsInput

        ''' <summary>
        ''' Each list is filled once by the clsInput builders that Create_Input_File calls, then
        ''' read by the section writers. The 2D variants keep 2D-solid items apart from the 3D ones.
        ''' </summary>
        Public lstPointSources As New List(Of inpPointSource)
        Public lstTempVolts As New List(Of inpTempVolt)
        Public lstTempVolts2D As New List(Of inpTempVolt)
        Public lstHeatFlux_Currents As New List(Of inpHeatFlux_Current)
        Public lstHeatFlux_Currents2D As New List(Of inpHeatFlux_Current)
        Public lstNodes As New List(Of inpNode)
        Public lstTNodes As New List(Of inpNode)
        Public lstENodes As New List(Of inpNode)
        ''' <summary>
        ''' Looks up built nodes by a string key.
        ''' </summary>
        Public dicInpNodes As New Dictionary(Of String, inpNode)
        Public lstTLinks As New List(Of inpLink)
        Public lstELinks As New List(Of inpLink)

        ''' <summary>
        ''' Node IDs are handed out from 1 upward.
        ''' </summary>
        Public nextNodeID As Integer = 1
        Public solid2Dinfo As New Solid2dEltInfo()
        ''' <summary>
        ''' Unlike its neighbours, this list starts as Nothing until something assigns it.
        ''' </summary>
        Public lstRegsWithBCs As List(Of Integer)
        Public lstInpMaterials As New List(Of Material)

        ' These lists are used for writing the input file.
        ' They use the regions for primary locations.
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
        ''' Each inner list is one element group. Input_Solid2DElementFile numbers the groups from 1
        ''' in this order.
        ''' </summary>
        Public eltGroups As New List(Of List(Of Solid2dElt))


        ''' <summary>
        ''' Keeps the owning model in mdl. Create_Input_File passes itself here.
        ''' </summary>
        Public Sub New(ByVal mdl_ As Model)
            Me.mdl = mdl_
        End Sub
    End Class

End Module
