' Snapshots a model's display colors as color names so they can be stored in XML and read back.
' The constructor that takes an EModel reads each of its color properties and passes it through
' GlbDefinition.User.getColorName, filling one String field per colored item. The empty
' constructor leaves every field Nothing and is the one an XML serializer calls before it applies
' the stored values.
Imports System.Reflection
Partial Public Module GlbXML
     Partial Public Class DBModel


        ''' <summary>
        ''' Each public field is written under its own name, so renaming a field changes the stored
        ''' format, and files written before the rename will not fill it.
        ''' </summary>
        <Serializable()> _
         Public Class DBColors

            Public temperature As String
            Public heatFlux As String
            Public heatedVolume As String
            Public convection As String
            Public radiation As String
            Public pointSource As String
            Public velocity As String
            Public resistance As String
            Public voltage As String
            Public current As String
            Public linkThermal As String
            Public linkElectrical As String
            Public linkThermElectric As String
            Public via As String
            Public node As String
            Public highlight As String
            Public mouseOver As String
            Public background As String
            Public coordFrame As String
            Public mesh As String
            Public keyPlane As String
            Public porosity As String
            ''' <summary>
            ''' Needed by the serializer, which requires a public parameterless constructor; every
            ''' field stays Nothing until the stored values are applied.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' The model must not be Nothing. Each color is converted on its own, so adding a color
            ''' means adding both a field and a line here.
            ''' </summary>
            Friend Sub New(ByVal mdl As GlbModelE.EModel)
                temperature = GlbDefinition.User.getColorName(mdl.TemperatureColor)
                heatFlux = GlbDefinition.User.getColorName(mdl.HeatFluxColor)
                heatedVolume = GlbDefinition.User.getColorName(mdl.HeatedVolumeColor)
                convection = GlbDefinition.User.getColorName(mdl.ConvectionColor)
                radiation = GlbDefinition.User.getColorName(mdl.RadiationColor)
                pointSource = GlbDefinition.User.getColorName(mdl.PointSourceColor)
                velocity = GlbDefinition.User.getColorName(mdl.VelocityColor)
                resistance = GlbDefinition.User.getColorName(mdl.ResistanceColor)
                voltage = GlbDefinition.User.getColorName(mdl.VoltageColor)
                current = GlbDefinition.User.getColorName(mdl.CurrentColor)
                linkThermal = GlbDefinition.User.getColorName(mdl.LinkThermalColor)
                linkElectrical = GlbDefinition.User.getColorName(mdl.LinkElectricalColor)
                linkThermElectric = GlbDefinition.User.getColorName(mdl.LinkThermElectricColor)

                via = GlbDefinition.User.getColorName(mdl.ViaColor)
                node = GlbDefinition.User.getColorName(mdl.NodeColor)
                highlight = GlbDefinition.User.getColorName(mdl.HighlightColor)
                mouseOver = GlbDefinition.User.getColorName(mdl.MouseOverColor)

                background = GlbDefinition.User.getColorName(mdl.BackgroundColor)
                coordFrame = GlbDefinition.User.getColorName(mdl.CoordFrameColor)
                mesh = GlbDefinition.User.getColorName(mdl.MeshColor)
                keyPlane = GlbDefinition.User.getColorName(mdl.KeyPlaneColor)
                porosity = GlbDefinition.User.getColorName(mdl.PorosityColor)
            End Sub
        End Class
    End Class
End Module
