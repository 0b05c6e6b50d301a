''' <summary>
''' Holds five byte fields plus a string list Tamb_Var and an array list BCPlanes, both created
''' empty by the constructor.
''' </summary>
Module GlbTranslate
    Public Class Translate
        Public FrstIns As Byte
        Public SecIns As Byte
        Public ThrdIns As Byte
        Public InsBak As Byte
        Public IPCBFrst As Byte
        Public Sub New()
            Tamb_Var = New List(Of String)
            BCPlanes = New List(Of Array)
        End Sub
        Public Tamb_Var As List(Of String)
        Public BCPlanes As List(Of Array)
    End Class
End Module
