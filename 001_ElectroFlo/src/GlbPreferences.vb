' Keeps the user's global interface settings in one shared Preferences instance and stores them in
' a plain-text file in the user's ElectroFlo documents folder. Load reads that file if it exists
' and otherwise writes the defaults. Save rewrites the whole file. AddOpenedModel updates the
' recent-model list, saves, and refreshes the recent-files menu. The file alternates a description
' line with a value line, so Load reads each value by a fixed index and Save must keep the same
' order.
Option Strict On
Option Explicit On
Imports System.IO

Module GlbPreferences
    ''' <summary>
    ''' The single shared instance. Load's first-run branch saves this instance rather than Me.
    ''' </summary>
    Public prefs As New Preferences()
    Public Class Preferences
        ''' <summary>
        ''' Starts as Wizard, but Load switches it to Expert when the file is missing, unreadable or
        ''' holds a bad mode value.
        ''' </summary>
        Public GUImode As guiModeEnum = guiModeEnum.Wizard
        Public MouseOverHighlight As Boolean = True
        Public OpenSolidFormOnClick As Boolean = True
        Public OpenBlockFormOnClick As Boolean = True
        Public ColorListviewItems As Boolean = True
        Public AutoUpdate3D As Boolean = True
        Public Dock3D As Boolean = True
        Public DockListView As Boolean = False
        Public PopUpMessages As Boolean = False
        ''' <summary>
        ''' Save writes it and Load parses it with CSng, so both use the current culture's number
        ''' format.
        ''' </summary>
        Public MaxMemory As Single = 2
        ''' <summary>
        ''' Holds the most recent model first. AddOpenedModel keeps it to at most 20 entries.
        ''' </summary>
        Public openedModels As New List(Of String)
        Public ParaviewLocation As String

        ''' <summary>
        ''' Save writes these integer values to the file. Renumbering them would change how existing
        ''' saved files are read.
        ''' </summary>
        Public Enum guiModeEnum
            Expert = 0
            Standard = 1
            Wizard = 2
        End Enum

        Public Function GetPrefsLocation() As String
            Return GlbDefinition.User.GetEFloDocsDir() & "\glbPrefs.txt"
        End Function

        Public Sub Load()
            Try
                Dim eFloDocsDir As String = GlbDefinition.User.GetEFloDocsDir()
                Dim fileName As String = GetPrefsLocation()
                ' On first run there is nothing to read, so the folder is created if needed and
                ' the defaults are written out.
                If Not System.IO.File.Exists(fileName) Then
                    'It hasn't been set yet, so default to lowest GUI possible
                    GUImode = guiModeEnum.Expert
                    If Not IO.Directory.Exists(eFloDocsDir) Then IO.Directory.CreateDirectory(eFloDocsDir)
                    prefs.Save()  'Save the default preferences to disk
                Else
                    'load it from disk
                    Dim lines() As String = IO.File.ReadAllLines(fileName)
                    'Browse through prefs file and try to read them all in
                    Try
                        ' Values sit on odd indexes, each below its description line: 1 is the GUI
                        ' mode, 3 through 17 are the flags in Save's order, and 19 is MaxMemory.
                        ' Each value has its own Try, so a missing or malformed line leaves that
                        ' field unchanged and reading continues. Only GUImode falls back to
                        ' Expert.
                        GUImode = CType(CInt(lines(1)), guiModeEnum)
                    Catch
                        GUImode = guiModeEnum.Expert
                    End Try
                    Try
                        MouseOverHighlight = Boolean.Parse(lines(3))
                    Catch ex As Exception
                    End Try
                    Try
                        OpenSolidFormOnClick = Boolean.Parse(lines(5))
                    Catch ex As Exception
                    End Try
                    Try
                        OpenBlockFormOnClick = Boolean.Parse(lines(7))
                    Catch ex As Exception
                    End Try
                    Try
                        ColorListviewItems = Boolean.Parse(lines(9))
                    Catch ex As Exception
                    End Try
                    Try
                        AutoUpdate3D = Boolean.Parse(lines(11))
                    Catch ex As Exception
                    End Try
                    Try
                        Dock3D = Boolean.Parse(lines(13))
                    Catch ex As Exception
                    End Try
                    Try
                        DockListView = Boolean.Parse(lines(15))
                    Catch ex As Exception
                    End Try
                    Try
                        PopUpMessages = Boolean.Parse(lines(17))
                    Catch ex As Exception
                    End Try
                    Try
                        MaxMemory = CSng(lines(19))
                    Catch ex As Exception
                    End Try
                    Try
                        If lines.Length > 20 Then
                            Dim numRecentFiles As Integer = CInt(lines(20).Split(" "c)(0))
                            For i As Integer = 0 To numRecentFiles - 1
                                Dim file As String = lines(21 + i)
                                ' Models no longer on disk are dropped from the list. They still
                                ' count toward the index of the Paraview line.
                                If System.IO.File.Exists(file) Then
                                    openedModels.Add(file)
                                End If
                            Next
                            If lines.Length > 21 + numRecentFiles Then
                                ' Save writes the Paraview header right after the last path and
                                ' the location after that. With 2 recent models, the paths are at
                                ' 21 and 22, the header at 23 and the location at 24.
                                ParaviewLocation = lines(22 + numRecentFiles)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                'If anything goes wrong, set it to the lowest gui possible
                GUImode = guiModeEnum.Expert
            End Try
        End Sub
        Public Sub Save()
            Dim fileName As String = GetPrefsLocation()
            ' FileMode.Create overwrites any existing file. UTF8Encoding(False) writes no
            ' byte-order mark.
            Dim sw As New IO.FileStream(fileName, FileMode.Create)
            Dim swr As New StreamWriter(sw, New System.Text.UTF8Encoding(False))
            swr.WriteLine("GUI Mode (0 = Expert, 1 = Standard, 2 = Wizard)")
            swr.WriteLine(CInt(GUImode))
            swr.WriteLine("Mouse Over Graphics Highlights (True, False)")
            swr.WriteLine(MouseOverHighlight)
            swr.WriteLine("Open Solid Form on solid click (True, False)")
            swr.WriteLine(OpenSolidFormOnClick)
            swr.WriteLine("Open Block Form on block click (True, False)")
            swr.WriteLine(OpenBlockFormOnClick)
            swr.WriteLine("Color Listview Items (True, False)")
            swr.WriteLine(ColorListviewItems)
            swr.WriteLine("Automatically Update 3D View (True, False)")
            swr.WriteLine(AutoUpdate3D)
            swr.WriteLine("Dock 3D Window in Main ElectroFlo window (True, False)")
            swr.WriteLine(Dock3D)
            swr.WriteLine("Dock ListView Window in Main ElectroFlo window (True, False)")
            swr.WriteLine(DockListView)
            swr.WriteLine("Pop Up Messages After Every Command (True, False)")
            swr.WriteLine(PopUpMessages)
            swr.WriteLine("Maximum Memory to Use for Geometry Import")
            swr.WriteLine(MaxMemory)
            ' The count comes before the paths so Load knows how many lines to take before the
            ' Paraview header.
            swr.WriteLine(openedModels.Count & " Recent Models")
            For i As Integer = 0 To openedModels.Count - 1
                swr.WriteLine(openedModels(i))
            Next
            swr.WriteLine("Location of Paraview executable")
            swr.WriteLine(ParaviewLocation)
            swr.Flush()
            swr.Close()
            sw.Close()
        End Sub

        Public Sub AddOpenedModel(ByVal fileName As String)
            ' Re-opening a listed model moves it to the front instead of duplicating it. With [A,
            ' B], adding B gives [B, A].
            If openedModels.Contains(fileName) Then openedModels.Remove(fileName)
            openedModels.Insert(0, fileName)
            ' Only one item is added per call, so removing the last (oldest) entry keeps the count
            ' at 20.
            If openedModels.Count > 20 Then openedModels.RemoveAt(openedModels.Count - 1) 'Don't allow more than 20
            ' The change is saved to disk immediately, and the main window's recent menu is
            ' rebuilt from the updated list.
            Save()
            My.Forms.MDI3D.AddRecentToMenu()
        End Sub
    End Class
End Module
