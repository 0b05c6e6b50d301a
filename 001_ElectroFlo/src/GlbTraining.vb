Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.CodeDom.Compiler
Imports VB = Microsoft.VisualBasic
Imports System.Security
Imports System.Configuration.Install

Public Module GlbTraining

    Public Const EXAMPLES_FILENAME As String = "examples.xml"

    ''' <summary>
    ''' Root object of examples.xml; XmlSerializer maps the two public lists to elements by field
    ''' name, so renaming a field changes the file format, and a file missing an element loads with
    ''' that list left empty.
    ''' </summary>
    <Serializable()> _
    Public Class ApplicationHelp
        Public trainingExamples As New List(Of TrainingExample)
        Public examples As New List(Of TrainingExample)
    End Class

    ''' <summary>
    ''' One example entry; modelPath is a bare file name that is resolved against the bundled
    ''' Examples folder and against the user's own Examples folder.
    ''' </summary>
    <Serializable()> _
    Public Class TrainingExample
        Public display As String
        Public modelPath As String
        Public isNewModel As Boolean
        Public helpPath As String

        Public Function GetFullModelPath() As String
            ' PthGUI is concatenated directly, so it must already end with a path separator for
            ' this to form a valid path.
            Return GlbDefinition.PthGUI & "Examples\" & modelPath
        End Function

        Public Function GetFullDestinationPath() As String
            ' Creates the user's Examples folder on demand, so callers can write to the returned
            ' path without checking the directory first.
            Dim pthExamplesDir As String = GlbDefinition.User.GetEFloDocsDir() & "\Examples"
            If (Not System.IO.Directory.Exists(pthExamplesDir)) Then
                System.IO.Directory.CreateDirectory(pthExamplesDir)
            End If

            Return pthExamplesDir & "\" & modelPath
        End Function

        Public Overrides Function ToString() As String
            ' Lets list controls that display these objects show the display label.
            Return display
        End Function
    End Class

    ''' <summary>
    ''' Returns Nothing when examples.xml is absent, so callers must check for Nothing. Malformed
    ''' XML throws from Deserialize, and the Finally still closes the reader.
    ''' </summary>
    Function LoadApplicationHelp() As ApplicationHelp
        Dim applicationHelp As ApplicationHelp = Nothing

        Dim pthFile As String = GlbDefinition.PthGUI & EXAMPLES_FILENAME
        If (File.Exists(pthFile)) Then
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ApplicationHelp))

            Dim reader As StreamReader = New StreamReader(pthFile)
            Try
                applicationHelp = DirectCast(serializer.Deserialize(reader), ApplicationHelp)
            Finally
                reader.Close()
            End Try
        End If

        Return applicationHelp
    End Function

    ''' <summary>
    ''' Builds a single-entry ApplicationHelp and writes it to the same file that
    ''' LoadApplicationHelp reads, replacing any existing copy; the examples list is written empty.
    ''' </summary>
    Sub CreateTrainingExamplesFile()
        Dim applicationHelp As ApplicationHelp = New ApplicationHelp

        Dim trainingExample As TrainingExample = New TrainingExample
        trainingExample.display = "Example Model 1"
        trainingExample.modelPath = "Ex_1.eflo"
        trainingExample.isNewModel = False
        trainingExample.helpPath = "http://www.taltavex.example/help"
        applicationHelp.trainingExamples.Add(trainingExample)

        Dim pthFile As String = GlbDefinition.PthGUI & EXAMPLES_FILENAME
        Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ApplicationHelp))
        Dim writer As StreamWriter = New StreamWriter(pthFile)
        serializer.Serialize(writer, applicationHelp)
        writer.Close()
    End Sub

End Module
