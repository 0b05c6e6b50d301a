' Gathers utilities that work on the shared GlbModelE.EMod model: preparing and launching a
' MeshToolBox batch run, showing a text summary of the model with a disk-space check, reporting
' result size, turning a solver log into a CSV of time against peak temperature, and marking
' result elements hidden. getsuperelements runs three steps in a fixed order: the file from
' writemeshmattofile is written, then a batch script that names it, then the tool is started on
' that script. The summary and the memory report both take their byte estimate from
' User.resultMemory. set_elts_visibility creates or reuses the shared eresult.ResultElts array
' before writing hidden flags into it.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Windows.Forms
Imports System.IO
Imports System.Text

Partial Module GlbUtilityE

    Partial Public Class Utility

        Public Sub getsuperelements()
            ' The model name is built into the file name, so a model named Board gives
            ' mesh_mat_file_Board.txt. The same string goes to the writer and to the batch script,
            ' so the script's import line names the file just written.
            Dim fileName As String = "mesh_mat_file_" & GlbModelE.EMod.Name & ".txt"

            'the write statement

            writemeshmattofile(fileName)
            ' The batch script must exist before the tool starts, because the command line below
            ' only names it. Both files use relative paths, so they are written to and read from
            ' the current working directory.
            meshtoolboxbatch(fileName)
            ' The quotes around the executable path keep a path with spaces intact. Passing True
            ' for Wait blocks this call until MeshToolBox exits.
            Shell("""" & PthGUI & "MeshToolBox.exe""" & " " & "-b batchfile", AppWinStyle.NormalFocus, True)
        End Sub

        Public Sub meshtoolboxbatch(ByVal fileName As String)
            ' FileMode.Create overwrites any batchfile left by an earlier call.
            Dim fs As FileStream = New FileStream("batchfile", FileMode.Create)
            Dim sw As StreamWriter = New StreamWriter(fs, System.Text.Encoding.ASCII)
            'The Write statements

            sw.WriteLine("import_tes_mesh " & fileName)
            ' The 4.0 size line comes before every combine line and the 6.0 line after all of
            ' them. Material 0 is always combined first, whatever materials the model has.
            sw.WriteLine("tes_elem_size 4.0")
            sw.WriteLine("combine_tes_elements 0")

            ' Null entries and fluid materials are skipped, so a model with only fluids gets just
            ' the combine line for 0. Each other material adds one line with its input-file ID.
            For Each matE As GlbMat.MaterialE In GlbModelE.EMod.Materials_Model

                If matE IsNot Nothing AndAlso Not GlbMat.MaterialE.isMaterialFluid(matE) Then
                    sw.WriteLine("combine_tes_elements " & matE.getInputFileMatID)
                End If
            Next
            sw.WriteLine("tes_elem_size 6.0")
            sw.WriteLine()
            sw.WriteLine("break_super_elements")
            sw.Flush()
            fs.Close()
        End Sub

        Public Sub modelsummary()

            ' The summary is built as text in a RichTextBox that fills a new Form. The form is
            ' shown non-modally at the end, so the method returns as soon as the window opens.
            Dim rich As New RichTextBox
            Dim form As New Form
            form.Text = "Model Summary"
            form.Controls.Add(rich)
            rich.Dock = DockStyle.Fill

            rich.Text += "Model: " & GlbModelE.EMod.FileName & vbCrLf

            'Model parameters
            rich.Text += vbCrLf & "--- Model Parameters ---" & vbCrLf
            rich.Text += "Electrical: "
            ' elecOnStart stays -1 when electrical is off. Otherwise it records the character
            ' offset of the word On, so those two characters can be coloured again after all the
            ' text is appended.
            Dim elecOnStart As Integer = -1
            If GlbModelE.EMod.ModelVars.swElect Then
                elecOnStart = rich.TextLength
                rich.SelectionStart = rich.TextLength
                rich.SelectedText = "On"
                rich.SelectionColor = Color.Green
                ' Later appends go through rich.Text, which replaces the contents with a plain
                ' string. For that reason the end of the method selects the characters at
                ' elecOnStart again and recolours them.
                rich.Text += vbCrLf
                rich.SelectionStart = rich.Find("On")
                rich.SelectionColor = Color.DarkGreen
                rich.ScrollToCaret()
            Else
                rich.Text += "Off" & vbCrLf
            End If
            rich.Text += "Transient: "
            If GlbModelE.EMod.ModelVars.swTransient Then
                rich.Text += "On" & vbCrLf
            Else
                rich.Text += "Off" & vbCrLf
            End If
            rich.Text += "Turbulent: "
            If GlbModelE.EMod.ModelVars.swTurb Then
                rich.Text += "On" & vbCrLf
            Else
                rich.Text += "Off" & vbCrLf
            End If

            rich.Text += "Solution Type: "
            ' SwFrozen matters only when SwCFD is on. With SwCFD off the type is Non-CFD whatever
            ' SwFrozen holds.
            If GlbModelE.EMod.ModelVars.SwCFD Then
                If Not GlbModelE.EMod.ModelVars.SwFrozen Then
                    rich.Text += "Full CFD" & vbCrLf
                Else
                    rich.Text += "Frozen CFD" & vbCrLf
                End If
            Else
                rich.Text += "Non-CFD" & vbCrLf
            End If


            rich.Text += "Radiation Network: "
            If GlbModelE.EMod.ModelVars.swRad Then
                rich.Text += "On" & vbCrLf
            Else
                rich.Text += "Off" & vbCrLf
            End If

            rich.Text += "Ambient Temperature: " & GlbModelE.EMod.ModelVars.Temp & _
                " " & GlbModelE.EMod.TemperatureUnit.Name & vbCrLf
            rich.Text += "Output Variables: " & _
                GlbModelE.EMod.OutputVars.strOutputVariablesOn & vbCrLf

            'Geometry
            rich.Text += vbCrLf & "--- Geometry ---" & vbCrLf
            rich.Text += "# Blocks: " & GlbModelE.EMod.NumBlocks & vbCrLf
            Dim nm As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            ' The count is built up in a Long, so the product of the three mesh dimensions cannot
            ' overflow an Integer. For example, 2000 x 2000 x 1000 gives 4000000000, which the n0
            ' format shows as 4,000,000,000.
            Dim c As Long = nm.np1
            c = c * nm.np2
            c = c * nm.np3
            rich.Text += "# Elements: " & c.ToString("n0") & " ( Key Elts: " & GlbModelE.EMod.NumKeyElts.ToString("n0") & ")" & vbCrLf
            nm = Nothing

            ' The key values throw on a model without key points (no solids yet), so the extent is
            ' shown only when there are some.
            If GlbModelE.EMod.MeshProperties.KeyPntsX.Count > 0 Then
                ' Each extent is the last key value minus the first along that axis. X keys
                ' running from 0 to 12.5 give Length (X): 12.5 in the model's length unit.
                rich.Text += "Length (X): " & GlbModelE.EMod.LastXkeyVal - GlbModelE.EMod.FirstXkeyVal & _
                    " " & GlbModelE.EMod.LengthUnit.Name & vbCrLf
                rich.Text += "Width (Y): " & GlbModelE.EMod.LastYkeyVal - GlbModelE.EMod.FirstYkeyVal & _
                    " " & GlbModelE.EMod.LengthUnit.Name & vbCrLf
                rich.Text += "Height (Z): " & GlbModelE.EMod.LastZkeyVal - GlbModelE.EMod.FirstZkeyVal & _
                    " " & GlbModelE.EMod.LengthUnit.Name & vbCrLf
            End If
            If GlbModelE.EMod.Links.Count > 0 Then _
                rich.Text += "# Links: " & GlbModelE.EMod.Links.Count & vbCrLf
            If GlbModelE.EMod.Vias.Count > 0 Then _
                rich.Text += "# Vias: " & GlbModelE.EMod.Vias.Count & vbCrLf

            'Material
            rich.Text += "# Materials: " & (GlbModelE.EMod.Materials_Model.Count - 1 & vbCrLf)

            'BCs
            rich.Text += vbCrLf & "--- Boundary Conditions (Excluded BCs are currently included in the count) ---" & vbCrLf
            If GlbModelE.EMod.BCTemperatures.Count > 0 Then _
                rich.Text += "# Temperatures: " & GlbModelE.EMod.BCTemperatures.Count & vbCrLf
            If GlbModelE.EMod.BCHeatFluxes.Count > 0 Then _
                rich.Text += "# Heat Fluxes: " & GlbModelE.EMod.BCHeatFluxes.Count & vbCrLf
            If GlbModelE.EMod.BCHeatedVolumes.Count > 0 Then _
                rich.Text += "# Heated Volumes: " & GlbModelE.EMod.BCHeatedVolumes.Count & vbCrLf
            If GlbModelE.EMod.BCConvections.Count > 0 Then _
                rich.Text += "# Convections: " & GlbModelE.EMod.BCConvections.Count & vbCrLf
            If GlbModelE.EMod.BCConvectionRegions.Count > 0 Then _
                rich.Text += "# Convection Regions: " & GlbModelE.EMod.BCConvectionRegions.Count & vbCrLf
            If GlbModelE.EMod.BCRadiations.Count > 0 Then _
                rich.Text += "# Ambient Radiations: " & GlbModelE.EMod.BCRadiations.Count & vbCrLf
            ' Unlike the other rows, the radiation network surfaces row is listed whenever the
            ' radiation switch is on, even when the count is zero.
            If GlbModelE.EMod.ModelVars.swRad Then _
                rich.Text += "# Radiation Network Surfaces: " & GlbModelE.EMod.BCRadiationNetworkPlanes.Count & vbCrLf
            If GlbModelE.EMod.BCPointSources.Count > 0 Then _
                rich.Text += "# Point Sources: " & GlbModelE.EMod.BCPointSources.Count & vbCrLf
            If GlbModelE.EMod.BCVelocities.Count > 0 Then
                rich.Text += "# Velocities: " & GlbModelE.EMod.BCVelocities.Count & vbCrLf
            End If
            If GlbModelE.EMod.BCResistances.Count > 0 Then
                rich.Text += "# Resistances: " & GlbModelE.EMod.BCResistances.Count & vbCrLf
            End If
            If GlbModelE.EMod.BCVoltages.Count > 0 Then
                rich.Text += "# Voltages: " & GlbModelE.EMod.BCVoltages.Count & vbCrLf
            End If
            If GlbModelE.EMod.BCCurrents.Count > 0 Then
                rich.Text += "# Currents: " & GlbModelE.EMod.BCCurrents_List.Count & vbCrLf
            End If
            If GlbModelE.EMod.BCHeatExchangers.Count > 0 Then
                rich.Text += "# Heat Exchangers: " & GlbModelE.EMod.BCHeatExchangers.Count & vbCrLf
            End If
            If GlbModelE.EMod.Tables.Count > 0 Then
                rich.Text += "# Tables: " & GlbModelE.EMod.Tables.Count & vbCrLf
            End If
            If GlbModelE.EMod.Functions.Count > 0 Then
                rich.Text += "# Functions: " & GlbModelE.EMod.Functions.Count & vbCrLf
            End If

            'Parameters
            rich.Text += vbCrLf & "--- Model Parameters ---" & vbCrLf
            ' The estimate is in bytes and dividing by 1024 x 1024 converts it to MB, so
            ' 524,288,000 bytes shows as 500 MB.
            Dim MemoryNeededForFullRes As Long = User.resultMemory
            Dim memNeeded As Double = MemoryNeededForFullRes / (1024 * 1024)
            rich.Text += "Approximate Result Files Size: " & memNeeded.ToString("n0") & " MB" & vbCrLf
            ' The drive figure from User.numBytesOnDrive for the model's path, minus the estimate,
            ' is converted to MB and rounded by CLng. For example, 100 MB on the drive and a 150
            ' MB estimate give -50.
            Dim remainingMemAfterRun As Long = CLng((User.numBytesOnDrive(GlbModelE.EMod.FilePath) _
                - MemoryNeededForFullRes) / (1024 * 1024))

            'Give a warning according to how much more space there will be
            If remainingMemAfterRun < 50 Then
                ' A negative value is reported as a positive overage, so -50 prints as 50 MB over.
                ' Values from 0 to 49 get the low-space warning, and 50 or more get no warning. In
                ' every case the value is still added to the summary.
                If remainingMemAfterRun < 0 Then
                    'Give a warning if they may run out of space
                    User.PrintWarn("Not enough space on drive for results. " _
                                       & (-remainingMemAfterRun).ToString("n0") _
                                       & " MB over the limit of the drive.", MsgBoxStyle.Exclamation)
                Else
                    'Give a warning if the value is close to 0
                    User.PrintWarn("This run will leave a small amount of memory left on this drive. " & _
                                        "Approximately " & remainingMemAfterRun.ToString("n0") & _
                                        " MB will be left.", MsgBoxStyle.Exclamation)
                End If
            End If
            rich.Text += "Space Remaining on Disk After Run: " _
                & remainingMemAfterRun.ToString("n0") _
                & " MB" & vbCrLf

            ' This runs after all the text is in place, so the DarkGreen colour on the two
            ' characters of On is not lost to the earlier Text reassignments.
            If elecOnStart >= 0 Then
                rich.Select(elecOnStart, 2)
                rich.SelectionColor = Color.DarkGreen
            End If

            form.Show()

        End Sub

        Public Sub resultmemory()
            Dim c As Long = User.resultMemory
            ' The #.00 format always shows two decimals but drops a leading zero. For example,
            ' 1,572,864 bytes prints 1.50 and 524,288 bytes prints .50.
            User.PrintComment("Number of MB for total solution: " & (c / (1024 * 1024)).ToString("#.00"), False)
            Return
        End Sub

        ''' <summary>
        ''' Writing the chart to a csv file
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub createcsvfromlog(ByVal logFileName As String, ByVal csvFileName As String)
            'get all the lines of the file 
            Dim lines() As String = System.IO.File.ReadAllLines(logFileName)

            'the list to add the time in 
            Dim Times As List(Of Double) = New List(Of Double)

            'The list to add the temps in 
            Dim Temps As List(Of Single) = New List(Of Single)

            ' put the time and temp into the list 
            For Each s As String In lines
                ' The value must be the second token after splitting on spaces, so Time= 0.25
                ' yields 0.25. Time=0.25 with no space splits into a single token, and tmp(1) does
                ' not exist.
                If s.StartsWith("Time=") Then
                    Dim tmp() As String = s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

                    Times.Add(CDbl(tmp(1)))
                ElseIf s.StartsWith("Tmax=") Then
                    Dim tmp() As String = s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

                    ' CDbl and CSng parse with the current culture's number format, so the log's
                    ' decimal separator has to match it.
                    Temps.Add(CSng(tmp(1)))
                End If
            Next
            'The created csv file
            Dim fs As FileStream = New FileStream(csvFileName, FileMode.Create)
            Dim sw As StreamWriter = New StreamWriter(fs)
            'Initializing the size for the for loop 
            Dim size As Integer = Times.Count
            ' Rows pair by position: the nth Time with the nth Tmax. If there are fewer Tmax
            ' lines, output stops at the shorter list with a warning. Extra Tmax values beyond the
            ' Time count are dropped without one.
            If Temps.Count < Times.Count Then
                size = Temps.Count
                User.PrintWarn("Times and Temps don't match up")
            End If
            'Creating the two columns
            sw.WriteLine("Time , Temp")

            For i As Integer = 0 To size - 1
                sw.WriteLine(Times.Item(i) & " , " & Temps.Item(i))
            Next
            ' Close the two out
            sw.Flush()
            fs.Flush()
            sw.Close()
            fs.Close()
        End Sub

        'Modified 11/19/2008 - tries to eliminate 3 loops in sectioning results
        Private Sub set_elts_visibility()
            'Determine the visibility
            GlbGeom.CalcVisibleGrid(False)

            Dim m As GlbMsh.Mesh = GlbModelE.EMod.MeshProperties
            Dim maxI As Integer = m.np1
            Dim maxJ As Integer = m.np2
            Dim maxK As Integer = m.np3

            ' Arrays declared with upper bounds maxI, maxJ and maxK hold maxI+1 (and so on)
            ' entries per dimension. The loops below leave index 0 unused and run from 1.
            GlbResultsE.eresult.blnHidden = New Boolean(maxI, maxJ, maxK) {}

            'Assign all the results elements hidden or not.  Backwards compatible with input files
            If eresult.ResultElts Is Nothing Then

                'the first time you come it creates a new class for the first time 
                eresult.ResultElts = New GlbResultsE.Results.ElementResult(maxI, maxJ, maxK) {}

                'creates the object of the elements for the first time 
                For i As Integer = 1 To maxI
                    For j As Integer = 1 To maxJ
                        For k As Integer = 1 To maxK
                            ' Each position from 1 to the maximum on every axis gets its own
                            ' ElementResult carrying its indices. The CShort conversions need each
                            ' mesh dimension to fit in a Short, which is at most 32767.
                            Dim elt As New GlbResultsE.Results.ElementResult(CShort(i), CShort(j), CShort(k))
                            eresult.ResultElts(i, j, k) = elt
                        Next
                    Next
                Next

                'if the result already have a values inserted into it before (it goes here) (void value is nothing)
            ElseIf eresult.ResultElts.GetLength(0) <> maxI + 1 Or _
               eresult.ResultElts.GetLength(1) <> maxJ + 1 Or _
               eresult.ResultElts.GetLength(2) <> maxK + 1 Then

                'Create a new array - Which is needed for parallel processing
                eresult.ResultElts = New GlbResultsE.Results.ElementResult(maxI, maxJ, maxK) {}
                'Create a new array - Which is needed for parallel processing
                For i As Integer = 1 To maxI
                    ' An existing array is kept, elements and all, when each length already equals
                    ' the mesh dimension plus one. It is rebuilt only when it is missing or the
                    ' mesh size changed; for example, np1 going from 40 to 50 needs GetLength(0)
                    ' to be 51.
                    For j As Integer = 1 To maxJ
                        For k As Integer = 1 To maxK
                            Dim elt As New GlbResultsE.Results.ElementResult(CShort(i), CShort(j), CShort(k))
                            eresult.ResultElts(i, j, k) = elt
                        Next
                    Next
                Next
            End If

            'Assign the Hidden Variables Determined from Hidden Blocks
            For k As Integer = 0 To m.KeyPntsZ.Count - 1
                Dim kk As GlbKey.Key = m.KeyPntsZ(k)
                ' Each key along an axis owns Ncv consecutive mesh cells starting at
                ' FirstMeshEltIndex. Because of that, a true HiddenGrid(i, j, k) marks every
                ' element inside block (i, j, k).
                For ZB As Integer = kk.FirstMeshEltIndex To kk.FirstMeshEltIndex + kk.Ncv - 1
                    For j As Integer = 0 To m.KeyPntsY.Count - 1
                        Dim jj As GlbKey.Key = m.KeyPntsY(j)
                        For YB As Integer = jj.FirstMeshEltIndex To jj.FirstMeshEltIndex + jj.Ncv - 1
                            For i As Integer = 0 To m.KeyPntsX.Count - 1
                                Dim ii As GlbKey.Key = m.KeyPntsX(i)
                                For XB As Integer = ii.FirstMeshEltIndex To ii.FirstMeshEltIndex + ii.Ncv - 1
                                    ' Mesh cell indices start at zero while ResultElts starts at
                                    ' 1, hence the +1. An X key with FirstMeshEltIndex 10 and Ncv
                                    ' 3 covers XB 10 to 12 and flags ResultElts 11 to 13. Flags
                                    ' are only ever set to True here, never cleared.
                                    If HiddenGrid(i, j, k) Then eresult.ResultElts(XB + 1, YB + 1, ZB + 1).blnHidden = True
                                Next
                            Next
                        Next
                    Next
                Next
            Next
            m = Nothing
        End Sub

    End Class

End Module
