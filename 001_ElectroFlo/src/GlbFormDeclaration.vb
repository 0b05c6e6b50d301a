''' <summary>
''' Keeps one global reference for each tool form, one reusable TabPage for each docked form, and
''' the helpers that create, dock, show, lay out and close them inside MDI3D. Most forms start as
''' Nothing and are built on demand: AddTab selects a page already in MDI3D.TabControl, and
''' otherwise calls InitializeTabForm to build the form and hand back its page, then sizes the form
''' and docks it. FunctVar, FncThr, ColorKey and Selection open as separate windows through
''' ShowEForm and InitializeForm instead. CloseForms and RemoveTab undo the docking, size_forms and
''' Maximize3DWindow place the drawing windows beside the tab control, and two toolstrip routines
''' switch the menus between the no-model and open-model states.
''' </summary>
Module GlbFormDeclaration
#Region "Form Variable Declaration Section"
'PreProcessor Forms


    Public frmIni As formIni 'Preprocessor display panel declaration.
    ''' <summary>
    ''' These globals stay Nothing until InitializeTabForm, InitializeForm or InitializeForms_old
    ''' assigns them. AddTab and ShowEForm test them for Nothing to decide whether to build a new
    ''' instance, and each rebuild replaces the global with a fresh object.
    ''' </summary>
    Public frmNet As formNet
    Public frmMsh As formMsh
    Public frmNKey As FoRMNKEY
    Public frmTmp As formTmp
    Public frmHFL As FoRMHFL
    Public frmHtRg As formHtRg
    Public frmCnv As FoRMCNV
    Public frmCnvRst As formCnvRst
    Public frmRx As formRX
    Public frmRadRst As formRadRst
    Public frmRad As FoRMRAD
    Public frmRadPltOpt As formRadPltOpt
    Public frmEps As FoRMEPS
    Public frmVFDisp As formVFDisp
    Public frmRdBk As FoRMRDBK
    Public frmVel As formVel
    Public frmPlnRth As formPlnRth
    Public frmVolt As formVolt
    Public frmCurrent As formCurrent
    Public frmExternalWire As formExternalWire
    Public frmGeomCheck As FoRMGeomCheck
    Public frmCndPost As formCndPost
    Public frmHst As formHst

    'Processing Forms
    Public frmSoluParam As formSoluParam
    Public frmTrbPar As formTrbPar
    Public frmSolverParam As formSolverParam
    Public frmTransParam As formTransParam
    Public frmGeom As formGeom
    Public frmOutputParam As formOutputParam

    'Mesh Editing forms
    Public frmCoord As formCoord
    Public frmGeomMod As formGeomMod

    'Table Forms
    Public frmTimeTable As formTimeTable
    Public frmUmat As formUmat

    'Property forms
    Public frmFldPrp As formFldPrp
    Public frmMat As formMat
    Public frmColor As formColor
    Public frmColorAssembly As formColorAssembly
    Public frmColorPart As formColorPart
    Public frmColorMaterial As formColorMaterial
    Public frmUnit As formUnit
    Public frmNode As formNode
    Public frmBlock As formBlock
    Public frmMshEdit As formMshEdit


    'Keys Forms
    Public frmKeyOpt As formKeyOpt
    Public frmObjKey As formObjKey
    Public frmPrefs As formPrefs

    Public frmKeyMerge As formKeyMerge
    Public frmGrpAsmPrt As formGrpAsmPrt
    Public frmSplitModel As formSplitModel
    Public frmMultiSys As formMultiSys
    Public frmUnits As formUnits
    Public frmImportGeom As formImportGeom
    Public frmVia As formVia
    Public frmExportMuSES As formExportMuSES
    Public frmHeatEx As formHeatEx
    Public frmLayer As formLayer
    Public frmAnalysis As formAnalysis
    Public frmAnalysisMod As formAnalysisMod
    Public frmResults As formResults
    Public frmResults3D As formResults3D
    Public frmSensor As formSensor
    Public frmParaview As formParaview
    Public frmSpectrumControl As formSpectrumControl
    Public frmRegionResult As formRegionResult
    Public frmPlaneCheck As formPlaneCheck
    Public frmFan As formFan
    Public frmFlowBars As formFlowBars
    Public frmVent As formVent
    Public frmInletOutlet As formInletOutlet
    Public frmSolResist As formSolResist
    Public frmPlanarResults As formPlanarResults
    Public frmVolumetricResults As formVolumetricResults
    Public frmFunctVar As formFunctVar
    Public frmFncThr As formFncThr
    Public frmColorKey As formColorKey
    Public frmCorr As formCorr
    Public frmSelection As formSelection
    Public frmWizard As formWizard


    ''' <summary>
    ''' Unlike the forms above, the drawing windows and the list view are built with New when the
    ''' module is first used. That is why size_forms and Maximize3DWindow can set their bounds
    ''' without checking for Nothing.
    ''' </summary>
    Public frmDraw2d As New formDraw2d    'XY front view
    Public frmDraw3d_xz As New formDraw3d_xz   'XZ top view
    Public frmDraw3d_yz As New formDraw3d_yz   'YZ side view
    Public frmDraw3d_xy As New formDraw3d_xy   'XY front view
    Public frmDraw3D As New ElectroFlo.IE.formDraw3D
    Public frmListview As New FormListView
#End Region


    '************************************************************************
    Enum FormEnum
        Ini = 0
        Net
        Msh
        NKey
        Tmp
        HFL
        HtRg
        Cnv
        CnvRst
        Rx
        RadRst
        Rad
        RadPltOpt
        Eps
        VFDisp
        RdBk
        Pnt
        Vel
        PlnRth
        Volt
        Current
        GeomCheck
        CndPost
        Hst
        SoluParam
        TrbPar
        SolverParam
        Transparam
        Geom
        OutputParam
        Coord
        GeomMod
        TimeTable
        Umat
        FldPrp
        Mat
        Color
        ColorAssembly
        ColorPart
        ColorMaterial
        Unit
        Node
        NetModMult
        Block
        MshEdit
        KeyOpt
        ObjKey
        Prefs
        KeyMerge
        GrpAsmPrt
        SplitModel
        FunctVar
        FncThr
        ColorKey
        Corr
        MultiSys
        Selection
        Units
        ImportGeom
        Via
        ExportMuSES
        HeatEx
        Briefcase
        Layer
        Analysis
        AnalysisMod
        Results
        Results3D
        Sensor
        SpectrumControl
        RegionResult
        PlaneCheck
        Fan
        Paraview
        FlowBars
        Vent
        InletOutlet
        SolidResist
        Solid2D
        ExternalWire
        PlanarResults
        VolumetricResults
    End Enum

    ''' <summary>
    ''' Each TabPage is built once and reused every time its form is docked. Because it is the same
    ''' object each time, AddTab can use TabControl.Controls.Contains to spot a page that is already
    ''' open. AddTab clears a page's controls before adding a form, so a page holds only one form at
    ''' a time.
    ''' </summary>
    Public TabFrmIni As New TabPage
    Public TabFrmNet As New TabPage
    Public TabFrmMsh As New TabPage
    Public TabFrmNKey As New TabPage
    Public TabFrmTmp As New TabPage
    Public TabFrmHFL As New TabPage
    Public TabFrmHtRg As New TabPage
    Public TabFrmCnv As New TabPage
    Public TabFrmCnvRst As New TabPage
    Public TabFrmRx As New TabPage
    Public TabFrmRadRst As New TabPage
    Public TabFrmRad As New TabPage
    Public TabFrmRadPltOpt As New TabPage
    Public TabFrmEps As New TabPage
    Public TabFrmVFDisp As New TabPage
    Public TabFrmRdBk As New TabPage
    Public TabFrmVel As New TabPage
    Public TabFrmPlnRth As New TabPage
    Public TabFrmVolt As New TabPage
    Public TabFrmCurrent As New TabPage
    Public TabFrmExternalWire As New TabPage
    Public TabFrmGeomCheck As New TabPage
    Public TabFrmCndPost As New TabPage
    Public TabFrmHst As New TabPage
    Public TabFrmSoluParam As New TabPage
    Public TabFrmTrbPar As New TabPage
    Public TabFrmSolverParam As New TabPage
    Public TabFrmTransParam As New TabPage
    Public TabFrmGeom As New TabPage
    Public TabFrmOutputParam As New TabPage
    Public TabFrmCoord As New TabPage
    Public TabFrmGeomMod As New TabPage
    Public TabFrmTimeTable As New TabPage
    Public TabFrmUmat As New TabPage
    Public TabFrmFldPrp As New TabPage
    Public TabFrmMat As New TabPage
    Public TabFrmColor As New TabPage
    Public TabFrmColorAssembly As New TabPage
    Public TabFrmColorPart As New TabPage
    Public TabFrmColorMaterial As New TabPage
    Public TabFrmUnit As New TabPage
    Public TabFrmNode As New TabPage
    Public TabFrmBlock As New TabPage
    Public TabFrmMshEdit As New TabPage
    Public TabFrmKeyOpt As New TabPage
    Public TabFrmObjKey As New TabPage
    Public TabFrmPrefs As New TabPage
    Public TabFrmKeyMerge As New TabPage
    Public TabFrmGrpAsmPrt As New TabPage
    Public TabFrmSplitModel As New TabPage
    Public TabFrmMultiSys As New TabPage
    Public TabFrmUnits As New TabPage
    Public TabFrmImportGeom As New TabPage
    Public TabFrmVia As New TabPage
    Public TabFrmExportMuSES As New TabPage
    Public TabFrmHeatEx As New TabPage
    Public TabFrmLayer As New TabPage
    Public TabFrmAnalysis As New TabPage
    Public TabFrmAnalysisMod As New TabPage
    Public TabFrmResults As New TabPage
    Public TabFrmResults3D As New TabPage
    Public TabFrmSensor As New TabPage
    Public TabFrmParaview As New TabPage
    Public TabFrmSpectrumControl As New TabPage
    Public TabFrmRegionResult As New TabPage
    Public TabFrmPlaneCheck As New TabPage
    Public TabFrmFan As New TabPage
    Public TabFrmFlowBars As New TabPage
    Public TabFrmVent As New TabPage
    Public TabFrmInletOutlet As New TabPage
    Public TabFrmSolResist As New TabPage
    Public TabFrmPlanarResults As New TabPage
    Public TabFrmVolumetricResults As New TabPage

    ''' <summary>
    ''' Builds a fixed subset of the forms in one pass and overwrites any existing instances. It
    ''' touches no TabPage and docks nothing. Forms listed after frmUnits in the declarations, such
    ''' as frmImportGeom or frmVia, are not built here.
    ''' </summary>
    Sub InitializeForms_old()
        frmIni = New formIni
        frmNet = New formNet
        frmMsh = New formMsh
        frmNKey = New FoRMNKEY
        frmTmp = New formTmp
        frmHFL = New FoRMHFL
        frmHtRg = New formHtRg
        frmCnv = New FoRMCNV
        frmCnvRst = New formCnvRst
        frmRx = New formRX
        frmRadRst = New formRadRst
        frmRad = New FoRMRAD
        frmRadPltOpt = New formRadPltOpt
        frmEps = New FoRMEPS
        frmVFDisp = New formVFDisp
        frmRdBk = New FoRMRDBK
        frmVel = New formVel
        frmPlnRth = New formPlnRth
        frmVolt = New formVolt
        frmCurrent = New formCurrent
        frmGeomCheck = New FoRMGeomCheck
        frmCndPost = New formCndPost
        frmHst = New formHst

        frmSoluParam = New formSoluParam
        frmTrbPar = New formTrbPar
        frmSolverParam = New formSolverParam
        frmTransParam = New formTransParam
        frmGeom = New formGeom
        frmOutputParam = New formOutputParam

        frmCoord = New formCoord
        frmGeomMod = New formGeomMod

        frmTimeTable = New formTimeTable
        frmFunctVar = New formFunctVar
        frmFncThr = New formFncThr
        frmUmat = New formUmat

        frmFldPrp = New formFldPrp
        frmMat = New formMat
        frmColor = New formColor
        frmColorKey = New formColorKey
        frmColorAssembly = New formColorAssembly
        frmColorPart = New formColorPart
        frmColorMaterial = New formColorMaterial
        frmUnit = New formUnit
        frmNode = New formNode
        frmBlock = New formBlock
        frmMshEdit = New formMshEdit

        frmObjKey = New formObjKey
        frmKeyOpt = New formKeyOpt
        frmPrefs = New formPrefs

        frmKeyMerge = New formKeyMerge
        frmGrpAsmPrt = New formGrpAsmPrt
        frmSplitModel = New formSplitModel

        frmMultiSys = New formMultiSys

        frmUnits = New formUnits

    End Sub
    ''' <summary>
    ''' Each call builds a new instance, stores it in the matching global and also returns it.
    ''' Through the ByRef tab it hands back the page that belongs to that form. Callers that pass
    ''' the global page itself, as EnableTransient does with TabFrmTimeTable, get the same object
    ''' written back. Any member without a case throws. Example: FormEnum.Block sets frmBlock to a
    ''' new formBlock, sets tab to TabFrmBlock and returns frmBlock.
    ''' </summary>
    Function InitializeTabForm(ByVal frm As FormEnum, ByRef tab As TabPage) As System.Windows.Forms.Control

        ' This default is what the ColorKey, FncThr and FunctVar cases return. Those cases only
        ' replace their global and leave tab as it was passed, because those forms are shown as
        ' separate windows by InitializeForm.
        InitializeTabForm = Nothing
        Select Case frm
            Case FormEnum.Block
                frmBlock = New formBlock
                tab = TabFrmBlock
                InitializeTabForm = frmBlock
            Case FormEnum.CndPost
                frmCndPost = New formCndPost
                tab = TabFrmCndPost
                InitializeTabForm = frmCndPost
            Case FormEnum.Cnv
                frmCnv = New FoRMCNV
                tab = TabFrmCnv
                InitializeTabForm = frmCnv
            Case FormEnum.CnvRst
                frmCnvRst = New formCnvRst
                tab = TabFrmCnvRst
                InitializeTabForm = frmCnvRst
            Case FormEnum.Color
                frmColor = New formColor
                tab = TabFrmColor
                InitializeTabForm = frmColor
            Case FormEnum.ColorAssembly
                frmColorAssembly = New formColorAssembly
                tab = TabFrmColorAssembly
                InitializeTabForm = frmColorAssembly
            Case FormEnum.ColorKey
                frmColorKey = New formColorKey
            Case FormEnum.ColorMaterial
                frmColorMaterial = New formColorMaterial
                tab = TabFrmColorMaterial
                InitializeTabForm = frmColorMaterial
            Case FormEnum.ColorPart
                frmColorPart = New formColorPart
                tab = TabFrmColorPart
                InitializeTabForm = frmColorPart
            Case FormEnum.Coord
                frmCoord = New formCoord
                tab = TabFrmCoord
                InitializeTabForm = frmCoord
            Case FormEnum.Current
                frmCurrent = New formCurrent
                tab = TabFrmCurrent
                InitializeTabForm = frmCurrent
            Case FormEnum.Eps
                frmEps = New FoRMEPS
                tab = TabFrmEps
                InitializeTabForm = frmEps
            Case FormEnum.FldPrp
                frmFldPrp = New formFldPrp
                tab = TabFrmFldPrp
                InitializeTabForm = frmFldPrp
            Case FormEnum.FncThr
                frmFncThr = New formFncThr
            Case FormEnum.FunctVar
                frmFunctVar = New formFunctVar
            Case FormEnum.Geom
                frmGeom = New formGeom
                tab = TabFrmGeom
                InitializeTabForm = frmGeom
            Case FormEnum.GeomCheck
                frmGeomCheck = New FoRMGeomCheck
                tab = TabFrmGeomCheck
                InitializeTabForm = frmGeomCheck
            Case FormEnum.GeomMod
                frmGeomMod = New formGeomMod
                tab = TabFrmGeomMod
                InitializeTabForm = frmGeomMod
            Case FormEnum.GrpAsmPrt
                frmGrpAsmPrt = New formGrpAsmPrt
                tab = TabFrmGrpAsmPrt
                InitializeTabForm = frmGrpAsmPrt
            Case FormEnum.HFL
                frmHFL = New FoRMHFL
                tab = TabFrmHFL
                InitializeTabForm = frmHFL
            Case FormEnum.Hst
                frmHst = New formHst
                tab = TabFrmHst
                InitializeTabForm = frmHst
            Case FormEnum.HtRg
                frmHtRg = New formHtRg
                tab = TabFrmHtRg
                InitializeTabForm = frmHtRg
            Case FormEnum.Ini
                frmIni = New formIni
                tab = TabFrmIni
                InitializeTabForm = frmIni
            Case FormEnum.KeyMerge
                frmKeyMerge = New formKeyMerge
                tab = TabFrmKeyMerge
                InitializeTabForm = frmKeyMerge
            Case FormEnum.KeyOpt
                frmKeyOpt = New formKeyOpt
                tab = TabFrmKeyOpt
                InitializeTabForm = frmKeyOpt
            Case FormEnum.Mat
                frmMat = New formMat
                tab = TabFrmMat
                InitializeTabForm = frmMat
            Case FormEnum.Msh
                frmMsh = New formMsh
                tab = TabFrmMsh
                InitializeTabForm = frmMsh
            Case FormEnum.MshEdit
                frmMshEdit = New formMshEdit
                tab = TabFrmMshEdit
                InitializeTabForm = frmMshEdit
            Case FormEnum.SplitModel
                frmSplitModel = New formSplitModel
                tab = TabFrmSplitModel
                InitializeTabForm = frmSplitModel
            Case FormEnum.Net
                frmNet = New formNet
                tab = TabFrmNet
                InitializeTabForm = frmNet
                ' The Net form is the only one that gets a Resize_Form pass right after it is
                ' built, with User.DoEvents called before it.
                User.DoEvents()
                frmNet.Resize_Form()
            Case FormEnum.NKey
                frmNKey = New FoRMNKEY
                tab = TabFrmNKey
                InitializeTabForm = frmNKey
            Case FormEnum.Node
                frmNode = New formNode
                tab = TabFrmNode
                InitializeTabForm = frmNode
            Case FormEnum.ObjKey
                frmObjKey = New formObjKey
                tab = TabFrmObjKey
                InitializeTabForm = frmObjKey
            Case FormEnum.OutputParam
                frmOutputParam = New formOutputParam
                tab = TabFrmOutputParam
                InitializeTabForm = frmOutputParam
            Case FormEnum.PlnRth
                frmPlnRth = New formPlnRth
                tab = TabFrmPlnRth
                InitializeTabForm = frmPlnRth
            Case FormEnum.Prefs
                frmPrefs = New formPrefs
                tab = TabFrmPrefs
                InitializeTabForm = frmPrefs
            Case FormEnum.Rad
                frmRad = New FoRMRAD
                tab = TabFrmRad
                InitializeTabForm = frmRad
            Case FormEnum.RadPltOpt
                frmRadPltOpt = New formRadPltOpt
                tab = TabFrmRadPltOpt
                InitializeTabForm = frmRadPltOpt
            Case FormEnum.RadRst
                frmRadRst = New formRadRst
                tab = TabFrmRadRst
                InitializeTabForm = frmRadRst
            Case FormEnum.RdBk
                frmRdBk = New FoRMRDBK
                tab = TabFrmRdBk
                InitializeTabForm = frmRdBk
            Case FormEnum.Rx
                frmRx = New formRX
                tab = TabFrmRx
                InitializeTabForm = frmRx
            Case FormEnum.SoluParam
                frmSoluParam = New formSoluParam
                tab = TabFrmSoluParam
                InitializeTabForm = frmSoluParam
            Case FormEnum.SolverParam
                frmSolverParam = New formSolverParam
                tab = TabFrmSolverParam
                InitializeTabForm = frmSolverParam
            Case FormEnum.TimeTable
                frmTimeTable = New formTimeTable
                tab = TabFrmTimeTable
                InitializeTabForm = frmTimeTable
            Case FormEnum.Tmp
                frmTmp = New formTmp
                tab = TabFrmTmp
                InitializeTabForm = frmTmp
            Case FormEnum.Transparam
                frmTransParam = New formTransParam
                tab = TabFrmTransParam
                InitializeTabForm = frmTransParam
            Case FormEnum.TrbPar
                frmTrbPar = New formTrbPar
                tab = TabFrmTrbPar
                InitializeTabForm = frmTrbPar
            Case FormEnum.Umat
                frmUmat = New formUmat
                tab = TabFrmUmat
                InitializeTabForm = frmUmat
            Case FormEnum.Unit
                frmUnit = New formUnit
                tab = TabFrmUnit
                InitializeTabForm = frmUnit
            Case FormEnum.Vel
                frmVel = New formVel
                tab = TabFrmVel
                InitializeTabForm = frmVel
            Case FormEnum.VFDisp
                frmVFDisp = New formVFDisp
                tab = TabFrmVFDisp
                InitializeTabForm = frmVFDisp
            Case FormEnum.Volt
                frmVolt = New formVolt
                tab = TabFrmVolt
                InitializeTabForm = frmVolt
            Case FormEnum.MultiSys
                frmMultiSys = New formMultiSys
                tab = TabFrmMultiSys
                InitializeTabForm = frmMultiSys
            Case FormEnum.Units
                frmUnits = New formUnits
                tab = TabFrmUnits
                InitializeTabForm = frmUnits
            Case FormEnum.ImportGeom
                frmImportGeom = New formImportGeom
                tab = TabFrmImportGeom
                InitializeTabForm = frmImportGeom
            Case FormEnum.Via
                frmVia = New formVia
                tab = TabFrmVia
                InitializeTabForm = frmVia
            Case FormEnum.ExportMuSES
                frmExportMuSES = New formExportMuSES
                tab = TabFrmExportMuSES
                InitializeTabForm = frmExportMuSES
            Case FormEnum.HeatEx
                frmHeatEx = New formHeatEx
                tab = TabFrmHeatEx
                InitializeTabForm = frmHeatEx
            Case FormEnum.Layer
                frmLayer = New formLayer
                tab = TabFrmLayer
                InitializeTabForm = frmLayer
            Case FormEnum.Analysis
                frmAnalysis = New formAnalysis
                tab = TabFrmAnalysis
                InitializeTabForm = frmAnalysis
            Case FormEnum.AnalysisMod
                frmAnalysisMod = New formAnalysisMod
                tab = TabFrmAnalysisMod
                InitializeTabForm = frmAnalysisMod
            Case FormEnum.Results
                frmResults = New formResults
                tab = TabFrmResults
                InitializeTabForm = frmResults
            Case FormEnum.Results3D
                frmResults3D = New formResults3D
                tab = TabFrmResults3D
                InitializeTabForm = frmResults3D
            Case FormEnum.Sensor
                frmSensor = New formSensor
                tab = TabFrmSensor
                InitializeTabForm = frmSensor
            Case FormEnum.SpectrumControl
                frmSpectrumControl = New formSpectrumControl
                tab = TabFrmSpectrumControl
                InitializeTabForm = frmSpectrumControl
            Case FormEnum.RegionResult
                frmRegionResult = New formRegionResult()
                tab = TabFrmRegionResult
                InitializeTabForm = frmRegionResult
            Case FormEnum.PlaneCheck
                frmPlaneCheck = New formPlaneCheck()
                tab = TabFrmPlaneCheck
                InitializeTabForm = frmPlaneCheck
            Case FormEnum.Fan
                frmFan = New formFan()
                tab = TabFrmFan
                InitializeTabForm = frmFan
            Case FormEnum.Paraview
                frmParaview = New formParaview()
                tab = TabFrmParaview
                InitializeTabForm = frmParaview
            Case FormEnum.FlowBars
                frmFlowBars = New formFlowBars()
                tab = TabFrmFlowBars
                InitializeTabForm = frmFlowBars
            Case FormEnum.Vent
                frmVent = New formVent()
                tab = TabFrmVent
                InitializeTabForm = frmVent
            Case FormEnum.InletOutlet
                frmInletOutlet = New formInletOutlet()
                tab = TabFrmInletOutlet
                InitializeTabForm = frmInletOutlet
            Case FormEnum.SolidResist
                frmSolResist = New formSolResist
                tab = TabFrmSolResist
                InitializeTabForm = frmSolResist
            Case FormEnum.ExternalWire
                frmExternalWire = New formExternalWire
                tab = TabFrmExternalWire
                InitializeTabForm = frmExternalWire
            Case FormEnum.PlanarResults
                frmPlanarResults = New formPlanarResults
                tab = TabFrmPlanarResults
                InitializeTabForm = frmPlanarResults
            Case FormEnum.VolumetricResults
                frmVolumetricResults = New formVolumetricResults
                tab = TabFrmVolumetricResults
                InitializeTabForm = frmVolumetricResults
            Case Else
                ' The message uses the member name. For example, FormEnum.Pnt produces "Pnt not
                ' implemented in InitializeForm". AddTab catches this and reports it through
                ' User.PrintErr.
                Throw New Exception(System.Enum.GetName(GetType(FormEnum), frm) + " not implemented in InitializeForm")
        End Select
    End Function
    ''' <summary>
    ''' This is the path for forms shown as free windows rather than docked in a tab. The new
    ''' instance goes both into the global and into the caller's ByRef variable. A value with no
    ''' case leaves frm exactly as it was passed, because there is no Case Else.
    ''' </summary>
    Sub InitializeForm(ByRef frm As Form, ByVal frme As FormEnum)
        'VB6-.Net route

        Select Case frme
            Case FormEnum.FunctVar
                frmFunctVar = New formFunctVar

                frm = frmFunctVar
            Case FormEnum.FncThr
                frmFncThr = New formFncThr

                frm = frmFncThr
            Case FormEnum.ColorKey
                frmColorKey = New formColorKey

                frm = frmColorKey
            Case FormEnum.Selection
                frmSelection = New formSelection()
                frm = frmSelection
        End Select

    End Sub

    ''' <summary>
    ''' Loops from the last index down to 0, because removing a control shifts the later items down
    ''' one place. A forward loop would skip every other page. Pages are only taken out of the tab
    ''' control, and most docked-form globals keep their instances, so a later AddTab reuses them.
    ''' </summary>
    Sub CloseForms()
        'Close forms not in tab 
        Dim i As Integer

        For i = MDI3D.TabControl.Controls.Count - 1 To 0 Step -1
            Dim c As Control
            c = MDI3D.TabControl.Controls.Item(i)
            MDI3D.TabControl.Controls.Remove(c)
        Next
        MDI3D.TabControl.Hide()
        MDI3D.ObjectPanel.Visible = False
        MDI3D.PointPanel.Visible = False
        ' The floating windows are closed and set to Nothing so that ShowEForm builds fresh ones
        ' next time. frmAnalysis is only cleared and not closed, so the next AddTab that passes it
        ' rebuilds it through InitializeTabForm.
        If frmFunctVar IsNot Nothing Then
            frmFunctVar.Close()
            frmFunctVar = Nothing
        End If
        If frmFncThr IsNot Nothing Then
            frmFncThr.Close()
            frmFncThr = Nothing
        End If
        If frmColorKey IsNot Nothing Then
            frmColorKey.Close()
            frmColorKey = Nothing
        End If
        If frmSelection IsNot Nothing Then
            frmSelection.Close()
            frmSelection = Nothing
        End If
        If frmAnalysis IsNot Nothing Then
            frmAnalysis = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Once the last page is removed, this leaves the same hidden tab control and panels that
    ''' CloseForms leaves.
    ''' </summary>
    Public Sub RemoveTab(ByRef tab As TabPage)
        MDI3D.TabControl.Controls.Remove(tab)
        If MDI3D.TabControl.Controls.Count = 0 Then
            MDI3D.TabControl.Visible = False
            MDI3D.ObjectPanel.Visible = False
            MDI3D.PointPanel.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Places the 3D window at the client origin and fills the space left of the tab control.
    ''' Example: client width 1200 and tab width 300 give a window 900 wide, as tall as the tab
    ''' control.
    ''' </summary>
    Sub Maximize3DWindow()
        Dim TabWidth As Integer
        TabWidth = MDI3D.TabControl.Width

        frmDraw3D.Left = 0
        frmDraw3D.Top = 0
        frmDraw3D.Width = MDI3D.ClientSize.Width - TabWidth
        frmDraw3D.Height = MDI3D.TabControl.Height

    End Sub
    ''' <summary>
    ''' Lays the three plane views and the docked 3D view out as a 2x2 grid in the client area not
    ''' covered by the tab control. frmDraw2d spans that whole area by itself. Nothing happens when
    ''' the client width is 0. Example: client width 1200 and tab width 300 give panes 450 wide,
    ''' with xy at (0,0), yz at (450,0), xz at (0,h) and, when Dock3D is on, 3D at (450,h).
    ''' </summary>
    Sub size_forms()
        Dim FormWith As Integer

        If MDI3D.ClientSize.Width <> 0 Then
            FormWith = MDI3D.TabControl.Width

            frmDraw2d.Height = MDI3D.TabControl.Height
            frmDraw2d.Width = MDI3D.ClientSize.Width - FormWith
            frmDraw2d.Top = MDI3D.ClientRectangle.Top
            frmDraw2d.Left = 0

            ' Bounds set on a maximized or minimized form do not take visible effect, so each view
            ' is first put back into the Normal state.
            frmDraw3d_xy.WindowState = FormWindowState.Normal
            frmDraw3d_xz.WindowState = FormWindowState.Normal
            frmDraw3d_yz.WindowState = FormWindowState.Normal
            ' "/" yields a Double, which is rounded when stored in the Integer Width. For example,
            ' 901 / 2 = 450.5 is stored as 450, because ties round to even.
            frmDraw3d_xy.Width = (MDI3D.ClientSize.Width - FormWith) / 2
            frmDraw3d_xz.Width = frmDraw3d_xy.Width
            frmDraw3d_yz.Width = frmDraw3d_xy.Width
            If GlbPreferences.prefs.Dock3D Then
                frmDraw3D.WindowState = FormWindowState.Normal
                frmDraw3D.Width = frmDraw3d_xy.Width
            End If

            ' When the command window is visible, it is reset first so that its new Height is the
            ' one subtracted. Example: tab height 800 and a command window 200 tall give panes
            ' (800 - 200) / 2 = 300 tall. Without the command window they are 800 / 2 = 400 tall.
            If frmCmd.Visible Then
                frmCmd.ConsoleShown = False
                frmCmd.ResetSize()
                frmDraw3d_xy.Height = (MDI3D.TabControl.Height - frmCmd.Height) / 2
            Else
                frmDraw3d_xy.Height = MDI3D.TabControl.Height / 2
            End If
            frmDraw3d_xz.Height = frmDraw3d_xy.Height
            frmDraw3d_yz.Height = frmDraw3d_xy.Height
            If GlbPreferences.prefs.Dock3D Then
                frmDraw3D.Height = frmDraw3d_xy.Height
            End If
            frmDraw3d_xy.Top = 0
            frmDraw3d_yz.Top = 0
            ' xz and the docked 3D view start exactly one pane height down, so the bottom row sits
            ' directly under the top row.
            frmDraw3d_xz.Top = frmDraw3d_xy.Height
            If GlbPreferences.prefs.Dock3D Then
                frmDraw3D.Top = frmDraw3d_xy.Height
            End If

            frmDraw3d_xy.Left = 0
            frmDraw3d_yz.Left = frmDraw3d_xy.Width
            frmDraw3d_xz.Left = 0
            If GlbPreferences.prefs.Dock3D Then
                frmDraw3D.Left = frmDraw3d_xy.Width
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns on the electrical connection menu item. InitialEnableToolStrip does the same, but only
    ''' when swElect is set.
    ''' </summary>
    Sub EnableElectrical()
        MDI3D.ElectricConnectionToolStripMenuItem.Enabled = True
    End Sub

    Sub DisableElectrical()
    End Sub
    ''' <summary>
    ''' Builds the time table form if it does not exist yet, but does not dock it in a tab.
    ''' Afterwards the two check boxes can be enabled on an instance that is known to be
    ''' non-Nothing.
    ''' </summary>
    Sub EnableTransient()
        If (frmTimeTable Is Nothing) Then
            InitializeTabForm(FormEnum.TimeTable, TabFrmTimeTable)
        End If

        frmTimeTable.TimeCheckBox.Enabled = True
        frmTimeTable.PeriodicTableCheckBox.Enabled = True

    End Sub
    Sub DisableTransient()
    End Sub

    ''' <summary>
    ''' Puts the menus into the no-model state. New and Open stay enabled, and SplitMod and Sensors
    ''' are also left enabled. ResultsToolStripMenuItem, HelpToolStripMenuItem and the electrical
    ''' item are not changed here. MeshCheckBox is disabled here, and InitialEnableToolStrip does
    ''' not list it.
    ''' </summary>
    Sub CloseDisableToolStrip()

        With MDI3D
            .GeometryToolStripMenuItem.Enabled = False
            .MaterialsToolStripMenuItem.Enabled = False
            .CreateMeshToolStripMenuItem.Enabled = False
            .BCsToolStripMenuItem.Enabled = False
            .ToolsToolStripMenuItem.Enabled = False
            .ParametersToolStripMenuItem.Enabled = False
            .AnalysisToolStripMenuItem.Enabled = False
            .NewToolStripMenuItem.Enabled = True
            .OpenToolStripMenuItem.Enabled = True
            .CloseToolStripMenuItem.Enabled = False
            .SaveToolStripMenuItem.Enabled = False
            .SaveAsToolStripMenuItem.Enabled = False
            .SaveBackupToolStripMenuItem.Enabled = False
            .SaveImageToolStripMenuItem.Enabled = False
            .PlaySessionToolStripMenuItem.Enabled = False
            .ImportToolStripMenuItem.Enabled = False
            .ReadResultsToolStripMenuItem.Enabled = False
            .DPlotToolStripMenuItem.Enabled = False
            .PlanePlotToolStripMenuItem.Enabled = False
            .DrawCriticalTemperatureResultsToolStripMenuItem.Enabled = False
            .RegionResultToolStripMenuItem.Enabled = False
            .PlanarRegionResultsToolStripMenuItem.Enabled = False
            .VolumetricRegionResultsToolStripMenuItem.Enabled = False
            .ListviewToolStripMenuItem.Enabled = False
            .MemberDisplayToolStripMenuItem.Enabled = False
            .GrpAsmPrtToolStripMenuItem.Enabled = False
            .UnitsToolStripMenuItem.Enabled = False
            .SplitModToolStripMenuItem.Enabled = True
            .SensorsToolStripMenuItem.Enabled = True
            .ViewToolStripMenuItem.Enabled = False
            .MeshCheckBox.Enabled = False
            .KeyCheckBox.Enabled = False
            .GridCheckBox.Enabled = False
            .BC.Enabled = False
            .ResetButton.Enabled = False
            .RefreshButton.Enabled = False
            .UndoButton.Enabled = False
            .RedoButton.Enabled = False
            .ZoomInButton.Enabled = False
            .ZoomOutButton.Enabled = False
            .ModelManagerButton.Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Used from a KeyPress handler to filter typed characters. Setting KeyChar to Chr(0) drops the
    ''' key. Digits, control keys such as Backspace, ".", "-", "e" and "E" pass, so text like 1.5e-3
    ''' can be typed. Each key is judged alone and its position is not checked, so text like "-.e-"
    ''' also gets through.
    ''' </summary>
    Sub ForceRealNumber(ByVal e As KeyPressEventArgs)
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" AndAlso e.KeyChar <> "e" AndAlso e.KeyChar <> "E" Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Passes the caller's string by reference to Check_Text.
    ''' </summary>
    Sub LeaveTxtCheck(ByRef str As String)
        Check_Text(str)
    End Sub

    ''' <summary>
    ''' Puts the menus into the open-model state, which mostly mirrors CloseDisableToolStrip. The
    ''' electrical item is only ever turned on here and is never turned off when swElect is False,
    ''' so it keeps whatever state it already had.
    ''' </summary>
    Sub InitialEnableToolStrip()
        With MDI3D
            .GeometryToolStripMenuItem.Enabled = True
            .CreateMeshToolStripMenuItem.Enabled = True
            .MaterialsToolStripMenuItem.Enabled = True
            .BCsToolStripMenuItem.Enabled = True
            .ToolsToolStripMenuItem.Enabled = True
            .ParametersToolStripMenuItem.Enabled = True
            .AnalysisToolStripMenuItem.Enabled = True
            .ResultsToolStripMenuItem.Enabled = True
            .HelpToolStripMenuItem.Enabled = True
            .NewToolStripMenuItem.Enabled = True
            .OpenToolStripMenuItem.Enabled = True
            .CloseToolStripMenuItem.Enabled = True
            .SaveToolStripMenuItem.Enabled = True
            .SaveAsToolStripMenuItem.Enabled = True
            .SaveBackupToolStripMenuItem.Enabled = True
            .SaveImageToolStripMenuItem.Enabled = True
            .PlaySessionToolStripMenuItem.Enabled = True
            .ImportToolStripMenuItem.Enabled = True
            .ResultsToolStripMenuItem.Enabled = True
            .ReadResultsToolStripMenuItem.Enabled = True
            .RegionResultToolStripMenuItem.Enabled = True
            .PlanarRegionResultsToolStripMenuItem.Enabled = True
            .VolumetricRegionResultsToolStripMenuItem.Enabled = True
            .ListviewToolStripMenuItem.Enabled = True
            .MemberDisplayToolStripMenuItem.Enabled = True
            .GrpAsmPrtToolStripMenuItem.Enabled = True
            .UnitsToolStripMenuItem.Enabled = True
            .SplitModToolStripMenuItem.Enabled = True
            .SensorsToolStripMenuItem.Enabled = True
            .ViewToolStripMenuItem.Enabled = True
            .KeyCheckBox.Enabled = True
            .GridCheckBox.Enabled = True
            .BC.Enabled = True
            .ResetButton.Enabled = True
            .RefreshButton.Enabled = True
            .UndoButton.Enabled = True
            .RedoButton.Enabled = True
            .ZoomInButton.Enabled = True
            .ZoomOutButton.Enabled = True
            .ModelManagerButton.Enabled = True

            If EMod.ModelVars.swElect Then
                .ElectricConnectionToolStripMenuItem.Enabled = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' Docks frm into tab and brings that page to the front. If the page is already in the tab
    ''' control, it is only selected and the method returns, ignoring frm and title. A Nothing frm
    ''' is first built through InitializeTabForm, which also writes the matching page back into tab.
    ''' </summary>
    Sub AddTab(ByRef tab As TabPage, ByRef frm As Control, ByRef title As String, ByVal frmType As FormEnum)

        Try
            If MDI3D.TabControl.Controls.Contains(tab) Then
                MDI3D.TabControl.SelectedTab = tab
                Exit Sub
            End If
            If frm Is Nothing Then
                ' Initializing is raised only while the form is being built, and the Catch lowers
                ' it again. Without that, an exception from InitializeTabForm would leave the flag
                ' stuck at True.
                MDI3D.Initializing = True
                frm = InitializeTabForm(frmType, tab)

                MDI3D.Initializing = False

            End If
            ' The form is made 26 pixels shorter and 10 pixels narrower than the tab control. For
            ' example, an 800 by 300 tab control gives a 774 by 290 form.
            frm.Height = MDI3D.TabControl.Height - 26
            frm.Width = MDI3D.TabControl.Width - 10
            ' Clearing first removes any form left on this reused page from an earlier docking, so
            ' the page shows only the new form.
            tab.Controls.Clear()
            tab.Controls.Add(frm)
            tab.Text = title
            MDI3D.TabControl.Controls.Add(tab)
            MDI3D.TabControl.SelectedTab = tab
            MDI3D.TabControl.Visible = True

        Catch ex As Exception
            MDI3D.Initializing = False
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' A closed non-modal form is disposed, so reopening a window the user closed needs a fresh
    ''' instance, just as a never-built window does. Both cases go through InitializeForm before
    ''' Show is called.
    ''' </summary>
    Sub ShowEForm(ByRef frm As Form, ByVal frme As FormEnum)
        If frm Is Nothing Then
            InitializeForm(frm, frme)
        End If

        If frm.IsDisposed = True Then
            InitializeForm(frm, frme)
        End If

        frm.Show()
    End Sub

End Module
