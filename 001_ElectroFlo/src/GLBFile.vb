' Saves, opens and imports models and keeps the shared path and undo/redo globals for the rest of
' the module. Saving makes the target writable, writes the model as XML through GlbXML, clears the
' model's Changed flag, records the session undo history and then refreshes the main window
' caption. Opening reads only the first line of a file to choose a loader, and the legacy OpenFile
' path also fills File_In, File_Out, db_name and db_dir from the path. Two helpers select the
' identity unit for every quantity and map legacy material ids to names.
Imports System.IO

Partial Module GlbFile

    Public sessionStartIndex As Integer
    Public File_Out As String
    Public File_In As String
    Public file_res As String
    Public db_dir As String
    Public anal_dir As String
    Public db_name As String
    Public Output_File As String
    Public RedoStack As New Stack(Of String)
    Public UndoStack As New Stack(Of String)
    Public UndoIndices As New Stack(Of Integer)
    Public RedoLines As New Stack(Of List(Of User_Functions.StringColorCmd))



    ''' <summary>
    ''' The order matters: Changed must be cleared before Set_MDI_Caption runs, or the caption would
    ''' keep the unsaved-changes asterisk.
    ''' </summary>
    Public Sub SaveDatabase(ByVal fileName As String, Optional ByVal ForceEFLO As Boolean = False)

        If IO.File.Exists(fileName) Then
            ' Setting Normal clears ReadOnly and Hidden, so overwriting an existing protected file
            ' does not fail on access.
            File.SetAttributes(fileName, FileAttributes.Normal)
        End If

        SaveXMLModel(fileName, ForceEFLO)

        EMod.Changed = False

        EMod.WriteSesUndoToHistory()

        Set_MDI_Caption()
    End Sub

    ''' <summary>
    ''' Thin pass-through; ForceEFLO goes unchanged to GlbXML.SaveXMLcmod.
    ''' </summary>
    Public Sub SaveXMLModel(ByVal filename As String, Optional ByVal ForceEFLO As Boolean = False)
        GlbXML.SaveXMLcmod(filename, ForceEFLO)
    End Sub


    ''' <summary>
    ''' Builds the title as product, fixed version, licence tag, then model name with "*" when
    ''' unsaved, then "Assembly - Part" when a part is current.
    ''' </summary>
    Public Sub Set_MDI_Caption()

        Dim demotag As String = " (Demo)"
        ' Only the last decimal digit counts: 13 gives 3 and " (Eval)", 21 gives 1 and no tag, and
        ' digits 4 to 9 keep the default " (Demo)".
        Select Case GlbLicenseE.licenseE_Permission Mod 10
            Case 2, 3
                demotag = " (Eval)"
            Case 1
                demotag = ""
            Case 0
                demotag = " (Demo)"
        End Select

        ' A full licence removes the tag whatever the permission digit was.
        If User.isFullyLicensed() Then
            demotag = ""
        End If

        ' With no models loaded the caption stops here, before EMod is read.
        If GlbModels.Count = 0 Then

            MDI3D.Text = "Pelrolia ElectroFlo™ " & 2018 & "." & 0 & demotag
            Exit Sub
        End If

        Dim model_name As String = EMod.FileName
        If EMod.Changed Then
            model_name &= "*"
        End If
        Dim part_name = ""
        If EMod.CurrentPart IsNot Nothing Then
            part_name = EMod.CurrentPart.AssemblyPtr.Name & " - " & EMod.CurrentPart.Name
        End If


        MDI3D.Text = "Pelrolia ElectroFlo™ " & 2018 & "." & 0 & demotag & "     " & model_name & "   -   " & part_name
    End Sub

    Public Sub Savefile_d310(ByRef File, ByRef demo)

    End Sub
    ''' <summary>
    ''' An XML header is checked first, so an .epak file that starts with "&lt;?xml" is still read
    ''' as plain XML. An empty file makes ReadLine return Nothing, and StartsWith then throws.
    ''' </summary>
    Public Sub OpenModelSelector(ByVal fileName As String)
        Dim FileStream As FileStream = File.Open(fileName, FileMode.Open)
        Dim streamReader As New StreamReader(FileStream)
        Dim firstLine As String = streamReader.ReadLine
        streamReader.Close()
        FileStream.Close()
        If firstLine.StartsWith("<?xml") Then
            Dim dbLocation As Boolean = False
            Dim modelE As GlbXML.DBModel = GlbXML.DeserializeModelE(fileName)
            GlbXML.LoadFromDBModel(modelE, fileName, dbLocation, True)
        ElseIf fileName.EndsWith(".epak") Then
            Dim dbLocation As Boolean = False
            ' .epak files are read as zip archives, and EMod.ZipPart picks the entry to
            ' deserialize.
            Dim modelE As GlbXML.DBModel = GlbXML.DeserializeModelzip(fileName, EMod.ZipPart)
            GlbXML.LoadFromDBModel(modelE, fileName, dbLocation, True)
        ElseIf firstLine.StartsWith("Electroflo Input File") Then
            Dim importdb As Boolean = True
            ' Legacy text inputs go to Openfile_310 with the import flag True, unlike OpenFile,
            ' which passes False.
            Openfile_310(fileName, importdb)
        Else
            ' Any other format goes to the external converter. Wait is True, so this line blocks
            ' until the converter exits. The quotes keep paths with spaces intact. The lines below
            ' then read the same path as XML.
            Shell(GlbDefinition.PthGUI & "ElectroFloAccessXMLConvert.exe" & " " & """" & fileName & """", AppWinStyle.NormalFocus, True)
            Dim dbLocation As Boolean = False
            Dim modelE As GlbXML.DBModel = GlbXML.DeserializeModelE(fileName)
            GlbXML.LoadFromDBModel(modelE, fileName, dbLocation, True)
        End If
    End Sub

    ''' <summary>
    ''' Offsets come in as strings and are turned into numbers with CDbl, which follows the current
    ''' culture. impType is cast straight to GlbXML.ImportType.
    ''' </summary>
    Public Function ImportModelSelector(ByVal fileName As String, Optional ByVal offSetX As String = "0.0", Optional ByVal offSetY As String = "0.0", Optional ByVal offSetZ As String = "0.0",
                                   Optional ByVal glbXDir As String = "X+", Optional ByVal glbYDir As String = "Y+", Optional ByVal impType As Integer = 0, Optional ByVal objName As String = "",
                                   Optional ByVal solConcat As String = "", Optional ByVal varsString As String = "") As Boolean
        Dim FileStream As FileStream = File.Open(fileName, FileMode.Open)
        Dim streamReader As New StreamReader(FileStream)
        Dim firstLine As String = streamReader.ReadLine
        streamReader.Close()
        FileStream.Close()
        ' Only XML is accepted for import; .epak and legacy text files fall to the warning.
        If firstLine.StartsWith("<?xml") Then
            Dim modelE As GlbXML.DBModel = GlbXML.DeserializeModelE(fileName)
            GlbXML.ImportFromXML(modelE, fileName, True, CDbl(offSetX), CDbl(offSetY), CDbl(offSetZ), glbXDir, glbYDir, CType(impType, GlbXML.ImportType), objName, solConcat, varsString)
            Return True
        Else
            ' No Return follows, so a rejected file makes the function return False.
            User.PrintWarn("Unable to import file < " & fileName & " >. Please open the file to make sure it is not corrupt and re-save it.")
        End If
    End Function

    ''' <summary>
    ''' Legacy loader. For "C:\m\a.db", afterSlash is 5, db_name is "a.db", and db_dir is Left(path,
    ''' 9 - 5) = "C:\m". With no backslash, Left gets a length of -1 and raises, which jumps to
    ''' Exit_Open.
    ''' </summary>
    Public Sub OpenFile(ByVal FileName As String)

        Dim temp_file_name As String = ""
        Dim afterSlash, lenName, lenOut As Integer
        Dim Name_v As String = ""
        File_In = FileName

        On Error GoTo Exit_Open

        afterSlash = File_In.LastIndexOf("\") + 1
        db_name = File_In.Substring(afterSlash, File_In.Length - afterSlash)

        File_Out = File_In
        lenOut = Len(File_Out)
        lenName = Len(db_name)
        db_dir = Left(File_Out, lenOut - (lenName + 1))


        ' File number 1 is hard-coded. The first Input field is a name, and the second is the
        ' version text that is tested below.
        FileOpen(1, File_In, OpenMode.Input)

        Input(1, temp_file_name)
        Input(1, Name_v)
        FileClose(1)

        size_forms()
        ' Only the exact text "Version 3.10" is loaded. Any other version shows a message, but the
        ' model is still redrawn.
        If Name_v = "Version 3.10" Then
            Openfile_310(File_In, False)
        Else
            MsgBox("Contact support to Open file older than version 2.00.")
        End If
        Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, True)
        MsgBox(File_In + " Loaded.")

' Reached both after a normal load and from any error. On error the load, redraw and "Loaded"
' message are skipped.
Exit_Open:
        FileClose(1)
    End Sub

    ''' <summary>
    ''' For each quantity, the first unit with offset 0 and multiplier 1 is chosen, meaning the unit
    ''' whose conversion leaves values unchanged. If a list has no such unit, that quantity's
    ''' current unit stays as it was.
    ''' </summary>
    Private Sub SetToSIUnits()
        For Each u As UnitE In EMod.LengthUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.LengthUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.ConvectionUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.ConvectionUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.CurrentUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.CurrentUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.PowerUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.PowerUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.HeatFluxUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.HeatFluxUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.ResistanceUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.ResistanceUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.TemperatureUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.TemperatureUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.VelocityUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.VelocityUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.VoltageUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.VoltageUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.DensityUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.DensityUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.ConductivityUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.ConductivityUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.ElectricalResistivityUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.ElectricalResistivityUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.SpecificHeatUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.SpecificHeatUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.ElectricalResistanceUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.ElectricalResistanceUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.ViscosityUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.ViscosityUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.ThermalExpansionCoefUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.ThermalExpansionCoefUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.MassFlowRateUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.MassFlowRateUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.AreaThermResistUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.AreaThermResistUnit = u
                Exit For
            End If
        Next

        For Each u As UnitE In EMod.AreaElecResistUnits
            If u.ConversionConst = 0.0 AndAlso u.ConversionMult = 1.0 Then
                EMod.AreaElecResistUnit = u
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Maps legacy material ids to names. Ids above 100 index the model's material list after
    ''' subtracting 100, so 103 reads entry 3. Ids 1 to 11 are fixed built-in names.
    ''' </summary>
    Public Function getMatNameFrom31id(ByVal matID As Integer) As String
        Try
            If matID > 100 Then
                ' matID is reduced before the lookup, so a failed lookup for 150 returns "User50",
                ' not "User150".
                matID -= 100
                Return EMod.Materials_Model(matID).Name
            End If
            Select Case matID
                Case 1
                    Return "Fluid"
                Case 2
                    Return "Aluminum"
                Case 3
                    Return "Copper"
                Case 4
                    Return "Gold"
                Case 5
                    Return "Lead"
                Case 6
                    Return "Platinum"
                Case 7
                    Return "Silicon"
                Case 8
                    Return "Silver"
                Case 9
                    Return "Steel_Carbon"
                Case 10
                    Return "Steel_Stainless"
                Case 11
                    Return "Insulator"
                Case Else
                    ' Ids of 0, negative ids and 12 to 100 throw here on purpose, so the catch
                    ' returns "User" plus the id, for example "User0".
                    Throw New Exception
            End Select
        Catch ex As Exception
            Return "User" & matID
        End Try
    End Function
End Module
