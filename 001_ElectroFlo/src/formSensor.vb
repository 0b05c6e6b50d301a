''' <summary>
''' Sensor panel that adds nothing to the shared ControlTemplate base.
''' </summary>
Public Class formSensor
    Inherits ControlTemplate
End Class
