' Provides command-level helpers that act on the current model in GlbModel.CMod: removing unused
' boundary conditions and zero-volume blocks, loading result files, reading material libraries,
' and importing component files. Most commands log their own call with User.PrintCmd and then a
' summary with User.PrintComment once the work is done. importmatlib and getlibmats read the same
' fixed-offset record layout. importmatlib adds new materials to GlbMat.Materials, while
' getlibmats only acts on IDs already present in the model as "User" & ID materials and moves
' solids onto the named material. import_components_csv calls import once per CSV row, using
' getFileInSubDirectory to find each .eflo file, and then runs create_blocks_from_solid_def and
' redraws.
Partial Friend Module GlbUtility
    Partial Public Class Utility

        Public Sub deleteunusedbcs()
            ' With no model loaded nothing is deleted and, unlike delete0thickblks, no command is
            ' logged.
            If Not GlbModel.CMod Is Nothing Then
                GlbModel.CMod.DeleteUnusedBCs()
                User.PrintCmd("deleteunusedbcs()", True)
            End If
        End Sub

        ''' <summary>
        ''' Returns the number of blocks deleted, which is 0 when no model is loaded or no block of
        ''' a complex or imported solid has zero volume.
        ''' </summary>
        Public Function delete0thickblks() As Integer
            Dim blkCount As Integer = 0
            Dim blkNamesString As String = ""
            If Not GlbModel.CMod Is Nothing Then
                ' Blocks are gathered into this separate list before any Delete call, so the
                ' Components collections are not being enumerated while blocks are removed.
                Dim blks As New List(Of GlbBlk.Block)
                For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                    ' Only complex and imported solids are scanned, so blocks of every other solid
                    ' type are never candidates.
                    If TypeOf sol Is GlbGeom.Solid_Complex OrElse TypeOf sol Is GlbGeom.Solid_Imported Then
                        For Each blk As GlbBlk.Block In sol.Components.Values
                            ' The comparison is exact, so a block with a tiny but non-zero volume
                            ' is kept.
                            If blk.getVolume = 0 Then blks.Add(blk)
                        Next
                    End If
                Next
                blkCount = blks.Count
                For i As Integer = blks.Count - 1 To 0 Step -1
                    Dim blk As GlbBlk.Block = blks.Item(i)
                    ' Names are joined with a trailing space, and the non-empty string later
                    ' selects the "deleted" message over the "none found" one.
                    blkNamesString &= blk.ToString & " "
                    blk.Delete()
                Next
            End If
            ' The command is logged even when no model is loaded, and in that case the "No 0
            ' thickness blocks" message follows.
            User.PrintCmd("delete0thickblks()", True)
            If blkNamesString <> "" Then
                User.PrintComment("The following blocks were deleted: " & blkNamesString, False)
            Else
                User.PrintComment("No 0 thickness blocks were found.", False)
            End If
            Return blkCount
        End Function

        Public Sub readresults(ByVal filename As String)
            GlbResults.result.ReadResults(filename)
        End Sub
        Public Sub readVTKresults(ByVal filename As String)
            GlbResults.result.ReadVTKResults(filename, False, True)
        End Sub

        Public Sub results3d(Optional ByVal objType As formResults3D.ObjTypeEnum = formResults3D.ObjTypeEnum.Block, Optional ByVal resType As formResults3D.ResTypeEnum = formResults3D.ResTypeEnum.TempMax)
        End Sub

        Public Sub drawcritical(Optional ByVal drawType As CritDrawType = CritDrawType.Block, Optional ByVal critColorName As String = "Red", Optional ByVal warnColorName As String = "Yellow", Optional ByVal normalColorName As String = "Green")
        End Sub

        Public Sub transparency()
        End Sub

        ''' <summary>
        ''' Times two of four loops that read the same five-entry table with and without Math.Abs.
        ''' </summary>
        Public Sub testabs()
            Dim count As Integer = 10000000
            Dim checklist() As Integer = New Integer() {2, 3, 4, 5, 7}
            Dim checkint As Integer = 0
            Dim t As Date = Now
            ' The For bound is inclusive, so each loop runs 10,000,001 times, and i Mod 5 keeps
            ' the index within the five entries.
            For i As Integer = 0 To count
                checkint = Math.Abs(checklist(i Mod 5))
            Next
            Dim starttNoAbs As Date = Now
            For i As Integer = 0 To count
                checkint = (checklist(i Mod 5))
            Next
            Dim endtNoAbs As Date = Now
            For i As Integer = 0 To count
                checkint = Math.Abs(checklist(i Mod 5))
            Next
            Dim startt As Date = Now
            For i As Integer = 0 To count
                checkint = (checklist(i Mod 5))
            Next
            Dim et As Date = Now
            ' The later timestamp is passed before the earlier one, so "Abs" covers the first loop
            ' (t to starttNoAbs) and "Not Abs" covers the second (starttNoAbs to endtNoAbs).
            User.printTimeEllapsed("Abs = ", starttNoAbs, t)
            User.printTimeEllapsed("Not Abs = ", endtNoAbs, starttNoAbs)

        End Sub
        ''' <summary>
        ''' Reads records of fixed line offsets and creates each material whose cleaned name is not
        ''' yet in GlbMat.Materials, leaving existing materials unchanged.
        ''' </summary>
        Public Sub importmatlib(ByVal fileName As String)
            If Not IO.File.Exists(fileName) Then
                Throw New Exception("File < " & fileName & " > does not exist")
            End If
            Dim lines As String() = IO.File.ReadAllLines(fileName)

            Dim splitLine() As String
            ' Fields may be separated by spaces, commas or tabs, and RemoveEmptyEntries lets runs
            ' of separators count as one.
            Dim delimiters(2) As String
            delimiters(0) = " "
            delimiters(1) = ","
            delimiters(2) = ControlChars.Tab

            Dim countline As Integer = 0
            Dim matID As String = 0
            Dim matCopperPercent As Byte = 0
            Dim matGFPercent As Byte = 0
            Dim matMPCount As Integer = 0
            Dim matURef As Single = 0
            Dim matTRef As Single = 0
            Dim matC1 As Single = 0
            Dim matC2 As Single = 0
            Dim matC3 As Single = 0
            Dim matC4 As Single = 0
            Dim matMPDesc As String = ""
            Dim matMaxT As Single = 0
            Dim matSatMax As Single = 0
            Dim matSatMin As Single = 0

            While countline + 1 < lines.Length
                countline += 1
                Dim matName As String = lines(countline)
                matName = User.forceValidName(matName)

                countline += 4
                splitLine = lines(countline).Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                matID = splitLine(0)
                ' These assignments convert strings implicitly, so a percentage outside 0 to 255
                ' or a non-numeric field throws and ends the whole import before the command is
                ' logged.
                matCopperPercent = splitLine(1)
                matGFPercent = splitLine(2)
                matMPCount = splitLine(3)

                countline += 2
                ' The entire line is converted to Single, so it must hold just one number.
                matURef = lines(countline)

                countline += 3
                matMPDesc = ""
                For i As Integer = 1 To matMPCount
                    splitLine = lines(countline).Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                    ' 273 is subtracted from the first column before unit conversion, so 373
                    ' becomes 100 before being passed to Convert_Value_From_SI.
                    matTRef = CDbl(splitLine(0)) - 273
                    User.Convert_Value_From_SI(matTRef, GlbUnit.EnumUnit.Temperature)
                    matC1 = splitLine(1)
                    matC2 = splitLine(2)
                    matC3 = splitLine(3)
                    matC4 = splitLine(4)
                    ' Each row becomes one bracketed group, so two rows give a string like "[100 1
                    ' 2 3 4][150 5 6 7 8]".
                    matMPDesc &= "[" & matTRef & " " & matC1 & " " & matC2 & " " & matC3 & " " & matC4 & "]"
                    countline += 1
                Next

                countline += 4
                splitLine = lines(countline).Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                matMaxT = splitLine(0)
                matSatMax = splitLine(1)
                ' Only the third limit field gets the 273 offset and unit conversion, while the
                ' first two are stored as read.
                matSatMin = CDbl(splitLine(2)) - 273
                User.Convert_Value_From_SI(matSatMin, GlbUnit.EnumUnit.Temperature)

                countline += 3

                If Not User.ObjectExistsInList(matName, GlbMat.Materials) Then
                    'needs to be created
                    Dim newMat As New GlbMat.Material
                    ' A failure inside create_material is only warned about, and the loop carries
                    ' on with the next record.
                    Try
                        newMat.create_material(matName, matCopperPercent, matGFPercent, matURef, matMaxT, matSatMax, matSatMin, matID, "1", matMPDesc, "", "0.7", False)
                    Catch ex As Exception
                        User.PrintWarn(ex.Message & vbCrLf & ex.StackTrace)
                    End Try
                End If
            End While
            User.PrintCmd("importmatlib(" & fileName & ")", True)
            User.PrintComment("Imported the mat lib materials into the global database.", False)

        End Sub

        ''' <summary>
        ''' Reads the same record layout as importmatlib but allows blank lines between records. It
        ''' acts only on records whose ID already exists in the model as a material named "User"
        ''' &amp; ID.
        ''' </summary>
        Public Sub getlibmats(ByVal fileName As String)
            If Not IO.File.Exists(fileName) Then
                Throw New Exception("File < " & fileName & " > does not exist")
            End If
            User.incMultiFuncLevel()

            Dim lines As String() = IO.File.ReadAllLines(fileName)

            Dim splitLine() As String
            Dim delimiters(2) As String
            delimiters(0) = " "
            delimiters(1) = ","
            delimiters(2) = ControlChars.Tab

            Dim countline As Integer = 0
            Dim matID As String = 0
            Dim matExists As Boolean
            Dim matCopperPercent As Byte = 0
            Dim matGFPercent As Byte = 0
            Dim matMPCount As Integer = 0
            Dim matURef As Single = 0
            Dim matTRef As Single = 0
            Dim matC1 As Single = 0
            Dim matC2 As Single = 0
            Dim matC3 As Single = 0
            Dim matC4 As Single = 0
            Dim matMPDesc As String = ""
            Dim matMaxT As Single = 0
            Dim matSatMax As Single = 0
            Dim matSatMin As Single = 0

            While countline + 1 < lines.Length
                countline += 1
                Dim currLine As String = lines(countline)
                If currLine = "" Then
                    'is there room for another material
                    If countline + 10 > lines.Length Then Exit While
                    While currLine = "" And countline + 1 < lines.Length
                        countline += 1
                        currLine = lines(countline)
                    End While
                    ' Trailing blank lines reach the end of the file and stop the loop instead of
                    ' being read as a material name.
                    If currLine = "" Then Exit While
                End If
                Dim matName As String = currLine
                matName = User.forceValidName(matName)

                countline += 4
                splitLine = lines(countline).Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                matID = splitLine(0)
                matExists = False
                ' The ID is only recorded here, and the record is still parsed in full so that
                ' countline lands on the next record either way.
                If User.ObjectExistsInList("User" & matID, GlbModel.CMod.Materials_Model) Then matExists = True
                matCopperPercent = splitLine(1)
                matGFPercent = splitLine(2)
                matMPCount = splitLine(3)

                countline += 2
                matURef = lines(countline)

                countline += 3
                matMPDesc = ""
                For i As Integer = 1 To matMPCount
                    splitLine = lines(countline).Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                    matTRef = CDbl(splitLine(0)) - 273
                    User.Convert_Value_From_SI(matTRef, GlbUnit.EnumUnit.Temperature)
                    matC1 = splitLine(1)
                    matC2 = splitLine(2)
                    matC3 = splitLine(3)
                    matC4 = splitLine(4)
                    matMPDesc &= "[" & matTRef & " " & matC1 & " " & matC2 & " " & matC3 & " " & matC4 & "]"
                    countline += 1
                Next

                countline += 4
                splitLine = lines(countline).Split(delimiters, StringSplitOptions.RemoveEmptyEntries)
                matMaxT = splitLine(0)
                matSatMax = splitLine(1)
                matSatMin = CDbl(splitLine(2)) - 273
                User.Convert_Value_From_SI(matSatMin, GlbUnit.EnumUnit.Temperature)

                countline += 3
                If matExists Then
                    Dim currMat As GlbMat.Material = Nothing
                    ' The material is created under its library name when absent, and an existing
                    ' one of that name is reused without its properties being changed.
                    If Not User.ObjectExistsInList(matName, GlbModel.CMod.Materials_Model) Then
                        'needs to be created
                        Dim newMat As New GlbMat.Material
                        Try
                            newMat.create_material(matName, matCopperPercent, matGFPercent, matURef, matMaxT, matSatMax, matSatMin, matID, "0", matMPDesc, "", "0.7", False)
                            currMat = newMat
                        Catch ex As Exception
                            User.PrintWarn(ex.Message & vbCrLf & ex.StackTrace)
                        End Try
                    Else
                        'needs to be just modified
                        currMat = User.getObjectFromList(matName, GlbModel.CMod.Materials_Model)
                    End If
                    ' currMat stays Nothing if creation failed, and then no solid is reassigned.
                    If currMat IsNot Nothing Then
                        For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                            ' Every solid still using the placeholder "User" & ID material is
                            ' moved to the library material by name.
                            If sol.mat.Name = "User" & matID Then
                                sol.modify_solid_material(sol.Name, currMat.Name)
                            End If
                        Next
                    End If
                End If
            End While
            User.decMultiFuncLevel()
            User.PrintCmd("getlibmats(" & fileName & ")", True)
            User.PrintComment("Imported the mat lib materials into the model.", False)

        End Sub


        Public Sub import(ByVal filename As String, Optional ByVal offSetX As String = "0.0", Optional ByVal offSetY As String = "0.0", Optional ByVal offSetZ As String = "0.0", Optional ByVal glbXDir As String = "X+", Optional ByVal glbYDir As String = "Y+", Optional ByVal impType As Integer = 0, Optional ByVal objName As String = "", Optional ByVal solConcat As String = "", Optional ByVal varsString As String = "") 'importTypes(0 = two structures, 1 = a new structure, 2 = only structure attributes(not used)
            ' The Jet OLE DB connection on MDI3D is pointed at the file before ImportModelSelector
            ' runs, so the file is opened as a Jet database.
            MDI3D.OleDbConnection2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & filename & ";Persist Security Info=True"
            GlbFile.ImportModelSelector(filename, offSetX, offSetY, offSetZ, glbXDir, glbYDir, impType, objName, solConcat, varsString)
            User.PrintCmd("import(" & filename & ", " & offSetX & ", " & offSetY & ", " & offSetZ & ", " & glbXDir & ", " & glbYDir & ", " & impType & ", " & objName & ", " & solConcat & ")", True)
            User.PrintComment("Imported contents of the database.", False)
        End Sub

        ''' <summary>
        ''' Each CSV row names a component, its material file, three offsets, two direction strings
        ''' and optional extra fields, and imports that file as a new structure.
        ''' </summary>
        Public Sub import_components_csv(ByVal filename As String, ByVal cmps_location As String)
            '//190,10,-40,40,-40,40,Z+,Y+,129.96590713_110.69258012
            User.incMultiFuncLevel()
            Dim lines As String() = IO.File.ReadAllLines(filename)
            Dim conversion_multiplier As String = ""
            Dim conversion As Double = 1
            ' An optional first line starting with "//" carries a scale in its first field.
            ' conversion is one SI length unit in display units divided by that scale, so if that
            ' unit converts to 1 and the header says 2, an offset of 10 becomes 5.
            If lines.Length > 0 Then
                Dim firstLine As String = lines(0)
                firstLine = firstLine.TrimStart
                If firstLine.StartsWith("//") Then
                    firstLine = firstLine.Remove(0, 2)
                    firstLine.TrimStart()
                    Dim splitLine() As String = firstLine.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                    If splitLine.Length > 0 Then
                        conversion_multiplier = splitLine(0)
                        Dim temp As Double = conversion_multiplier
                        ' A zero scale leaves conversion at 1, but the offsets are still passed
                        ' through CDbl because conversion_multiplier is set.
                        If temp <> 0 Then
                            Dim temp2 As Double = 1
                            User.Convert_Value_From_SI(temp2, GlbUnit.EnumUnit.Length)
                            conversion = temp2 / temp
                        End If
                    End If
                End If
            End If
            For Each line As String In lines
                ' Every "//" line, including the header, is skipped here.
                If line.TrimStart.StartsWith("//") Then Continue For
                Dim splitLine() As String = line.Split(",")
                If splitLine.Length >= 7 Then
                    Dim name As String = splitLine(0).Trim
                    Dim mat As String = splitLine(1).Trim
                    Dim xAdd As String = splitLine(2).Trim
                    Dim yAdd As String = splitLine(3).Trim
                    Dim zAdd As String = splitLine(4).Trim
                    If (conversion_multiplier <> "") Then
                        xAdd = CDbl(xAdd) * conversion
                        yAdd = CDbl(yAdd) * conversion
                        zAdd = CDbl(zAdd) * conversion
                    End If
                    Dim location As String = splitLine(5).Trim
                    Dim face As String = splitLine(6).Trim
                    Dim filePath As String
                    Dim varsString As String = ""
                    ' Fields after the seventh are rejoined with a trailing comma, so extra fields
                    ' "a" and "b" become "a,b,".
                    For i As Integer = 7 To splitLine.Length - 1
                        varsString &= splitLine(i) & ","
                    Next
                    ' getFileInSubDirectory returns a directory rather than a full path, so the
                    ' file name is appended here.
                    filePath = getFileInSubDirectory(cmps_location, mat & ".eflo")
                    filePath &= "\" & mat & ".eflo"
                    If filePath <> "" AndAlso IO.File.Exists(filePath) Then
                        ' location and face fill the glbXDir and glbYDir parameters, impType 1
                        ' imports a new structure, and "_" & name is passed as the solid suffix.
                        import(filePath, xAdd, yAdd, zAdd, location, face, 1, name, "_" & name, varsString)
                    Else
                        User.PrintWarn(mat & ".eflo does not exist")
                    End If
                Else
                    User.PrintWarn("Line only has " & CStr(splitLine.Length) & " columns.")
                End If
            Next
            ' Block dimensions are set once, after all rows are imported, and are followed by one
            ' full geometry redraw.
            create_blocks_from_solid_def()
            User.decMultiFuncLevel()
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            User.PrintCmd("import_components_csv(" & filename & ", " & cmps_location & ")", True)
            User.PrintComment("Imported components of the file.", False)
        End Sub

        ''' <summary>
        ''' Searches depth-first, checking dir itself before its subdirectories in GetDirectories
        ''' order. It returns the first directory that contains fileName, or "" when none does.
        ''' </summary>
        Public Function getFileInSubDirectory(ByVal dir As String, ByVal fileName As String) As String
            Dim result As String = ""
            If IO.File.Exists(dir & "\" & fileName) Then Return dir
            Dim dirs As String() = IO.Directory.GetDirectories(dir)
            For i As Integer = 0 To dirs.Length - 1
                Dim nextDir As String = dirs(i)
                result = getFileInSubDirectory(nextDir, fileName)
                If result <> "" Then Return result
            Next
            Return ""
        End Function

        Public Sub create_blocks_from_solid_def()
            ' For each cuboid only the first block in Components gets the cuboid's bounds and its
            ' coordinate frame looked up by name, because of the Exit For.
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                If TypeOf sol Is GlbGeom.Cuboid Then
                    Dim solCub As GlbGeom.Cuboid = CType(sol, GlbGeom.Cuboid)
                    For Each blk As GlbBlk.Block In solCub.Components.Values
                        blk.setBlockDimensions(solCub.X1, solCub.X2, solCub.Y1, solCub.Y2, solCub.Z1, solCub.Z2, CType(User.getObjectFromList(solCub.Coord, GlbModel.CMod.CoordFrames), GlbBlk.CoordFrame))
                        Exit For
                    Next
                End If
            Next
            Util.draw()
        End Sub
    End Class
End Module
