Public Class formWizard
    ''' <summary>
    ''' Ordered list of the steps. NextSteps and BackSteps are offsets into this list, so adding or
    ''' reordering a CreateWizStep call shifts every jump that crosses that position.
    ''' </summary>
    Public wizSteps As List(Of WizardStep) = New List(Of WizardStep)
    Public lastWizStep_ As WizardStep
    Public nextWizStep_ As WizardStep
    ''' <summary>
    ''' Step now on screen. nextWizStep and lastWizStep are computed from its index and offsets, so
    ''' it has to be an element of wizSteps.
    ''' </summary>
    Public currentWizStep As WizardStep

#Region "Create The Wizard Steps"
    ''' <summary>
    ''' Builds the 25 steps in order, from index 0 (Model) to 24 (Results). Each block sets the same
    ''' locals and appends one step. Offsets above 1 skip the steps in between on the default route.
    ''' </summary>
    Public Sub InitializeWizard()
        Dim nextSteps As Integer = 1
        Dim backSteps As Integer = 1
        ' Enables Next early when a model is already loaded. LoadWizardStep sets it again when the
        ' first step is shown.
        If EMod IsNot Nothing Then
            frmWizard.NextButton.Enabled = True
        End If

        ' Shared instruction text, reused as the description of every step where
        ' boundary-condition targets are picked.
        Dim mSelectS2D As String = "Click the 2D or 3D screen location of the surface(s) or block(s) that you would like to associate the BC value to. hold down shift while left clicking to select multiple surface(s)/block(s). Make sure the 3D window is set to selection mode in order to select."
        Dim name As String, stepTitle As String, Question As String, Desc As String, nod As TreeNode, ctrl As UserControl

        'Model
        name = "Model"
        stepTitle = "Open / New File"
        Question = "Please Click to Open or create a New model and then click Next"
        Desc = "Open: Open an existing EFlo database" & vbNewLine & vbNewLine & "New: Create a new EFlo database with the preset defaults and save it to the file location"
        nod = frmWizard.TreeView1.Nodes("ModelNode")
        ctrl = New wizModel
        nextSteps = 1
        ' A BackSteps of 0 marks the first step. LoadWizardStep disables Back, and BackStep does
        ' not move because an offset of 0 resolves to the current step.
        backSteps = 0
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)
        ' The first step has to be current before anything reads nextWizStep or lastWizStep.
        currentWizStep = wizSteps(0)

        'Unit
        name = "Unit"
        stepTitle = "Length Units"
        Question = "What units would you like to use for your geometry?"
        Desc = "Choose the appropriate length unit. This will be used for all geometric dimensions."
        nod = frmWizard.TreeView1.Nodes("ModelNode").Nodes("UnitNode")
        ctrl = New wizUnit
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Transient
        name = "Transient"
        stepTitle = "Time Dependent Or Time Independent"
        Question = "Would you like your model to depend on time (Transient) or to be independent of time (Steady State)?"
        Desc = "Switch to Transient if you are interested in results as a function of time. If properties or Boundary Conditions are time variant, you may have to run a transient analyisis"
        nod = frmWizard.TreeView1.Nodes("ModelNode").Nodes("TransNode")
        ctrl = New wizTwoChoices("Steady State", "Transient", "Transient")
        ' Transient is index 2, and 2 + 2 = 4 lands on InitTemp, so Next skips Turbulent at index
        ' 3.
        nextSteps = 2
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Turbulent
        name = "Turbulent"
        stepTitle = "Flow Classification"
        Question = "Select Flow regime."
        Desc = "If the flow is deemed to be turbulent please select turbulent. Electroflo will use standard K-E model for turbulence. In many small length scale models laminar option can be a good assumption"
        nod = frmWizard.TreeView1.Nodes("ModelNode").Nodes("TurbNode")
        ctrl = New wizTwoChoices("Laminar", "Turbulent", "Turbulent")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Initial Temperature
        name = "InitTemp"
        stepTitle = "Initial/Reference Temperature"
        Question = "What's the initial/Reference temperature of the model?"
        Desc = "The initial temperature is the actual temperature at time = 0 for transient models and is just an initial guess for the steady state models"
        nod = frmWizard.TreeView1.Nodes("ModelNode").Nodes("InitTempNode")
        ctrl = New wizInitTemp
        nextSteps = 1
        ' InitTemp at index 4 goes back 2 to Transient at index 2. Back therefore skips Turbulent
        ' even when the user came through it.
        backSteps = 2
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Gravity
        name = "Gravity"
        stepTitle = "Gravity Direction"
        Question = "Which direction is gravity?"
        Desc = "If you are running natural/free convection CFD you nned to specify the direction of the gravity vector"
        nod = frmWizard.TreeView1.Nodes("ModelNode").Nodes("GravNode")
        ctrl = New wizGravity
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Include Electrical
        name = "IncElec"
        stepTitle = "Include Electrical Effects"
        Question = "Include Electrical Effects in the Model?"
        Desc = "Choose YES if you want electric voltage and current and subsequent joulean heating effects to be included in the model"
        nod = frmWizard.TreeView1.Nodes("ModelNode").Nodes("IncElecNode")
        ctrl = New wizTwoChoices("No, Don't Include Electrical Effects", "Yes, Include Electrical Effects", "IncElec")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Include Radiation
        name = "IncRad"
        stepTitle = "Include Radiation"
        Question = "Include Radiation in the Model?"
        Desc = "Radiation mode of heat transfer can be significant at elevated temperatures as well as in natural convection flow fields"
        nod = frmWizard.TreeView1.Nodes("ModelNode").Nodes("IncRadNode")
        ctrl = New wizTwoChoices("No, Don't Include Radiation", "Yes, Include Radiation", "IncRad")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Geometry
        name = "Geom"
        stepTitle = "Geometry"
        Question = "Would you like to import geometry or create geometry manually?"
        Desc = "Import: EFlo supports IDF and CAD Step files" & vbNewLine & "Manual: Create blocks manually using the Geometry form" & vbNewLine & "Note: Geometry must be created before continuing the model process"
        nod = frmWizard.TreeView1.Nodes("GeometryNode")
        ctrl = New wizGeom
        ' Geom is index 8, and 8 + 2 = 10 lands on CFD, skipping GeomImport at 9. GeomImport's own
        ' Next of 1 also reaches CFD. CFD's BackSteps of 2 always returns to Geom.
        nextSteps = 2
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Geometry import
        name = "GeomImport"
        stepTitle = "Geometry Import"
        Question = "Select the type of file you would like to import and then find the file"
        Desc = "EFlo supports IDF and CAD Step files. Please contact support with other geometry import needs" & vbNewLine & vbNewLine & "Click 'Back' if you would like to create geometry manually"
        nod = frmWizard.TreeView1.Nodes("GeometryNode").Nodes("FileNode")
        ctrl = New wizGeomImport
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'CFD
        name = "CFD"
        stepTitle = "CFD"
        Question = "Select whether you would like to include CFD in the model"
        Desc = "If you want the flow field to be calculated in any part of your model,select Yes,CFD. If you want to introduce effects of flow filed through a convection boundary condition choose No,Non-CFD"
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("NonCFDNode")
        ctrl = New wizCFD
        ' CFD is index 10, and 10 + 2 = 12 lands on Convection, skipping ConvReg at 11. ConvReg's
        ' Next of 1 also reaches Convection, and Convection's BackSteps of 2 returns to CFD.
        nextSteps = 2
        backSteps = 2
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Convection Region
        name = "ConvReg"
        stepTitle = "Convection Region"
        Question = "Select the region(s) you would like to create convection in (if at all)"
        Desc = ""
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("NonCFDNode").Nodes("CnvRegNode")
        ctrl = New wizCnvReg
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Convection
        name = "Convection"
        stepTitle = "Convection"
        Question = "Create any necessary convections"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("CnvNode")
        ctrl = New wizBC("h value", "")
        ' These defaults, 12 + 4 = 16 (Resistance) past RadiationNetwork, Current and Voltage, are
        ' rewritten by LoadWizardStep each time the Convection step is shown.
        nextSteps = 4
        backSteps = 2
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Radiation Network
        name = "RadiationNetwork"
        stepTitle = "Radiation Network"
        Question = "Create a radiation network if needed"
        Desc = "A radiation network with default parameters will be created"
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("RadNetNode")
        ctrl = New wizRad
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Current
        name = "Current"
        stepTitle = "Current"
        Question = "Create any necessary currents"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("CurrNode")
        ctrl = New wizBCpnt("Current", "Amperes")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Voltage
        name = "Voltage"
        stepTitle = "Voltage"
        Question = "Create any necessary voltages"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("VoltNode")
        ctrl = New wizBCpnt("Voltage", "Volts")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Resistance
        name = "Resistance"
        stepTitle = "Resistance"
        Question = "Create any necessary resistances"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("ResistNode")
        ctrl = New wizBC("Resistance", "Ohms")
        nextSteps = 1
        ' Resistance at 16 goes back 4 to Convection at 12. Like Convection's offsets, this is
        ' overwritten by LoadWizardStep according to the model switches.
        backSteps = 4
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Temperature
        name = "Temperature"
        stepTitle = "Temperature"
        Question = "Create any necessary temperatures"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("TempNode")
        ctrl = New wizBCpnt("Temperature", "Celsius")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Heat Flux
        name = "HeatFlux"
        stepTitle = "Heat Flux"
        Question = "Create any necessary heat fluxes"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("HFluxNode")
        ctrl = New wizBCpnt("Heat Flux", "")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Heated Volume
        name = "HeatedVolume"
        stepTitle = "Heated Volume"
        Question = "Create any necessary heated volumes"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("HVolNode")
        ctrl = New wizBC("Q", "")
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Velocity
        name = "Velocity"
        stepTitle = "Velocity"
        Question = "Create any necessary velocities"
        Desc = mSelectS2D
        nod = frmWizard.TreeView1.Nodes("BCsNode").Nodes("VelNode")
        ctrl = New wizVel
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Materials
        name = "Materials"
        stepTitle = "Material Properties"
        Question = "Define the material properties if needed"
        Desc = "If the geometry is made of a non-library material, the properties of the user defined materials will need to be set. Click on 'Define Materials..' button to create your material"
        nod = frmWizard.TreeView1.Nodes("MaterialsNode")
        ctrl = New wizMat
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Mesh
        name = "Mesh"
        stepTitle = "Mesh"
        Question = "What type of Mesh would you like"
        Desc = "Choose the desired mesh density and click on 'Create Mesh' to mesh the model"
        nod = frmWizard.TreeView1.Nodes("MeshNode")
        ctrl = New wizMesh
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Run
        name = "Run"
        stepTitle = "Run Model"
        Question = "Run the model if you are done"
        Desc = "Clicking on 'Run' will write out the jobname.inp file and run the job, You can monitor the job progress in the Eflo-Solver window that pops up"
        nod = frmWizard.TreeView1.Nodes("RunNode")
        ctrl = New wizRun
        nextSteps = 1
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)

        'Results
        name = "Results"
        stepTitle = "Display Results"
        Question = "Display the results if you have done a successful run"
        Desc = "Clicking on 'Display Results' will open the result viewer to show the results from the run of the solver"
        nod = frmWizard.TreeView1.Nodes("ResultsNode")
        ctrl = New wizResults
        ' A NextSteps of 0 marks the last step. Next is disabled, and NextStep does not move
        ' because 24 + 0 resolves to this same step.
        nextSteps = 0
        backSteps = 1
        CreateWizStep(name, stepTitle, Question, Desc, nod, ctrl, nextSteps, backSteps)
    End Sub

    ''' <summary>
    ''' Index of the current step minus its BackSteps. For example, Resistance at 16 with BackSteps
    ''' 4 gives 12, Convection. An index outside the list throws ArgumentOutOfRangeException, which
    ''' the button handlers pass to PrintErr.
    ''' </summary>
    Public Property lastWizStep As WizardStep
        Get
            Dim ind As Integer = wizSteps.IndexOf(currentWizStep) - currentWizStep.BackSteps
            Return wizSteps(ind)
        End Get
        Set(value As WizardStep)
        End Set
    End Property
    ''' <summary>
    ''' Index of the current step plus its NextSteps. At Results, 24 + 0 returns the current step
    ''' itself, which NextStep treats as having nowhere to go.
    ''' </summary>
    Public Property nextWizStep As WizardStep
        Get
            Dim ind As Integer = wizSteps.IndexOf(currentWizStep) + currentWizStep.NextSteps
            Return wizSteps(ind)
        End Get
        Set(value As WizardStep)
        End Set
    End Property

    ''' <summary>
    ''' Appends the step, so its index equals the number of earlier calls. The Node and Control
    ''' given here are the ones LoadWizardStep shows and ticks.
    ''' </summary>
    Public Sub CreateWizStep(ByVal name As String, ByVal stepTitle As String, ByVal Question As String, ByVal Desc As String, ByRef nod As TreeNode, ByRef ctrl As UserControl, ByVal nsteps As Integer, ByVal bsteps As Integer)
        Dim wiz As New WizardStep
        wiz.Name = name
        wiz.StepTitle = stepTitle
        wiz.Question = Question
        wiz.Description = Desc
        wiz.Node = nod
        wiz.ctrl = ctrl
        wiz.NextSteps = nsteps
        wiz.BackSteps = bsteps
        wizSteps.Add(wiz)
    End Sub

    ''' <summary>
    ''' Shows a step. It fills the labels, hosts the step's control and enables Next and Back from
    ''' the offsets. Then, per control type, it reloads values or overrides Next from the model
    ''' state, and finally ticks the step's tree node. The type checks run after the offset-based
    ''' enabling, so their overrides win.
    ''' </summary>
    Sub LoadWizardStep(ByVal wiz As WizardStep)
        StepNameLabel.Text = wiz.StepTitle
        QuestionLabel.Text = wiz.Question
        DescriptionTextBox.Text = wiz.Description
        ' Each control is created once in InitializeWizard and reused. Returning to a step
        ' therefore shows the same instance with whatever it still holds; Clear only detaches the
        ' previous one.
        ctrlPanel.Controls.Clear()
        ctrlPanel.Controls.Add(wiz.ctrl)
        ' Centers the control. The / operator yields a Double, which is rounded to the nearest
        ' even integer on assignment. For example, a 401-wide panel and a 300-wide control give
        ' 200.5 − 150 = 50.5, which is stored as 50.
        wiz.ctrl.Left = ctrlPanel.Width / 2 - wiz.ctrl.Width / 2
        wiz.ctrl.Top = ctrlPanel.Height / 2 - wiz.ctrl.Height / 2

        If wiz.NextSteps = 0 Then
            frmWizard.NextButton.Enabled = False
        Else
            frmWizard.NextButton.Enabled = True
        End If

        If wiz.BackSteps = 0 Then
            frmWizard.BackButton.Enabled = False
        Else
            frmWizard.BackButton.Enabled = True
        End If

        If TypeOf wiz.ctrl Is wizTwoChoices Then
            CType(wiz.ctrl, wizTwoChoices).LoadValues()
        ElseIf TypeOf wiz.ctrl Is wizModel Then
            ' The Model step allows Next only once a model exists, whatever its offset says.
            If EMod Is Nothing Then
                frmWizard.NextButton.Enabled = False
            Else
                frmWizard.NextButton.Enabled = True
            End If
        ElseIf TypeOf wiz.ctrl Is wizUnit Then
            CType(wiz.ctrl, wizUnit).LoadValues()
        ElseIf TypeOf wiz.ctrl Is wizGravity Then
            CType(wiz.ctrl, wizGravity).LoadValues()
        ElseIf TypeOf wiz.ctrl Is wizInitTemp Then
            CType(wiz.ctrl, wizInitTemp).LoadValues()
        ElseIf TypeOf wiz.ctrl Is wizCFD Then
            CType(wiz.ctrl, wizCFD).LoadValues()
        ElseIf TypeOf wiz.ctrl Is wizGeom Then
            ' Geometry steps allow Next only once key points exist. On the forward route EMod is
            ' already set here, because the Model step blocks Next until a model exists.
            If EMod.MeshProperties.KeyPntsX.Count = 0 Then
                frmWizard.NextButton.Enabled = False
            Else
                frmWizard.NextButton.Enabled = True
            End If
        ElseIf TypeOf wiz.ctrl Is wizGeomImport Then
            If EMod.MeshProperties.KeyPntsX.Count = 0 Then
                frmWizard.NextButton.Enabled = False
            Else
                frmWizard.NextButton.Enabled = True
            End If
        ElseIf TypeOf wiz.ctrl Is wizBC Then
            CType(wiz.ctrl, wizBC).LoadValues(wiz)
            ' Only the Convection step rewires the optional jumps after it. The route through
            ' RadiationNetwork (13), Current (14), Voltage (15) and Resistance (16) then follows
            ' the radiation and electrical switches. The rewiring must happen before Next is
            ' pressed here, since nextWizStep reads wiz.NextSteps.
            If wiz.Name = "Convection" Then
                Dim w1 As WizardStep = User.getObjectFromList("Resistance", frmWizard.wizSteps)
                If EMod.ModelVars.swRad Then
                    ' With radiation on, 12 + 1 = 13 goes to RadiationNetwork first.
                    wiz.NextSteps = 1
                    Dim w3 As WizardStep = User.getObjectFromList("RadiationNetwork", frmWizard.wizSteps)
                    If EMod.ModelVars.swElect Then
                        Dim w2 As WizardStep = User.getObjectFromList("Current", frmWizard.wizSteps)
                        ' With both switches on, the full chain 13 → 14 → 15 → 16 is used. Back
                        ' retraces it one step at a time: Resistance to Voltage, and Current to
                        ' RadiationNetwork.
                        w1.BackSteps = 1
                        w2.BackSteps = 1
                        w3.NextSteps = 1
                    Else
                        ' With radiation only, RadiationNetwork jumps 13 + 3 = 16 to Resistance,
                        ' and Resistance goes back 16 − 3 = 13.
                        w1.BackSteps = 3
                        w3.NextSteps = 3
                    End If
                Else
                    If EMod.ModelVars.swElect Then
                        Dim w2 As WizardStep = User.getObjectFromList("Current", frmWizard.wizSteps)
                        ' With electrical only, Convection jumps 12 + 2 = 14 to Current, and
                        ' Current goes back 14 − 2 = 12 to Convection.
                        wiz.NextSteps = 2
                        w1.BackSteps = 1
                        w2.BackSteps = 2
                    Else
                        ' With neither switch on, the defaults from InitializeWizard are restored:
                        ' Convection 12 and Resistance 16 link directly.
                        wiz.NextSteps = 4
                        w1.BackSteps = 4
                    End If
                End If
            End If
        ElseIf TypeOf wiz.ctrl Is wizBCpnt Then
            CType(wiz.ctrl, wizBCpnt).LoadValues()
        ElseIf TypeOf wiz.ctrl Is wizMesh Then
            ' Next is disabled only while imax is 0. Otherwise the state set from the offsets
            ' stays.
            If EMod.MeshProperties.imax = 0 Then frmWizard.NextButton.Enabled = False
        ElseIf TypeOf wiz.ctrl Is wizRun Then
            ' Next is allowed only when both the .inp and .vtr files exist beside the model path.
            If IO.File.Exists(EMod.FilePathAndName & ".inp") AndAlso IO.File.Exists(EMod.FilePathAndName & ".vtr") Then
                frmWizard.NextButton.Enabled = True
            Else
                frmWizard.NextButton.Enabled = False
            End If
        End If

        ' Ticks the step's node and its ancestors. NextStep and BackStep clear the earlier ticks
        ' before calling this.
        wiz.Node.Checked = True
        expandAndCheckParents(wiz.Node)
    End Sub

    ''' <summary>
    ''' Builds the steps and then shows the first. The order matters, because LoadWizardStep needs
    ''' wizSteps filled. A failure is reported through PrintErr instead of ending the load.
    ''' </summary>
    Private Sub formWizard_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            InitializeWizard()
            LoadWizardStep(wizSteps(0))
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The same-object test stops at the last step. The next step is loaded before currentWizStep
    ''' changes, because nextWizStep is computed from currentWizStep and would jump again once it
    ''' moved.
    ''' </summary>
    Sub NextStep()
        If nextWizStep IsNot currentWizStep Then
            unCheckAndCollapseAllNodes()
            LoadWizardStep(nextWizStep)
            lastWizStep = currentWizStep
            currentWizStep = nextWizStep
        End If
    End Sub

    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Try
            NextStep()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of NextStep. The same-object test stops at the first step, where BackSteps is 0.
    ''' </summary>
    Sub BackStep()
        If lastWizStep IsNot currentWizStep Then
            unCheckAndCollapseAllNodes()
            LoadWizardStep(lastWizStep)
            nextWizStep = currentWizStep
            currentWizStep = lastWizStep
        End If
    End Sub

    Private Sub BackButton_Click(sender As System.Object, e As System.EventArgs) Handles BackButton.Click
        Try
            BackStep()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unticks and collapses three levels of nodes: roots, children and grandchildren. Deeper nodes
    ''' are left alone. The deepest step node, CnvRegNode, sits on the third level.
    ''' </summary>
    Sub unCheckAndCollapseAllNodes()
        For Each n As TreeNode In TreeView1.Nodes
            n.Checked = False
            n.Collapse()
            For Each n2 As TreeNode In n.Nodes
                n2.Checked = False
                n2.Collapse()
                For Each n3 As TreeNode In n2.Nodes
                    n3.Checked = False
                    n3.Collapse()
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Walks up to the root, expanding and ticking each ancestor so the path to the step's node is
    ''' visible.
    ''' </summary>
    Sub expandAndCheckParents(ByVal nod As TreeNode)
        If nod.Parent IsNot Nothing Then
            nod.Parent.Expand()
            nod.Parent.Checked = True
            expandAndCheckParents(nod.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Rechecks Next whenever the mouse enters the form. Geometry created or a run finished
    ''' elsewhere then unlocks Next without reloading the step. Exceptions here are ignored, for
    ''' example when no model is open yet.
    ''' </summary>
    Private Sub formWizard_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter
        Try
            If TypeOf currentWizStep.ctrl Is wizGeom Then
                If EMod.MeshProperties.KeyPntsX.Count > 0 Then
                    frmWizard.NextButton.Enabled = True
                Else
                    frmWizard.NextButton.Enabled = False
                End If
            ElseIf TypeOf currentWizStep.ctrl Is wizRun Then
                If IO.File.Exists(EMod.FilePathAndName & ".inp") AndAlso IO.File.Exists(EMod.FilePathAndName & ".vtr") Then
                    frmWizard.NextButton.Enabled = True
                Else
                    frmWizard.NextButton.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CancelButton_Click(sender As System.Object, e As System.EventArgs) Handles CancelButton.Click
        Try
            Me.Close()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
