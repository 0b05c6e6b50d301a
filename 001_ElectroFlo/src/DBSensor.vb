' Records a sensor's name, type and two corner coordinates for XML storage, either copied from a
' SensorE or built from a name and type alone.
Imports System.Xml.Serialization

Partial Public Module GlbXML
    Partial Public Class DBModel
        <Serializable()> _
         Public Class DBSensor
            Public name As String
            Public type As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public Sub New()

            End Sub
            Friend Sub New(ByVal sp As GlbBlk.SensorE)
                Me.name = sp.Name
                Me.type = sp.Type
                Me.x1 = sp.X1
                Me.y1 = sp.Y1
                Me.z1 = sp.Z1
                Me.x2 = sp.X2
                Me.y2 = sp.Y2
                Me.z2 = sp.Z2
            End Sub
            ''' <summary>
            ''' Only name and type are set here, so all six coordinates stay at 0; the enum value is
            ''' narrowed to its Byte number.
            ''' </summary>
            Friend Sub New(ByVal name_ As String, ByVal type_ As GlbBlk.SensorE.STypeEnum)
                Me.name = name_
                Me.type = type_
            End Sub

        End Class
    End Class
End Module
