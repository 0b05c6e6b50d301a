''' <summary>
''' Holds boolean switches per object kind plus assembly, part and group lists, which the
''' constructor creates as empty lists rather than leaving Nothing; the class is marked
''' serializable.
''' </summary>
Module GlbParaview
    <Serializable()> Public Class Paraview
        Public Solids As Boolean
        Public Hidden As Boolean
        Public Materials As Boolean
        Public Parts As Boolean
        Public Assemblies As Boolean
        Public Circuits As Boolean
        Public AssemblyList As List(Of GlbAssembly.Assembly)
        Public PartList As List(Of GlbAssembly.PaRtE)
        Public GroupList As List(Of GlbGroup.Group)
        Public Sub New()
            AssemblyList = New List(Of GlbAssembly.Assembly)
            PartList = New List(Of GlbAssembly.PaRtE)
            GroupList = New List(Of GlbGroup.Group)
        End Sub
    End Class
End Module
