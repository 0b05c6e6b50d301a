' Exports the model's mesh and per-element material IDs to a text file, drives an external mesh
' tool through a generated command file, reads super-element files back, and builds reports: a
' model summary window, a result-size message and a CSV of time against maximum temperature taken
' from a solver log. getsuperelements chains the export: writemeshmattofile writes the material
' file, meshtoolboxbatch writes a command file named "batchfile" that refers to it, and the tool
' is then launched and waited on. Mesh walks nest key points, each covering Ncv consecutive mesh
' elements from FirstMeshEltIndex, so a value held per key cell repeats over every element inside
' it. The methods read shared state of the current model CMod and of the grids that CalcMatGrid
' and CalcVisibleGrid fill.
Imports System.IO
Imports System.Text


Partial Module GlbUtility

    Partial Public Class Utility

        ''' <summary>
        ''' Writes the element counts, the boundary coordinates for each axis, then one line per
        ''' mesh element giving its material ID and its (x y z) element indices, and finishes with a
        ''' marker line; an existing file of that name is overwritten and the text is ASCII.
        ''' </summary>
        Public Sub writemeshmattofile(ByVal filename As String)
            Dim fs As New FileStream(filename, FileMode.Create)
            Dim strmWrite As New StreamWriter(fs, System.Text.Encoding.ASCII)

            'Freeze the current visibility so that things are propertly exported
            CalcMatGrid(False)

            ' MatGrid is read inside this block, so it has to be refreshed by CalcMatGrid
            ' beforehand or the export would reflect stale materials.
            With CMod.MeshProperties
                'print out number of elements in each direction
                strmWrite.WriteLine("< # X Elements, # Y Elements, # Z Elements >")
                strmWrite.WriteLine(CMod.MeshProperties.imax & " " & CMod.MeshProperties.jmax & " " & CMod.MeshProperties.kmax)

                ' Each axis has one more boundary than elements, so with imax = 3 the values
                ' x1fm(0) to x1fm(3) are written; the Y and Z lists follow directly with no
                ' separator line, so a reader splits them using the counts on the line before.
                strmWrite.WriteLine("< Boundary Locations (X -> Y -> Z) - 1 more boundary location than # Elements >")
                For i As Integer = 0 To .imax
                    strmWrite.WriteLine(.x1fm(i))
                Next i
                For j As Integer = 0 To .jmax
                    strmWrite.WriteLine(.x2fm(j))
                Next j
                For k As Integer = 0 To .kmax
                    strmWrite.WriteLine(.x3fm(k))
                Next k

                strmWrite.WriteLine("< element material IDs (0 = air) - for each Z (for each Y (for each X(print element material(x,y,z)))) >")
                ' Z is the outermost loop and X the innermost, so the X element index changes
                ' fastest; anything reading the file must expect this order.
                For k As Integer = 0 To .KeyPntsZ.Count - 1
                    Dim kpZ As GlbKey.Key = .KeyPntsZ(k)

                    ' kz runs over the mesh elements inside key cell k; for example
                    ' FirstMeshEltIndex 5 with Ncv 3 gives kz = 5, 6, 7.
                    For kz As Integer = kpZ.FirstMeshEltIndex To kpZ.FirstMeshEltIndex + kpZ.Ncv - 1

                        For j As Integer = 0 To .KeyPntsY.Count - 1
                            Dim kpY As GlbKey.Key = .KeyPntsY(j)

                            For jy As Integer = kpY.FirstMeshEltIndex To kpY.FirstMeshEltIndex + kpY.Ncv - 1

                                For i As Integer = 0 To .KeyPntsX.Count - 1
                                    Dim kpX As GlbKey.Key = .KeyPntsX(i)

                                    For ix As Integer = kpX.FirstMeshEltIndex To kpX.FirstMeshEltIndex + kpX.Ncv - 1

                                        ' The material is looked up by key-cell indices rather
                                        ' than by mesh element, so every element inside one key
                                        ' cell gets the same ID.
                                        Dim mat As Material = MatGrid(i, j, k)

                                        ' Empty cells and fluid materials are both written as 0,
                                        ' which is the ID meshtoolboxbatch later combines as air.
                                        If mat Is Nothing OrElse Material.isMaterialFluid(mat) Then
                                            'then we are going to print air = 0 in the file

                                            strmWrite.WriteLine(0 & " ( " & ix & " " & jy & " " & kz & " )")
                                        Else
                                            'Print out mat's supermesh ID in the file
                                            strmWrite.WriteLine(mat.getInputFileMatID & " ( " & ix & " " & jy & " " & kz & " )")
                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
                strmWrite.WriteLine("< End of File >")
            End With

            ' The writer's buffer must be flushed before the underlying stream is closed, or text
            ' still held by the StreamWriter would never reach the file.
            strmWrite.Flush()
            fs.Close()

            User.PrintComment("Mesh Material grid written to file < " & filename & " > successfully.", False)
        End Sub

        ''' <summary>
        ''' Reads the super-element file, adds the Plane Check tab, logs the action, then draws the
        ''' super elements.
        ''' </summary>
        Public Sub readsupermesh(ByVal fileName As String)

            ReadSElt_File(fileName) 'printcomments is done in here.

            'Now we print what we just did.  This printing order was chosen so
            'when you insert this on playback, it happens in the same order.  

            'Add Plane Check tab:
            AddTab(TabFrmPlaneCheck, frmPlaneCheck, "Plane Check", FormEnum.PlaneCheck)

            User.PrintComment("Super Mesh Read", False)
            ' Logs a replayable command that puts the file name verbatim inside the parentheses,
            ' so playback calls readsupermesh again with the same name.
            User.PrintCmd("readsupermesh(" & fileName & ")", True)

            ' Drawing happens last, after the Plane Check tab has been added.
            DrawSElts()

        End Sub

        ''' <summary>
        ''' The material file name comes from the model name, for example a model named Board gives
        ''' mesh_mat_file_Board.txt in the current directory; the Shell call passes True for Wait,
        ''' so this method blocks until the tool exits.
        ''' </summary>
        Public Sub getsuperelements()

            'Gets the materials for the supermesh only.
            'Writes out a file.
            'Creates a batch file to run the meshtoolbox.exe.

            Dim Filestr_File As String = "mesh_mat_file_" & CMod.Name & ".txt"

            'Call routine to write out the file.
            'The filename shows which model the material came from.  You can't
            'generate this from multiple models.
            writemeshmattofile(Filestr_File)

            'create the batch file to start the toolbox with
            meshtoolboxbatch(Filestr_File)

            'Shell to the toolbox: run the toolbox with the batchfile.
            Shell(PthGUI & "MeshToolBox.exe" & " -b " & "batchfile", AppWinStyle.NormalFocus, True)

        End Sub

        ''' <summary>
        ''' Writes the tool's command script to the fixed file "batchfile" in the current directory,
        ''' replacing it on each call: import the material file, set size 4.0, combine ID 0, combine
        ''' each solid material ID, set size 6.0, then break super elements.
        ''' </summary>
        Public Sub meshtoolboxbatch(ByVal fileName As String)
            Dim fs As New FileStream("batchfile", FileMode.Create)
            Dim strmWrite As New StreamWriter(fs, System.Text.Encoding.ASCII)
            'Write the following out to a batch file:
            'import_tes_mesh mesh_mat_file.sme
            'tes_elem_size #
            'combine_tes_elements 0
            'combine_tes_elements #  'material ID like 0, 9629, 9631, etc
            'tes_elem_size #
            'break_super_elements

            strmWrite.WriteLine("import_tes_mesh " & fileName)
            'Go through the materials in the materials_model and write out their defaults.
            'This is where we "load" in the materials with their supermesh IDs.

            strmWrite.WriteLine("tes_elem_size 4.0")
            ' ID 0 covers both empty cells and fluids, because writemeshmattofile writes 0 for
            ' both.
            strmWrite.WriteLine("combine_tes_elements 0")

            ' One combine command is written per material that is neither Nothing nor fluid, using
            ' the same getInputFileMatID value that writemeshmattofile put in the element lines.
            For Each mat As Material In CMod.Materials_Model
                If mat Is Nothing OrElse Material.isMaterialFluid(mat) Then
                    'do nothing
                Else
                    strmWrite.WriteLine("combine_tes_elements " & mat.getInputFileMatID)
                End If
            Next

            'break super elements
            strmWrite.WriteLine("tes_elem_size 6.0")
            strmWrite.WriteLine()

            strmWrite.WriteLine("break_super_elements")
            strmWrite.Flush()
            fs.Close()
        End Sub

        ''' <summary>
        ''' Each call builds a new form holding a docked RichTextBox, appends the model settings,
        ''' geometry, boundary-condition counts and disk estimates as text, and shows it without
        ''' blocking.
        ''' </summary>
        Public Sub modelsummary()

            Dim pForm As New Form
            pForm.Text = "Model Summary"

            Dim pRTB As New RichTextBox
            pForm.Controls.Add(pRTB)
            pRTB.Dock = DockStyle.Fill

            pRTB.Text &= ("Model: " + CMod.FileName + vbNewLine)

            ' Physics Defs
            pRTB.Text &= (vbNewLine & "--- Model Parameters ---" & vbNewLine)

            pRTB.Text &= "Electrical: "
            ' Stores the character offset where "On" begins so that it can be recoloured at the
            ' end; -1 means electrical is off and skips that step. Later appends assign Text
            ' again, which replaces the content as plain text, so the colour set here is applied
            ' once more from this saved offset.
            Dim elecOnStart As Integer = -1
            If CMod.ModelVars.swElect Then
                elecOnStart = pRTB.TextLength
                pRTB.SelectionStart = pRTB.TextLength
                pRTB.SelectedText = "On"
                pRTB.SelectionColor = Color.Green
                pRTB.Text &= vbNewLine
                pRTB.SelectionStart = pRTB.Find("On")
                pRTB.SelectionColor = Color.DarkGreen
                pRTB.ScrollToCaret()
            Else
                pRTB.Text &= "Off" & vbNewLine
            End If

            pRTB.Text &= "Transient: "
            If CMod.ModelVars.swTransient Then
                pRTB.Text &= "On" & vbNewLine
            Else
                pRTB.Text &= "Off" & vbNewLine
            End If

            pRTB.Text &= "Turbulent: "
            If CMod.ModelVars.swTurb Then
                pRTB.Text &= "On" & vbNewLine
            Else
                pRTB.Text &= "Off" & vbNewLine
            End If

            pRTB.Text &= "Solution Type: "
            ' When SwCFD is false the text is Non-CFD whatever SwFrozen holds.
            If CMod.ModelVars.SwCFD Then
                If Not CMod.ModelVars.SwFrozen Then
                    pRTB.Text &= "Full CFD" & vbNewLine
                Else
                    pRTB.Text &= "Frozen CFD" & vbNewLine
                End If
            Else
                pRTB.Text &= "Non-CFD" & vbNewLine
            End If

            pRTB.Text &= "Radiation Network: "
            If CMod.ModelVars.swRad Then
                pRTB.Text &= "On" & vbNewLine
            Else
                pRTB.Text &= "Off" & vbNewLine
            End If

            pRTB.Text &= "Ambient Temperature: " & CMod.ModelVars.Temp & " " & CMod.TemperatureUnit.Name & vbNewLine

            pRTB.Text &= "Output Variables: " & CMod.OutputVars.strOutputVariablesOn() & vbNewLine

            ' Mesh
            pRTB.Text &= vbNewLine & "--- Geometry ---" & vbNewLine

            pRTB.Text &= "# Blocks: " & CMod.NumBlocks & vbNewLine

            With CMod.MeshProperties
                ' The element total is np1 * np2 * np3, and "n0" adds group separators, so 100,
                ' 200 and 50 elements show as 1,000,000.
                pRTB.Text &= "# Elements: " & CLng(.np1 * .np2 * .np3).ToString("n0") & " ( Key Elts: " & CMod.NumKeyElts.ToString("n0") & ")" & vbNewLine
            End With

            ' Each extent is the last key value minus the first along that axis, shown in the
            ' model's length unit.
            pRTB.Text &= "Length (X): " & CMod.LastXkeyVal - CMod.FirstXkeyVal & " " & CMod.LengthUnit.Name & vbNewLine
            pRTB.Text &= "Width (Y): " & CMod.LastYkeyVal - CMod.FirstYkeyVal & " " & CMod.LengthUnit.Name & vbNewLine
            pRTB.Text &= "Height (Z): " & CMod.LastZkeyVal - CMod.FirstZkeyVal & " " & CMod.LengthUnit.Name & vbNewLine

            If CMod.Links.Count > 0 Then
                pRTB.Text &= "# Links: " & CMod.Links.Count & vbNewLine
            End If
            If CMod.Vias.Count > 0 Then
                pRTB.Text &= "# Vias: " & CMod.Vias.Count & vbNewLine
            End If

            ' One entry of Materials_Model is left out of the reported count.
            pRTB.Text &= "# Materials: " & CMod.Materials_Model.Count - 1 & vbNewLine

            ' BCs
            pRTB.Text &= vbNewLine & "--- Boundary Conditions (Excluded BCs are currently included in the count) ---" & vbNewLine

            If CMod.BCTemperatures.Count > 0 Then
                pRTB.Text &= "# Temperatures: " & CMod.BCTemperatures.Count & vbNewLine
            End If
            If CMod.BCHeatFluxes.Count > 0 Then
                pRTB.Text &= "# Heat Fluxes: " & CMod.BCHeatFluxes.Count & vbNewLine
            End If
            If CMod.BCHeatedVolumes.Count > 0 Then
                pRTB.Text &= "# Heated Volumes: " & CMod.BCHeatedVolumes.Count & vbNewLine
            End If

            If CMod.BCConvections.Count > 0 Then
                pRTB.Text &= "# Convections: " & CMod.BCConvections.Count & vbNewLine
            End If

            If CMod.BCConvectionRegions.Count > 0 Then
                pRTB.Text &= "# Convection Regions: " & CMod.BCConvectionRegions.Count & vbNewLine
            End If

            If CMod.BCRadiations.Count > 0 Then
                pRTB.Text &= "# Ambient Radiations: " & CMod.BCRadiations.Count & vbNewLine
            End If
            ' Unlike the other counts, radiation network surfaces are listed whenever swRad is on,
            ' even when there are none.
            If CMod.ModelVars.swRad Then
                pRTB.Text &= "# Radiation Network Surfaces: " & CMod.BCRadiationNetworkPlanes.Count & vbNewLine
            End If


            If CMod.BCPointSources.Count > 0 Then
                pRTB.Text &= "# Point Sources: " & CMod.BCPointSources.Count & vbNewLine
            End If
            If CMod.BCVelocities.Count > 0 Then
                pRTB.Text &= "# Velocities: " & CMod.BCVelocities.Count & vbNewLine
            End If
            If CMod.BCResistances.Count > 0 Then
                pRTB.Text &= "# Resistances: " & CMod.BCResistances.Count & vbNewLine
            End If
            If CMod.BCVoltages.Count > 0 Then
                pRTB.Text &= "# Voltages: " & CMod.BCVoltages.Count & vbNewLine
            End If
            If CMod.BCCurrents.Count > 0 Then
                pRTB.Text &= "# Currents: " & CMod.BCCurrents_List.Count & vbNewLine
            End If
            If CMod.BCHeatExchangers.Count > 0 Then
                pRTB.Text &= "# Heat Exchangers: " & CMod.BCHeatExchangers.Count & vbNewLine
            End If

            If CMod.Tables.Count > 0 Then
                pRTB.Text &= "# Tables: " & CMod.Tables.Count & vbNewLine
            End If
            If CMod.Functions.Count > 0 Then
                pRTB.Text &= "# Functions: " & CMod.Functions.Count & vbNewLine
            End If


            ' Solution
            pRTB.Text &= vbNewLine & "--- Model Parameters ---" & vbNewLine

            ' Holds the estimated result size in bytes; dividing by 1048576, the number of bytes
            ' in a megabyte, gives MB.
            Dim free As Long = User.resultMemory()
            Dim mb As Double = free / 1048576.0
            pRTB.Text &= "Approximate Result Files Size: " & mb.ToString("n0") & " MB" & vbNewLine

            Dim space As Long = User.numBytesOnDrive(CMod.FilePath) ' these should be in bytes

            ' Free space after the run is drive space minus result size; for example 2,000 MB of
            ' space and 1,980 MB of results leaves 20 MB, which triggers the low-space warning,
            ' while a negative value triggers the over-limit warning with its magnitude.
            Dim remain As Long = space - free
            Dim mbremain As Long = CLng(remain / 1048576.0)
            If mbremain < 50 Then
                If mbremain < 0 Then
                    User.PrintWarn("Not enough space on drive for results. " & (-mbremain).ToString("n0") & " MB over the limit of the drive.", MsgBoxStyle.Exclamation)
                Else
                    User.PrintWarn("This run will leave a small amount of memory left on this drive. Approximately " & mbremain.ToString("n0") & " MB will be left.", MsgBoxStyle.Exclamation)
                End If
            End If

            pRTB.Text &= "Space Remaining on Disk After Run: " & mbremain.ToString("n0") & " MB" & vbNewLine

            ' Selects the two characters of "On" and applies the colour again, after all the Text
            ' appends have finished.
            If elecOnStart >= 0 Then
                pRTB.Select(elecOnStart, 2)
                pRTB.SelectionColor = Color.DarkGreen
            End If

            ' Show is non-modal, so the method returns while the window stays open.
            pForm.Show()

        End Sub

        Public Sub resultmemory()
            Dim mem As Long = User.resultMemory()
            ' The "#.00" format drops a leading zero, so half a megabyte prints as .50.
            User.PrintComment("Number of MB for total solution: " & (mem / 1048576.0).ToString("#.00"), False)
        End Sub

        ''' <summary>
        ''' Collects the value after each "Time=" line and each "Tmax=" line, pairs the i-th time
        ''' with the i-th temperature, and writes them as rows of a two-column CSV under a header.
        ''' </summary>
        Public Sub createcsvfromlog(ByVal logFileName As String, ByVal csvFileName As String)

            Dim lines() As String = IO.File.ReadAllLines(logFileName)
            Dim times As New List(Of Double)
            Dim maxTemps As New List(Of Single)
            For Each line As String In lines
                If line.StartsWith("Time=") Then
                    Dim tokens() As String = line.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    ' The value is the second space-separated token, so the line must read like
                    ' "Time= 0.5"; a line with no second token throws, and CDbl parses using the
                    ' current culture.
                    times.Add(CDbl(tokens(1)))
                ElseIf line.StartsWith("Tmax=") Then
                    Dim tokens() As String = line.Split(" ".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    maxTemps.Add(CSng(tokens(1)))
                End If
            Next

            ' Write out a csv file plotted by excel
            Dim fs As New FileStream(csvFileName, FileMode.Create)
            ' No encoding is given here, so the StreamWriter default (UTF-8) applies, unlike the
            ' ASCII files above.
            Dim strm As New StreamWriter(fs)

            Dim numCount As Integer = times.Count
            ' Extra times beyond the number of temperatures are dropped with a warning; extra
            ' temperatures beyond the number of times are dropped silently, because numCount keeps
            ' times.Count.
            If maxTemps.Count < times.Count Then
                numCount = maxTemps.Count
                User.PrintWarn("Times and Temps don't match up")
            End If

            strm.WriteLine("Time , Temp")
            For i As Integer = 0 To numCount - 1
                strm.WriteLine(times(i) & " , " & maxTemps(i))
            Next i

            strm.Flush()
            fs.Flush()

            strm.Close()
            fs.Close()

        End Sub

        ''' <summary>
        ''' Rebuilds result.blnHidden at the mesh size, makes sure result.ResultElts exists with
        ''' matching bounds, then marks each element hidden whose key cell HiddenGrid reports as
        ''' hidden, using the same nested key walk as writemeshmattofile.
        ''' </summary>
        Private Sub set_elts_visibility()
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer


            ' HiddenGrid is read below, so it has to be recalculated first.
            CalcVisibleGrid(False)

            With CMod.MeshProperties

                ' blnHidden is reallocated on every call, so any earlier contents are dropped.
                ReDim result.blnHidden(.np1, .np2, .np3)

                ' ResultElts is created only when it is missing or its bounds differ from np1, np2
                ' and np3, so existing ElementResult objects are kept when the mesh size is
                ' unchanged.
                If result.ResultElts Is Nothing Then
                    'Then we are setting it for the first time.
                    ReDim result.ResultElts(.np1, .np2, .np3)


                    'Fill array
                    For i = 1 To .np1
                        For j = 1 To .np2
                            For k = 1 To .np3
                                ' Slots are filled from 1 to np in each direction; index 0 on each
                                ' axis stays Nothing.
                                Dim e As New Results.ElementResult(i, j, k)
                                result.ResultElts(i, j, k) = e
                            Next
                        Next
                    Next
                ElseIf _
                     result.ResultElts.GetUpperBound(0) <> .np1 Or _
                     result.ResultElts.GetUpperBound(1) <> .np2 Or _
                     result.ResultElts.GetUpperBound(2) <> .np3 Then

                    'just redim the array if the bounds have changed
                    ReDim result.ResultElts(.np1, .np2, .np3)

                    'Fill array
                    For i = 1 To .np1
                        For j = 1 To .np2
                            For k = 1 To .np3
                                Dim e As New Results.ElementResult(i, j, k)
                                result.ResultElts(i, j, k) = e
                            Next
                        Next
                    Next
                End If

                Dim mk As GlbKey.Key
                Dim my As GlbKey.Key
                Dim mx As GlbKey.Key
                Dim h As Integer
                Dim l As Integer

                ' HiddenGrid is indexed by key cell (i, j, k) while h, l and m walk the mesh
                ' elements inside that cell.
                For k = 0 To .KeyPntsZ.Count - 1
                    mk = .KeyPntsZ.Item(k)
                    For h = mk.FirstMeshEltIndex To mk.FirstMeshEltIndex + mk.Ncv - 1
                        For j = 0 To .KeyPntsY.Count - 1
                            my = .KeyPntsY.Item(j)
                            For l = my.FirstMeshEltIndex To my.FirstMeshEltIndex + my.Ncv - 1
                                For i = 0 To .KeyPntsX.Count - 1
                                    mx = .KeyPntsX.Item(i)
                                    For m As Integer = mx.FirstMeshEltIndex To mx.FirstMeshEltIndex + mx.Ncv - 1
                                        If HiddenGrid(i, j, k) Then
                                            ' Adding 1 maps a walk index of 0 onto slot 1, the
                                            ' first slot that was filled; flags are only set to
                                            ' True here and are never cleared.
                                            result.ResultElts(m + 1, l + 1, h + 1).blnHidden = True
                                        End If
                                    Next
                                Next
                            Next

                        Next 'j
                    Next
                Next 'k
            End With

        End Sub

    End Class


End Module
