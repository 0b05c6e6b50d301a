Imports System.IO

Module GlbUpdateE

    ' Determine whether or not ElectroFlo is open multiple times
    Public Function IsElectroFloOpenMultipleTimes() As Boolean
        ' Counts processes named exactly "ElectroFlo", case-sensitive and without the extension;
        ' the running instance counts itself, so a count above one means another copy is open.
        Dim aryProcesses() As Process = Process.GetProcesses()

        Dim dbgString As String = ""
        Dim intNumElectroFlos As Integer = 0
        For Each proc As Process In aryProcesses
            dbgString += proc.ProcessName & vbCrLf
            If (proc.ProcessName = "ElectroFlo") Then
                intNumElectroFlos += 1
            End If
        Next

        If (intNumElectroFlos > 1) Then
            Return True
        Else
            Return False
        End If

    End Function

    ' Drive update process
    Public Sub UpdateElectroFlo()
        ' The updater is not started while another instance runs, because this method ends only
        ' the current process.
        If (IsElectroFloOpenMultipleTimes()) Then
            MsgBox("Multiple Instances of ElectroFlo are open. Please close all other instances of ElectroFlo and then click Check for Updates again.")
            Exit Sub
        End If

        Dim mbr As MsgBoxResult = MsgBox("Warning: this will close your instance of ElectroFlo. Are you sure you would like to continue?", MsgBoxStyle.YesNo)
        If (mbr = MsgBoxResult.Yes) Then

            ' Saving has to come before Shell and End, since End stops the process at once with no
            ' further chance to save.
            PromptSaveCmod()

            ' Quotes the updater path so spaces in it survive, and passes the current version as
            ' the updater's single argument.
            Shell("""" & GlbDefinition.PthGUI & "EFlo_Update.exe"" " & GlbDefinition.User.GetVersion(), AppWinStyle.NormalFocus)

            End 'Quit app
        End If
    End Sub

    Public Sub PromptSaveCmod()
        If (GlbModelE.EMod IsNot Nothing) Then
            ' Prompts only when the model has unsaved changes and the user is licensed; unlicensed
            ' users get no save prompt.
            If (GlbModelE.EMod.Changed AndAlso Not GlbDefinition.User.isNotLicensed()) Then
                Dim mbr As MsgBoxResult = MsgBox("Would you like to save model [" & GlbModelE.EMod.ToString() & "]?", MsgBoxStyle.YesNo)
                If (mbr = MsgBoxResult.Yes) Then
                    GlbFile.SaveDatabase(GlbModelE.EMod.FileName, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the first word of the downloaded version file and then either reports that an install
    ''' is required, starts the update when that version is greater than the running one, or, if
    ''' blnPromptIfUpToDate is set, reports the version is current. For example, a first line "2.1
    ''' release notes" gives newVersion "2.1".
    ''' </summary>
    Public Sub CheckVersionIsUpToDate(Optional ByVal blnPromptIfUpToDate As Boolean = True)
        Dim pNewVerInfoLctn As String = GetVersionInfoLocation()
        ' An empty path means the download returned without producing a file.
        If (pNewVerInfoLctn = "") Then
            Throw New Exception("Unable to update")
        End If

        ' Open version.txt and read the first string of characters from the beginning until you hit a space
        Dim pr_File As StreamReader = My.Computer.FileSystem.OpenTextFileReader(pNewVerInfoLctn)
        Try
            Dim line As String = pr_File.ReadLine
            ' A blank or missing first line skips every check, so the up-to-date message still
            ' appears if requested.
            If (line IsNot Nothing AndAlso line.Trim(" "c) <> "") Then

                Dim newVersion As String = line.Split(New Char() {" "c}, System.StringSplitOptions.RemoveEmptyEntries)(0)

                If (newVersion <> "") Then
                    ' A first word starting with INSTALL, in any letter case, gets only a message
                    ' and never launches the updater.
                    If (newVersion.ToUpper().StartsWith("INSTALL")) Then
                        MsgBox("There is a new version of ElectroFlo that needs to be installed.")
                        blnPromptIfUpToDate = False ' prevent a second message
                    Else
                        Dim isNewVersionGreaterThanCurrent As boolean = GlbDefinition.User.isReadInGreaterThanVersion(newVersion, GlbDefinition.User.GetVersion())
                        If (isNewVersionGreaterThanCurrent) Then
                            ' If the user agrees, UpdateElectroFlo ends the process here, so
                            ' neither the Finally below nor the closing message runs.
                            UpdateElectroFlo()
                            blnPromptIfUpToDate = False ' no need to prompt for up to date; we have already prompted that we have a new version
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        Finally
            pr_File.Close()
        End Try

        If (blnPromptIfUpToDate) Then
            MsgBox("Version is up to date.")
        End If
    End Sub


    Public Function GetVersionInfoLocation() As String

        Dim strArchitecture As String = "x64"
        strArchitecture = "x64"

        Dim urlVersionTextFile As String = "http://www.taltavex.example/EFlo/download/4-6-" & strArchitecture & "/version.txt"

        ' Download latest Version.text file
        Dim pthNewVerInfoFile As String = ""
        ' Deletes any earlier copy first, so the existence check after the download cannot mistake
        ' a stale file for a fresh one.
        Dim pthNewVerInfoTempIsOn As String = GlbDefinition.User.GetEFloDocsDir() & "\version.txt"
        If (File.Exists(pthNewVerInfoTempIsOn)) Then
            System.IO.File.Delete(pthNewVerInfoTempIsOn)
        End If

        ' DownloadFile throws on network or server failure, so the empty-string return is reached
        ' only if the call returns without creating the file.
        My.Computer.Network.DownloadFile(urlVersionTextFile, pthNewVerInfoTempIsOn)
        If (File.Exists(pthNewVerInfoTempIsOn)) Then
            pthNewVerInfoFile = pthNewVerInfoTempIsOn
        End If

        Return pthNewVerInfoFile
    End Function

End Module
