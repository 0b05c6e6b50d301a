' Holds a whole model as one serializable object graph. XmlSerializer writes Version as an
' attribute on the root element and each other public field as a child element. When a model file
' is read, it rebuilds the graph through the empty constructor.
Imports ElectroFlo.LoadAll
Imports OGLShell
Imports System.Windows.Forms
Imports System.Xml

Partial Public Module GlbXML

    <Serializable()> Partial Public Class DBModel
        ''' <summary>
        ''' Written as an attribute on the DBModel element rather than as a child element like every
        ''' other field.
        ''' </summary>
        <Xml.Serialization.XmlAttribute()> Public Version As String
        Public modelParams As DBModelParams
        Public outputParams As DBOutputParams
        ''' <summary>
        ''' Each list is written as a wrapper element with one child per item. Nothing initializes
        ''' these fields, so a list absent from the file stays Nothing after reading.
        ''' </summary>
        Public outputIvls As List(Of DBOutputIVL)
        Public solverParams As DBSolverParams
        Public transIvls As List(Of DBTransIVL)
        Public turbParams As DBTurbParams
        '************  Layout  ***********
        Public assemblies As List(Of DBAssembly)
        Public parts As List(Of DBPart)
        Public solids As List(Of DBSolid)
        Public functions As List(Of DBFunction)
        Public tables As List(Of DBTable)
        Public materials As List(Of DBMaterial)
        ''' <summary>
        ''' Unlike its neighbours this is a single fluid rather than a list, so a model carries only
        ''' one current fluid.
        ''' </summary>
        Public currentFluid As DBFluid
        Public correlations As List(Of DBCorrelation)
        Public nodes As List(Of DBNode)
        Public temperatures As List(Of DBTemperature)
        Public currents As List(Of DBCurrent)
        Public heatedVolumes As List(Of DBHeatedVolume)
        Public heatFluxes As List(Of DBHeatFlux)
        Public radiations As List(Of DBRadiation)
        Public resistances As List(Of DBResistance)
        Public velocities As List(Of DBVelocity)
        Public voltages As List(Of DBVoltage)
        Public convections As List(Of DBConvection)
        Public convectionRegions As List(Of DBConvectionRegion)
        Public radNetPlanes As List(Of DBRadNetPlane)
        Public heatExchangers As List(Of DBHeatExchanger)
        Public externalWires As List(Of DBExternalWire)
        Public links As List(Of DBLink)
        Public fans As List(Of DBFan)
        Public vents As List(Of DBVent)
        Public inletOutlets As List(Of DBInletOutlet)
        Public solidResistances As List(Of DBSolidResistance)
        Public userKeys As List(Of DBUserKey)
        Public keyPointMesh As List(Of DBKeyPtMesh)
        Public groups As List(Of DBGroup)
        Public coordFrames As List(Of DBCoordFrame)
        Public vias As List(Of DBVia)
        Public boardLayers As List(Of DBBoardLayers)
        ''' <summary>
        ''' A single colour settings object, serialized as one element rather than a list.
        ''' </summary>
        Public colors As DBColors
        Public paraviewObjects As List(Of DBParaviewObject)
        Public flowbars As List(Of DBFlowbar)
        Public sensors As List(Of DBSensor)
        Public units As List(Of DBUnit)

        ''' <summary>
        ''' XmlSerializer needs a parameterless constructor to read a model back.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Module
