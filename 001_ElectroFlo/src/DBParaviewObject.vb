' Holds an object's type and name as two strings; the two-argument constructor sets both, and the
' empty one serves deserialization.
Partial Public Module GlbXML
    Partial Public Class DBModel
        <Serializable()> _
         Public Class DBParaviewObject
            Public objType As String
            Public objName As String
            Public Sub New()

            End Sub
            Friend Sub New(ByVal objType_ As String, ByVal objName_ As String)
                Me.objName = objName_
                Me.objType = objType_
            End Sub
        End Class
    End Class
End Module
