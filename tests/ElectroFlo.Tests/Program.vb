Imports ElectroFlo.GlbDefinition

''' <summary>
''' The program as it is after a successful licence check: the main window shown (its Load has run),
''' Get_GUI_Permission's full permission and CheckOutHPU's licence timer set, and models made through the main window's New.
''' </summary>
Public Module Program
    Private started As Boolean

    Public Function Main() As MDI3D
        If Not started Then
            GlbLicenseE.licenseE_Permission = 1
            ElectroFlo.My.MyProject.Forms.MDI3D.Show()
            ' CheckOutHPU leaves the licence heartbeat running after a successful check.
            ElectroFlo.My.MyProject.Forms.MDI3D.TimerLicense.Start()
            Application.DoEvents()
            started = True
        End If
        Return ElectroFlo.My.MyProject.Forms.MDI3D
    End Function

    ''' <summary>Closes any open model and creates a new one from the template in a fresh folder.</summary>
    Public Function NewModel(ByVal name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "eflo-tests", name & "-" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name & ".eflo")
        Main().CheckOpenedModel()
        Main().CreateNewModel(file)
        Application.DoEvents()
        Return file
    End Function

    ''' <summary>Types commands into the console, as a user or a session file does.</summary>
    Public Sub Cmd(ByVal commands As String)
        ElectroFlo.My.MyProject.Forms.frmCmd.UserCall(commands)
        Application.DoEvents()
    End Sub

    ''' <summary>The console lines printed so far.</summary>
    Public Function ConsoleLines() As List(Of String)
        Return User_Functions.lstCommands_.Select(Function(c) c.str).ToList()
    End Function

    ''' <summary>The console's error lines printed after the first mark lines.</summary>
    Public Function ErrorsAfter(ByVal mark As Integer) As String
        Return String.Join(vbLf, ConsoleLines().Skip(mark).Where(Function(s) s.StartsWith("// Error") OrElse s.StartsWith("Invalid")))
    End Function
End Module
