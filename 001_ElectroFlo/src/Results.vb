''' <summary>
''' Holds solver results for a structured 3D mesh and turns them into plane drawings, colour
''' lookups, per-block summaries and temperatures on external mesh nodes. ReadResults parses a
''' plain-text result file into per-field arrays indexed (i, j, k) from 1. ReadVTKResults reads only
''' the companion .log and .nod files and leaves the field arrays as they are. Both readers can then
''' draw the three mid-planes and rebuild the Results tab. ElementResult objects carry only indices:
''' geometry comes from GlbResults.result's mesh, and field values come from whatever currentResult
''' points to, so switching currentResult (as DisplayElement does for airResult) changes what every
''' element reports. Colour mappers place a value within a min/max range on the spectrum list, with
''' the highest value at index 0.
''' </summary>
Module GlbResults
    ''' <summary>
    ''' Primary result set, created when the module loads. ElementResult geometry always reads this
    ''' object's mesh arrays, and DisplayElement resets currentResult back to it after each readout.
    ''' </summary>
    Public result As Results = New Results
    ''' <summary>
    ''' Second result set for the air region. DisplayElement consults it only when the model splits
    ''' air from solid and this field has been set.
    ''' </summary>
    Public airResult As Results
    Private _currentResult As Results
    ''' <summary>
    ''' Result set whose arrays every ElementResult value property reads. A get while the backing
    ''' field is Nothing stores result and returns it, so after setting Nothing the next get falls
    ''' back to result again.
    ''' </summary>
    Public Property currentResult() As Results
        Get
            If _currentResult Is Nothing Then
                ' The fallback is stored rather than re-read, so if result is later replaced with
                ' a new object, currentResult keeps the old one until it is set again.
                _currentResult = result
            End If
            Return _currentResult
        End Get
        Set(ByVal value As Results)
            ' DisplayElement sets this to airResult for one readout and then back to result, and
            ' ElementResult getters follow whatever is stored here at the moment they run.
            _currentResult = value
        End Set
    End Property
    ''' <summary>
    ''' One complete result set: mesh edge arrays, per-element field arrays used from index 1, the
    ''' min/max of each field taken from the section headers, and flags saying which fields the last
    ''' ReadResults call found.
    ''' </summary>
    Public Class Results
        ''' <summary>
        ''' Both readers set ResultsRead to True once they finish, even when parts of the file
        ''' failed. BlockValuesRead is set as soon as a block table header is found, before any row
        ''' is read.
        ''' </summary>
        Public ResultsRead As Boolean = False
        Public BlockValuesRead As Boolean = False
        Public NodeValuesRead As Boolean = False
        ''' <summary>
        ''' Element counts per axis, taken from the dimension line in ReadResults. They bound every
        ''' loop over ResultElts and the field arrays, and the mid-plane indices are derived from
        ''' them.
        ''' </summary>
        Public numXelts As Integer
        Public numYelts As Integer
        Public numZelts As Integer
        Public blnTemp As Boolean = False
        ''' <summary>
        ''' One flag per field. ReadResults clears all ten and then sets each from the matching 0/1
        ''' entry of the flag line; a field's array is only re-dimensioned when its flag is set.
        ''' </summary>
        Public blnVel As Boolean = False
        Public blnPress As Boolean = False
        Public blnVolt As Boolean = False
        Public blnCurDens As Boolean = False
        Public blnK As Boolean = False
        Public blnEps As Boolean = False
        Public blnVisc As Boolean = False
        Public blnPowTot As Boolean = False
        Public blnPowVol As Boolean = False
        ''' <summary>
        ''' Max/min pairs from each section header. getResultColor and getEltColor_old use this
        ''' instance's pairs as colour ranges, while getTempColor always uses Tmin/Tmax of
        ''' GlbResults.result.
        ''' </summary>
        Public Tmin As Single
        Public Tmax As Single
        Public VelXmax As Single
        Public VelXmin As Single
        Public VelYmax As Single
        Public VelYmin As Single
        Public VelZmax As Single
        Public VelZmin As Single
        ''' <summary>
        ''' Maximum velocity from the seventh field of the velocity header. VmagMin is seeded from
        ''' it before the per-element scan lowers it.
        ''' </summary>
        Public Velmax As Single
        ''' <summary>
        ''' Extremes of velocity magnitude found while reading velocities. VmagMax also normalises
        ''' every velocity arrow, and a value above 1000 triggers the divergence warning.
        ''' </summary>
        Public VmagMax As Single
        Public VmagMin As Single
        Public PresMin As Single
        Public PresMax As Single
        Public VoltMin As Single
        Public VoltMax As Single
        Public CurDMin As Single
        Public CurDMax As Single
        Public KMin As Single
        Public KMax As Single
        Public EpsMin As Single
        Public EpsMax As Single
        Public ViscMin As Single
        Public ViscMax As Single
        Public PowTMin As Single
        Public PowTMax As Single
        Public PowVMin As Single
        Public PowVMax As Single
        ''' <summary>
        ''' Element handles. ReDim gives each axis bounds 0..n, and ReadResults fills only 1..n, so
        ''' the index-0 slices stay Nothing.
        ''' </summary>
        Public ResultElts(,,) As ElementResult
        ''' <summary>
        ''' Mesh edge coordinates per axis, exposed as xmsh, ymsh and zmsh. Element i lies between
        ''' entries i - 1 and i, so element 3 spans xmsh(2) to xmsh(3).
        ''' </summary>
        Public x1fm() As Double
        Public x2fm() As Double
        Public x3fm() As Double
        ''' <summary>
        ''' These read-only properties hand back the same array objects as x1fm, x2fm and x3fm, so
        ''' writing through them changes the fields.
        ''' </summary>
        Public ReadOnly Property xmsh() As Double()
            Get
                Return x1fm
            End Get
        End Property
        Public ReadOnly Property ymsh() As Double()
            Get
                Return x2fm
            End Get
        End Property
        Public ReadOnly Property zmsh() As Double()
            Get
                Return x3fm
            End Get
        End Property
        ''' <summary>
        ''' Base arrow lengths per drawing plane. Each is the sum of the model's two key-point spans
        ''' in that plane divided by 40; spans of 0.4 and 0.4 give 0.02.
        ''' </summary>
        Public ArrowXY As Single
        Public ArrowYZ As Single
        Public ArrowZX As Single
        ''' <summary>
        ''' Per-element field arrays indexed (i, j, k) from 1, read by ElementResult through
        ''' currentResult. A field whose flag is off in the latest file keeps its earlier contents,
        ''' or stays Nothing if it was never read.
        ''' </summary>
        Public T(,,) As Single
        Public U1(,,) As Single
        Public u2(,,) As Single
        Public u3(,,) As Single
        Public UMag(,,) As Single
        Public Press(,,) As Single
        Public Volt(,,) As Single
        Public CurrDensity(,,) As Single
        Public HtFlx(,,) As Single
        Public Power(,,) As Single
        Public k(,,) As Double
        Public eps(,,) As Double
        Public visc(,,) As Double
        Public CndX(,,) As Double
        Public CndY(,,) As Double
        Public CndZ(,,) As Double
        ''' <summary>
        ''' Block identifier per element. ElementResult.IsSolid treats 0 as not solid, which is the
        ''' test the plane-drawing code uses.
        ''' </summary>
        Public blockID(,,) As Integer
        ''' <summary>
        ''' 2D solid element data, rebuilt by ReadNodeResults on each call. It pairs .nod element
        ''' rows with elements by position and groups elements per block for the block summaries.
        ''' </summary>
        Public s2dInfo As GlbSolid2D.Solid2dEltInfo
        Public blnHidden(,,) As Boolean
        ''' <summary>
        ''' Material-based solid mask filled by CalcSolidResultElements and read by the CAD
        ''' temperature lookup. It is separate from the BlockID test in IsSolid.
        ''' </summary>
        Public blnSolid(,,) As Boolean
        Public blnOnSurf(,,) As Boolean
        Public TempParaview(,,) As Int16
#Region "Read Results"
        ''' <summary>
        ''' Loads the side files beside filename: .log for 3D block values and .nod for node and 2D
        ''' element values. It can then draw the three mid-planes and rebuild the Results tab. It
        ''' does not fill the element field arrays, so drawing uses the ResultElts and arrays this
        ''' object already holds, and any drawing error is swallowed by the empty Catch. externalRes
        ''' skips the drawing and the tab, but ResultsRead is still set.
        ''' </summary>
        Public Sub ReadVTKResults(ByVal filename As String, Optional ByVal externalRes As Boolean = False, Optional ByVal openFormAndDraw As Boolean = True)
            Dim blockDir As String
            ' The arrow lengths are computed before the existence check, so they are updated even
            ' when filename is missing and the method throws.
            ArrowXY = (GlbModel.CMod.LastXkeyVal - GlbModel.CMod.FirstXkeyVal + GlbModel.CMod.LastYkeyVal - GlbModel.CMod.FirstYkeyVal) / 40
            ArrowYZ = (GlbModel.CMod.LastZkeyVal - GlbModel.CMod.FirstZkeyVal + GlbModel.CMod.LastYkeyVal - GlbModel.CMod.FirstYkeyVal) / 40
            ArrowZX = (GlbModel.CMod.LastXkeyVal - GlbModel.CMod.FirstXkeyVal + GlbModel.CMod.LastZkeyVal - GlbModel.CMod.FirstZkeyVal) / 40
            If Not IO.File.Exists(filename) Then
                Throw New Exception(filename & " does not exist")
            End If
            ' Both side file names are built by appending an extension to what this helper
            ' returns. Each file is read only if it exists, so a missing .log or .nod is skipped
            ' without a message.
            blockDir = GlbDefinition.User.getFilePathAndNameFromFileName(filename)
            Dim solveLogFile As String = blockDir & ".log"
            If IO.File.Exists(solveLogFile) Then
                ReadBlockResults(solveLogFile)
            End If

            Dim nodRes_filename As String = blockDir & ".nod"
            ' The .nod file is read after the .log. For non-3D blocks, the element-based summaries
            ' built in ReadNodeResults therefore replace the BlockResult objects that
            ' ReadBlockResults created.
            If IO.File.Exists(nodRes_filename) Then
                ReadNodeResults(nodRes_filename)
            End If
            Dim section As String = "Initial Section"
            If openFormAndDraw Then
                GlbGeom.CalcMatGrid(False)
                ' getEltColor reads MaxFringe and MinFringe from this form, so the form has to
                ' exist before any plane is drawn.
                If frmColorKey Is Nothing Then
                    InitializeForm(frmColorKey, FormEnum.ColorKey)
                End If
                If Not externalRes Then
                    frmColorKey.DisplayResultSpectrum(GlbResults.result.Tmin, GlbResults.result.Tmax, 64)
                    Try
                        ' The mid-plane index rounds up: numZelts = 7 gives 4, and numZelts = 8
                        ' also gives 4. This local k hides the turbulence array field of the same
                        ' name inside the Try block.
                        Dim k As Integer = Math.Ceiling(numZelts / 2)
                        Dim i, j As Integer
                        Dim zEltRes As ElementResult
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                zEltRes = Me.ResultElts(i, j, k)
                                ' Solid cells are filled with their temperature colour, and fluid
                                ' cells get a velocity arrow instead, whose direction is divided
                                ' by VmagMax.
                                If zEltRes.IsSolid Then
                                    FillRectXY(zEltRes.X1, zEltRes.y1, zEltRes.X2, zEltRes.y2, New SolidBrush(getTempColor(zEltRes.Temp)), False)
                                Else
                                    Me.DrawResVelXY(zEltRes)
                                End If
                            Next
                        Next
                        ' The second and third passes repeat the same rule for the middle Y layer
                        ' (XZ view) and the middle X layer (YZ view), reusing the loop counters.
                        j = Math.Ceiling(numYelts / 2)
                        Dim yEltRes As ElementResult
                        For i = 1 To numXelts
                            For k = 1 To numZelts
                                yEltRes = ResultElts(i, j, k)
                                If yEltRes.IsSolid Then
                                    FillRectXZ(yEltRes.X1, yEltRes.z1, yEltRes.X2, yEltRes.z2, New SolidBrush(getTempColor(yEltRes.Temp)), False)
                                Else
                                    Me.DrawResVelXZ(yEltRes)
                                End If
                            Next
                        Next
                        i = Math.Ceiling(numXelts / 2)
                        Dim xEltRes As ElementResult
                        For j = 1 To numYelts
                            For k = 1 To numZelts
                                xEltRes = ResultElts(i, j, k)
                                If xEltRes.IsSolid Then
                                    FillRectYZ(xEltRes.y1, xEltRes.z1, xEltRes.y2, xEltRes.z2, New SolidBrush(getTempColor(xEltRes.Temp)), False)
                                Else
                                    Me.DrawResVelYZ(xEltRes)
                                End If
                            Next
                        Next
                    Catch ex As Exception

                    End Try
                    RefreshGraphics()
                    ResultsRead = True
                    RemoveTab(TabFrmResults)
                    TabFrmResults = New TabPage
                    frmResults = New formResults
                    AddTab(TabFrmResults, frmResults, "Results", FormEnum.Results)
                    frmResults.LoadOutputVCombos()
                End If
            End If
            ' Set even when externalRes or openFormAndDraw skipped the drawing block, so callers
            ' see the read as done either way.
            ResultsRead = True
            ' Only ReadResults recomputes VmagMax, so this check sees whatever value the object
            ' already held; the message quotes it in m/s.
            If VmagMax > 1000 Then
                GlbDefinition.User.PrintWarn("Warning: Possible Divergence - Maximum Velocity in the model is " & VmagMax & " m/s.", MsgBoxStyle.Exclamation)
            End If
        End Sub

        ''' <summary>
        ''' Reads per-block temperature, power and volume for 3D blocks from a solver log. It skips
        ''' the first line, scans for a line containing both "Power" and "Volume", skips one more
        ''' line, and then takes one row per 3D block in Blk_Ordered order. Reaching end of file at
        ''' any point just returns, and the Finally still closes both streams.
        ''' </summary>
        Public Sub ReadBlockResults(ByVal File As String)
            If Not IO.File.Exists(File) Then
                Throw New Exception(File & " does not exist")
            End If
            ' FileShare.ReadWrite lets the log be opened while another process still has it open
            ' for writing.
            Dim sRead As New IO.FileStream(File, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Dim Reader As New IO.StreamReader(sRead, System.Text.Encoding.ASCII)
            Try
            'work with the Log file
            Dim line As String = Reader.ReadLine
            ' The first line read above is discarded unchecked, so the header search starts from
            ' the second line.
            Do
                line = Reader.ReadLine
                ' End of file before the header returns here, leaving BlockValuesRead unchanged
                ' and every block result untouched.
                If line Is Nothing Then Exit Sub
                If line.Contains("Power") AndAlso line.Contains("Volume") Then
                    Exit Do
                End If
            Loop
            ' Marked as read once the header is found, even if no data rows follow.
            Me.BlockValuesRead = True
            ' The line right after the header is skipped before the data rows begin.
            line = Reader.ReadLine
            Dim sep() As Char = CType(" ", Char())
            Dim values() As String
            Dim bRes As BlockResult
            ' Rows carry nothing that names their block, so they pair with blocks purely by
            ' position; the block order produced here has to match the solver's row order.
            GlbModel.CMod.Block_Priority()
            For Each block As GlbBlk.Block In GlbModel.CMod.Blk_Ordered
                ' Every block gets a BlockResult object, but only 3D blocks consume a row. Other
                ' blocks are summarised from their 2D elements in ReadNodeResults.
                If block.bResult Is Nothing Then
                    block.bResult = New BlockResult
                End If
                If block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    bRes = block.bResult
                    line = Reader.ReadLine
                    ' A short log ends the method early, and the blocks after that point keep
                    ' their previous values.
                    If line Is Nothing Then Exit Sub
                    values = line.Split(sep, StringSplitOptions.RemoveEmptyEntries)
                    ' A row with any field count other than five still consumes its line but
                    ' leaves that block's earlier values in place.
                    If values.Length = 5 Then
                        With bRes
                            ' Fields in order are minimum, maximum and average temperature, power,
                            ' and volume, each converted from SI into the user's units after
                            ' assignment.
                            .Temp_Min = values(0)
                            GlbDefinition.User.Convert_Value_From_SI(.Temp_Min, GlbUnit.EnumUnit.Temperature)
                            .Temp_Max = values(1)
                            GlbDefinition.User.Convert_Value_From_SI(.Temp_Max, GlbUnit.EnumUnit.Temperature)
                            .Temp_Avg = values(2)
                            GlbDefinition.User.Convert_Value_From_SI(.Temp_Avg, GlbUnit.EnumUnit.Temperature)
                            .Power = values(3)
                            GlbDefinition.User.Convert_Value_From_SI(.Power, GlbUnit.EnumUnit.Power)
                            .Volume = values(4)
                            ' Volume is passed through the length conversion three times, once per
                            ' dimension of a volume.
                            GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnit.EnumUnit.Length)
                            GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnit.EnumUnit.Length)
                            GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnit.EnumUnit.Length)
                        End With
                    End If
                End If
            Next
            Finally
                sRead.Close()
                Reader.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Reads the .nod file, which holds three counted sections at fixed line offsets: thermal
        ''' node results, electrical node results and 2D solid element results. Node rows are
        ''' matched to model nodes by the ID in their fourth field. Element rows are matched by
        ''' position to the freshly built s2dInfo element list. Finally, every non-3D block's
        ''' BlockResult is rebuilt from its elements.
        ''' </summary>
        Public Sub ReadNodeResults(ByVal filename As String)
            If Not IO.File.Exists(filename) Then
                Throw New Exception(filename & " does not exist")
            End If
            'Work with the nod file
            Dim nodres_lines() As String = IO.File.ReadAllLines(filename)
            ' The fourth line (index 3) holds the thermal node count; the first three lines are
            ' not read.
            Dim i As Integer = 3
            ' s2dInfo is rebuilt here on each call, so element rows always pair with the current
            ' list of 2D solids.
            s2dInfo = New GlbSolid2D.Solid2dEltInfo()
            s2dInfo.CreateInp2DSolids()
            If s2dInfo.lst2DSolids.Count > 0 Then
                s2dInfo.SetEltsAndArrays(s2dInfo.lst2DSolids)
            End If
            ' CInt throws if this line is not a number. The exception leaves the method with
            ' nothing after this point read and no block summaries rebuilt.
            Dim big_TempNds_Count As Integer = CInt(nodres_lines(i))
            i += 1
            Dim line As String
            Dim var_id As String
            ' Two header lines follow a non-zero count. Trace with N rows: the count is at index
            ' 3, rows run from 6 to 5 + N, i reaches 6 + N, and the next count sits at 8 + N. With
            ' a zero count no header lines are skipped, so the next count is read at index 6.
            If big_TempNds_Count > 0 Then
                'Loop to read individual values
                i += 2
                Dim line_array() As String
                ' index only counts rows; i carries the line position across all three sections.
                For index As Integer = 1 To big_TempNds_Count
                    var_id = ""
                    line = nodres_lines(i)
                    line_array = line.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)
                    ' Fields: 1 is temperature, 2 is heat and 3 is the node ID; field 0 is not
                    ' read. A row with fewer than four fields throws.
                    var_id = line_array(3)
                    ' A row whose ID matches no model node is skipped but still advances i. Nodes
                    ' missing from the file keep whatever ndResult they already had.
                    If var_id <> "" AndAlso GlbDefinition.User.ObjectExistsInList(var_id, GlbModel.CMod.Nodes) Then
                        Dim nd As GlbLink.Node = GlbDefinition.User.getObjectFromList(var_id, GlbModel.CMod.Nodes)
                        ' A fresh NodeResult replaces any earlier one, dropping old voltage data.
                        ' The voltage section runs afterwards, so the temperatures set here
                        ' survive it.
                        nd.ndResult = New NodeResult()
                        nd.ndResult.Temperature = line_array(1)
                        GlbDefinition.User.Convert_Value_From_SI(nd.ndResult.Temperature, GlbUnit.EnumUnit.Temperature)
                        nd.ndResult.Heat = line_array(2)
                        GlbDefinition.User.Convert_Value_From_SI(nd.ndResult.Heat, GlbUnit.EnumUnit.Power)
                    End If
                    i += 1
                Next
            End If
            i += 2
            ' Same layout as the thermal section; in these rows field 1 is voltage and field 3 is
            ' the node ID.
            Dim big_VoltNds_Count As Integer = CInt(nodres_lines(i))
            i += 1
            If big_VoltNds_Count > 0 Then
                'Loop to read individual values
                i += 2
                Dim line_array() As String
                For index As Integer = 1 To big_VoltNds_Count
                    var_id = ""
                    line = nodres_lines(i)
                    line_array = line.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)
                    var_id = line_array(3)
                    If var_id <> "" AndAlso GlbDefinition.User.ObjectExistsInList(var_id, GlbModel.CMod.Nodes) Then
                        Dim nd As GlbLink.Node = GlbDefinition.User.getObjectFromList(var_id, GlbModel.CMod.Nodes)
                        ' Unlike the thermal section, this reuses an existing NodeResult, so a
                        ' node listed in both sections ends up with temperature, heat and voltage.
                        If nd.ndResult Is Nothing Then nd.ndResult = New NodeResult()
                        nd.ndResult.isElectrical = True
                        nd.ndResult.Voltage = line_array(1)
                        GlbDefinition.User.Convert_Value_From_SI(nd.ndResult.Voltage, GlbUnit.EnumUnit.Voltage)
                    End If
                    i += 1
                Next
            End If
            i += 2
            ' The element section uses the same count-then-two-headers layout as the node
            ' sections.
            Dim big_SolidElts_Count As Integer = CInt(nodres_lines(i))
            i += 1
            If big_SolidElts_Count > 0 Then
                Dim line_array() As String
                Dim bElec As Byte
                i += 2
                For eltindex As Integer = 1 To big_SolidElts_Count
                    ' Rows beyond the number of known 2D elements are ignored. If the file has
                    ' fewer rows, the remaining elements keep whatever sResult they had.
                    If eltindex > s2dInfo.Sol2dsElts.Count Then
                        Exit For
                    End If
                    line = nodres_lines(i)
                    line_array = line.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)
                    ' Row n goes to Sol2dsElts(n - 1); nothing in the row identifies its element.
                    Dim elt As Solid2dElt = s2dInfo.Sol2dsElts(eltindex - 1)
                    elt.sResult = New S2DEltResult()
                    With elt.sResult
                        ' Field 2 is the electrical flag, and temperature and heat are fields 3
                        ' and 4. Voltage in field 5 is read only when the flag is 1. A flag that
                        ' cannot convert to Byte throws.
                        bElec = line_array(2)
                        .Temperature = line_array(3)
                        GlbDefinition.User.Convert_Value_From_SI(.Temperature, GlbUnit.EnumUnit.Temperature)
                        .Heat = line_array(4)
                        GlbDefinition.User.Convert_Value_From_SI(.Heat, GlbUnit.EnumUnit.Power)
                        If bElec = 1 Then
                            .isElectrical = True
                            .Voltage = line_array(5)
                            GlbDefinition.User.Convert_Value_From_SI(.Voltage, GlbUnit.EnumUnit.Voltage)
                        Else
                            .isElectrical = False
                        End If
                    End With
                    i += 1
                Next
            End If
            'Set Block Results
            For Each block As GlbBlk.Block In GlbModel.CMod.Blk_Ordered
                ' Only blocks that are not 3D are summarised here; 3D blocks took their values
                ' from the log.
                If block.direction2D <> GlbGeom.Direction2DEnum.ThreeD Then
                    Dim eltcol As List(Of Solid2dElt) = s2dInfo.GetEltsOfBlock(block)
                    Dim totVol_Cumm As Double = 0
                    Dim Sum_Temp_by_Vol As Single = 0
                    Dim maxTemp As Single = Single.MinValue
                    Dim minTemp As Single = Single.MaxValue
                    Dim _Power As Single = 0
                    Dim _Voltage As Single = 0
                    ' The average temperature is volume-weighted: temperatures 50 and 80 over
                    ' volumes 1 and 3 give (50 + 240) / 4 = 72.5. Element values were already
                    ' converted from SI when read, so the sums are in user units.
                    For Each elt As Solid2dElt In eltcol
                        ' Every element of the block needs an sResult by now, or this read throws.
                        Dim eltTemp As Single = elt.sResult.Temperature
                        If eltTemp > maxTemp Then
                            maxTemp = eltTemp
                        End If
                        If eltTemp < minTemp Then
                            minTemp = eltTemp
                        End If
                        Dim elt_vol As Double = elt.getVolume(block.thickness)
                        Sum_Temp_by_Vol += (eltTemp * elt_vol)
                        ' Block power is the plain sum of element heats, with no volume weighting.
                        _Power += elt.sResult.Heat
                        _Voltage += elt.sResult.Voltage
                        totVol_Cumm += elt_vol
                    Next
                    ' A block with no elements gets 0 / 0 as its average (NaN), Temp_Max stays
                    ' Single.MinValue and Temp_Min stays Single.MaxValue.
                    block.bResult = New BlockResult()
                    block.bResult.Temp_Avg = Sum_Temp_by_Vol / totVol_Cumm
                    block.bResult.Temp_Max = maxTemp
                    block.bResult.Temp_Min = minTemp
                    block.bResult.Volume = totVol_Cumm
                    block.bResult.Power = _Power
                End If
            Next
        End Sub

        ''' <summary>
        ''' Parses the plain-text result file. The layout is: four header lines, the fourth holding
        ''' the element counts; one skipped line; a line of ten 0/1 field flags; one section per
        ''' flagged field in a fixed order, each a max/min header line followed by one value line
        ''' per element; and finally a block temperature table. Errors inside the field sections are
        ''' reported with the section name, and reading then moves on to the block table. Other
        ''' errors go to the outer handler. The mid-planes and Results tab are redrawn afterwards
        ''' whether or not reading succeeded.
        ''' </summary>
        Public Sub ReadResults(ByVal filename As String)
            ArrowXY = (GlbModel.CMod.LastXkeyVal - GlbModel.CMod.FirstXkeyVal + GlbModel.CMod.LastYkeyVal - GlbModel.CMod.FirstYkeyVal) / 40
            ArrowYZ = (GlbModel.CMod.LastZkeyVal - GlbModel.CMod.FirstZkeyVal + GlbModel.CMod.LastYkeyVal - GlbModel.CMod.FirstYkeyVal) / 40
            ArrowZX = (GlbModel.CMod.LastXkeyVal - GlbModel.CMod.FirstXkeyVal + GlbModel.CMod.LastZkeyVal - GlbModel.CMod.FirstZkeyVal) / 40
            If Not IO.File.Exists(filename) Then
                Throw New Exception(filename & " does not exist")
            End If
            ' The Finally below closes this reader on every path out of the Try, including the
            ' mismatch throw.
            Dim SWT As New IO.StreamReader(filename)
            ' section names the part being parsed, so both error messages can say where reading
            ' stopped.
            Dim section As String = "Initial Section"
            Dim response As String
            Dim resSplit As String()
            Dim strSplit As String
            Dim seperator() As Char
            Dim index As Boolean
            Dim i, j, k As Integer
            ' This local Boolean named result hides the module's result field inside the method,
            ' which is why that field is written as GlbResults.result further down.
            Dim result As Boolean
            Dim FloVelX As String
            Try
                'Read the file 
                'First Line of the file contains a character for which input deck created this file
                response = SWT.ReadLine

                'Second Line contains the title of the model
                response = SWT.ReadLine

                'Third Line contains the Solid-Fluid Characteristics of the model
                response = SWT.ReadLine

                'Fourth Line contains Block Ids
                'Fifth Line contains cell number

                response = SWT.ReadLine
                strSplit = response

                'Fifth Line also contains the X,Y and Z maximum mesh block number
                seperator = CType(" ", Char())
                ' Fields 0 to 2 are the element counts along X, Y and Z, compared against the
                ' model's mesh before anything is stored.
                resSplit = strSplit.Split(seperator, StringSplitOptions.RemoveEmptyEntries)

                result = False
                ' A count mismatch throws inside the Try. The outer Catch reports it under
                ' "Initial Section", and the method still goes on to draw with the counts and
                ' arrays it already held.
                If GlbModel.CMod.MeshProperties.imax <> CInt(resSplit(0)) Then
                    result = True
                ElseIf GlbModel.CMod.MeshProperties.jmax <> CInt(resSplit(1)) Then
                    result = True
                ElseIf GlbModel.CMod.MeshProperties.kmax <> CInt(resSplit(2)) Then
                    result = True
                End If
                If result Then
                    Throw New Exception("Number of elements in model does not match result file. Current Model (" & GlbModel.CMod.MeshProperties.imax & ", " & GlbModel.CMod.MeshProperties.jmax & ", " & GlbModel.CMod.MeshProperties.kmax & "), Result Model (" & resSplit(0) & ", " & resSplit(1) & ", " & resSplit(2) & ")")
                End If
                ' The counts are assigned only after the check passes, so a mismatched file leaves
                ' the previous counts in place.
                numXelts = resSplit(0)
                numYelts = resSplit(1)
                numZelts = resSplit(2)
                ReDim ResultElts(numXelts, numYelts, numZelts)

                ' The handles have to exist before any section is read, because the velocity
                ' section reads component values through them.
                For i = 1 To numXelts
                    For j = 1 To numYelts
                        For k = 1 To numZelts
                            Dim eltresult As New ElementResult(i, j, k)
                            ResultElts(i, j, k) = eltresult
                        Next
                    Next
                Next
                ' The line after the dimension line is skipped unread.
                response = SWT.ReadLine
                'This line tells which parameter's result is solved for
                response = SWT.ReadLine
                blnTemp = False
                blnVel = False
                blnPress = False
                blnVolt = False
                blnCurDens = False
                blnK = False
                blnEps = False
                blnVisc = False
                blnPowTot = False
                blnPowVol = False
                strSplit = response
                'the ten parameters are separated by " " space 
                seperator = CType(" ", Char())
                resSplit = strSplit.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                ' Each entry is compared numerically with 1, so "1" sets the flag and any other
                ' number leaves it False. A non-numeric entry throws and is reported under
                ' "Initial Section".
                If resSplit(0) = 1 Then blnTemp = True
                If resSplit(1) = 1 Then blnVel = True
                If resSplit(2) = 1 Then blnPress = True
                If resSplit(3) = 1 Then blnVolt = True
                If resSplit(4) = 1 Then blnCurDens = True
                If resSplit(5) = 1 Then blnK = True
                If resSplit(6) = 1 Then blnEps = True
                If resSplit(7) = 1 Then blnVisc = True
                If resSplit(8) = 1 Then blnPowTot = True
                If resSplit(9) = 1 Then blnPowVol = True
                ' From here on, response holds the next unread line whenever a section starts.
                ' Each section parses that line as its header, reads ahead, and leaves response on
                ' the first line after its data.
                response = SWT.ReadLine
                ' Sections must appear in exactly this order, and only those whose flag is set. A
                ' missing or extra section shifts every later one onto the wrong lines.
                Try
                    'The Temperature related parameters
                    If blnTemp Then
                        section = "Temperature"
                        strSplit = response
                        resSplit = strSplit.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest Temperature in the result file
                        Tmax = resSplit(0)
                        'Lowest Temperature in the result file
                        Tmin = resSplit(1)
                        response = SWT.ReadLine
                        ' Values arrive with k varying fastest, then j, then i. For a 2x2x2 mesh
                        ' the eight lines are (1,1,1), (1,1,2), (1,2,1), (1,2,2), (2,1,1) and so
                        ' on.
                        ReDim T(numXelts, numYelts, numZelts)
                        For i = 1 To Me.numXelts
                            For j = 1 To numYelts
                                For k = 1 To Me.numZelts
                                    ' Each line converts implicitly from String to Single. A
                                    ' non-numeric line throws, ends this whole block of sections
                                    ' through the inner Catch, and skips every later field
                                    ' section.
                                    T(i, j, k) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If

                    'The velocity related parameters
                    If blnVel Then
                        section = "Velocity"
                        ' The header line is kept in FloVelX while response moves on to the first
                        ' component line.
                        FloVelX = response
                        response = SWT.ReadLine
                        strSplit = FloVelX
                        resSplit = strSplit.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of velocity is in X direction
                        VelXmax = resSplit(0)
                        'lowest value of velocity is in X direction
                        VelXmin = resSplit(1)
                        'Highest value of velocity is in Y direction
                        VelYmax = resSplit(2)
                        'lowest value of velocity is in Y direction
                        VelYmin = resSplit(3)
                        'Highest value of velocity is in Z direction
                        VelZmax = resSplit(4)
                        'lowest value of velocity is in Z direction
                        VelZmin = resSplit(5)
                        'maximum value of velocity
                        Try
                            ' If the seventh field is missing or not numeric, Velmax keeps its
                            ' earlier value. The warning appears only when SwCFD is set.
                            Velmax = resSplit(6)
                        Catch ex As Exception
                            Dim velField As String = ""
                            If resSplit.Length > 6 Then velField = resSplit(6)
                            If GlbModel.CMod.ModelVars.SwCFD Then GlbDefinition.User.PrintWarn("Velocity max format is incorrect < " & velField & " >", MsgBoxStyle.Exclamation)
                        End Try
                        ' VmagMax starts at 0 and VmagMin at a value derived from Velmax, and the
                        ' scan below moves each toward the actual extremes.
                        VmagMax = 0
                        VmagMin = 3 * Velmax ^ 2
                        ReDim U1(numXelts, numYelts, numZelts)
                        ReDim u2(numXelts, numYelts, numZelts)
                        ReDim u3(numXelts, numYelts, numZelts)
                        ReDim UMag(numXelts, numYelts, numZelts)
                        For i = 1 To Me.numXelts
                            For j = 1 To numYelts
                                For k = 1 To numZelts
                                    strSplit = response
                                    FloVelX = strSplit
                                    resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                                    ' Each velocity line holds the X, Y and Z components separated
                                    ' by spaces.
                                    U1(i, j, k) = resSplit(0)
                                    u2(i, j, k) = resSplit(1)
                                    u3(i, j, k) = resSplit(2)
                                    ' The magnitude is taken through ElementResult, whose VelX,
                                    ' VelY and VelZ read GlbResults.currentResult at the same
                                    ' indices. It therefore comes from the arrays of whichever set
                                    ' currentResult points to.
                                    Dim Vmag As Double = User.dist(Me.ResultElts(i, j, k).VelX, Me.ResultElts(i, j, k).VelY, Me.ResultElts(i, j, k).VelZ)
                                    UMag(i, j, k) = Vmag
                                    If Vmag < VmagMin Then
                                        VmagMin = Vmag
                                    End If
                                    If Vmag > VmagMax Then
                                        VmagMax = Vmag
                                    End If
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If

                    'The pressure related parameters
                    If blnPress Then
                        section = "Pressure"
                        strSplit = response
                        FloVelX = strSplit
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of Pressure in the model
                        PresMax = resSplit(0)
                        'lowest value of Pressure in the model
                        PresMin = resSplit(1)
                        response = SWT.ReadLine
                        ' Pressure follows the temperature pattern: a header with max then min,
                        ' then one value line per element.
                        ReDim Press(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For k = 1 To numZelts
                                    Press(i, j, k) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                    ' The voltage, current density, K, epsilon and viscosity sections repeat the
                    ' same header-then-values pattern, each re-dimensioning its own array.
                    If blnVolt Then
                        section = "Voltage"
                        FloVelX = response
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of Voltage in the model
                        VoltMax = resSplit(0)
                        'lowest value of Voltage in the model
                        VoltMin = resSplit(1)
                        response = SWT.ReadLine
                        ReDim Volt(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For k = 1 To numZelts
                                    Volt(i, j, k) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                    If blnCurDens Then
                        section = "Current Density"
                        FloVelX = response
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of CurrentDensity in the model
                        CurDMax = resSplit(0)
                        'lowest value of CurrentDensity in the model
                        CurDMin = resSplit(1)
                        response = SWT.ReadLine
                        ReDim CurrDensity(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For k = 1 To numZelts
                                    CurrDensity(i, j, k) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                    If blnK Then
                        section = "K"
                        FloVelX = response
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of Turbulence parameter in the model
                        KMax = resSplit(0)
                        'lowest value of Turbulence parameter in the model
                        KMin = resSplit(1)
                        response = SWT.ReadLine
                        ' Me.k is needed because the local Integer k declared at the top of the
                        ' method hides the array field.
                        ReDim Me.k(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For ind As Integer = 1 To numZelts
                                    Me.k(i, j, ind) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                    If blnEps Then
                        section = "Epsilon"
                        FloVelX = response
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of Turbulence parameter Epsilon in the model
                        EpsMax = resSplit(0)
                        'lowest value of Turbulence parameter Epsilon in the model
                        EpsMin = resSplit(1)
                        response = SWT.ReadLine
                        ReDim eps(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For ind As Integer = 1 To numZelts
                                    eps(i, j, ind) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                    If blnVisc Then
                        section = "Viscosity"
                        FloVelX = response
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of Turbulence parameter Viscosity in the model
                        ViscMax = resSplit(0)
                        'lowest value of Turbulence parameter Viscosity in the model
                        ViscMin = resSplit(1)
                        response = SWT.ReadLine
                        ReDim visc(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For ind As Integer = 1 To numZelts
                                    visc(i, j, ind) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                    If blnPowTot Then
                        section = "Power (Total)"
                        FloVelX = response
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of total Power in the model
                        PowTMax = resSplit(0)
                        'lowest value of total Power in the model
                        PowTMin = resSplit(1)
                        ' Total power values are read and discarded so the reader stays aligned
                        ' for later sections. PowTMin and PowTMax are the only data kept from this
                        ' section.
                        response = SWT.ReadLine
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For ind As Integer = 1 To numZelts
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                    If blnPowVol Then
                        section = "Power (Volumetric)"
                        FloVelX = response
                        resSplit = FloVelX.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                        'Highest value of volumetric Power in the model
                        PowVMax = resSplit(0)
                        'lowest value of volumetric Power in the model
                        PowVMin = resSplit(1)
                        response = SWT.ReadLine
                        ' Volumetric power fills the Power array, which ElementResult.Power and
                        ' the Power_Vol fringe type read.
                        ReDim Me.Power(numXelts, numYelts, numZelts)
                        For i = 1 To numXelts
                            For j = 1 To numYelts
                                For ind As Integer = 1 To numZelts
                                    Me.Power(i, j, ind) = response
                                    response = SWT.ReadLine
                                Next
                            Next
                        Next
                    End If
                Catch ex As Exception
                    ' After this report, parsing continues with the block table search from
                    ' wherever response stopped.
                    GlbDefinition.User.PrintWarn("Unable to read " & section & " values. " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                End Try
                'The Block Temperature related parameters
                index = False
                section = "Block Temperatures"
                ' Lines are skipped until one starts with " Block Temperature", leading space
                ' included. Reaching end of file ends the loop and leaves block results untouched.
                While (response IsNot Nothing AndAlso Not index)
                    If response.StartsWith(" Block Temperature") Then
                        Me.BlockValuesRead = True
                        index = True
                        'Read the next 4 lines and ignore them. These are just table header
                        For i = 1 To 4
                            response = SWT.ReadLine
                        Next
                        ' One more line after the four header lines is skipped before the first
                        ' data row.
                        response = SWT.ReadLine
                        ' Blocks are ordered before rows are matched, as in ReadBlockResults.
                        GlbModel.CMod.Block_Priority()
                        Dim splitResp() As String
                        Dim bRes As BlockResult
                        ' Here every block in Blk_Ordered consumes one row, 3D or not, whereas
                        ' ReadBlockResults reads rows only for 3D blocks. End of file inside this
                        ' loop leaves response as Nothing, so Split throws and the outer Catch
                        ' reports it.
                        For Each Block As GlbBlk.Block In GlbModel.CMod.Blk_Ordered
                            If Block.bResult Is Nothing Then
                                Block.bResult = New BlockResult
                            End If
                            response = SWT.ReadLine
                            splitResp = response.Split(seperator, StringSplitOptions.RemoveEmptyEntries)
                            ' Rows with fewer than six fields are skipped. Field 0 is not read;
                            ' fields 1 to 5 are minimum, maximum and average temperature, power
                            ' and volume.
                            If splitResp.Length >= 6 Then

                                bRes = Block.bResult
                                With bRes
                                    .Temp_Min = splitResp(1) 'Minimum Temperature in that particular Block
                                    GlbDefinition.User.Convert_Value_From_SI(.Temp_Min, GlbUnit.EnumUnit.Temperature)
                                    .Temp_Max = splitResp(2) 'Maximum Temperature in that particular Block
                                    GlbDefinition.User.Convert_Value_From_SI(.Temp_Max, GlbUnit.EnumUnit.Temperature)
                                    .Temp_Avg = splitResp(3) 'Average Temperature in that particular Block
                                    GlbDefinition.User.Convert_Value_From_SI(.Temp_Avg, GlbUnit.EnumUnit.Temperature)
                                    .Power = splitResp(4) 'Power in that particular Block
                                    GlbDefinition.User.Convert_Value_From_SI(.Power, GlbUnit.EnumUnit.Power)
                                    .Volume = CType(splitResp(5), Double)
                                    ' As in ReadBlockResults, the volume takes the length
                                    ' conversion once per dimension.
                                    GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnit.EnumUnit.Length)
                                    GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnit.EnumUnit.Length)
                                    GlbDefinition.User.Convert_Value_From_SI(.Volume, GlbUnit.EnumUnit.Length)
                                End With
                            End If
                        Next
                    Else
                        response = SWT.ReadLine
                    End If
                End While

            Catch ex As Exception
                GlbDefinition.User.PrintErr(New Exception("Error in section < " & section & " >" & vbCrLf & ex.Message), False)
            Finally
                SWT.Close()
            End Try
            ' Drawing runs after the reader is closed and regardless of any error above. Its own
            ' errors are ignored by the empty Catch.
            If frmColorKey Is Nothing Then
                InitializeForm(frmColorKey, FormEnum.ColorKey)
            End If
            ' The spectrum range comes from GlbResults.result, which may be a different object
            ' from this instance.
            frmColorKey.DisplayResultSpectrum(GlbResults.result.Tmin, GlbResults.result.Tmax, 64)
            Try
                ' The mid-plane index rounds up, so 5 Z elements draw layer 3.
                Dim d As Integer = Math.Ceiling(Me.numZelts / 2)
                Dim zEltRes As ElementResult
                For i = 1 To numXelts
                    For j = 1 To numYelts
                        zEltRes = Me.ResultElts(i, j, d)
                        If zEltRes.IsSolid Then
                            FillRectXY(zEltRes.X1, zEltRes.y1, zEltRes.X2, zEltRes.y2, New SolidBrush(getTempColor(zEltRes.Temp)), False)
                        Else
                            Me.DrawResVelXY(zEltRes)
                        End If
                    Next
                Next
                d = Math.Ceiling(Me.numYelts / 2)
                Dim yEltRes As ElementResult
                For i = 1 To numXelts
                    For k = 1 To Me.numZelts
                        yEltRes = ResultElts(i, d, k)
                        If yEltRes.IsSolid Then
                            FillRectXZ(yEltRes.X1, yEltRes.z1, yEltRes.X2, yEltRes.z2, New SolidBrush(getTempColor(yEltRes.Temp)), False)
                        Else
                            Me.DrawResVelXZ(yEltRes)
                        End If
                    Next
                Next
                i = Math.Ceiling(Me.numXelts / 2)
                Dim xEltRes As ElementResult
                For j = 1 To numYelts
                    For k = 1 To Me.numZelts
                        xEltRes = ResultElts(i, j, k)
                        If xEltRes.IsSolid Then
                            FillRectYZ(xEltRes.y1, xEltRes.z1, xEltRes.y2, xEltRes.z2, New SolidBrush(getTempColor(xEltRes.Temp)), False)
                        Else
                            Me.DrawResVelYZ(xEltRes)
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try
            RefreshGraphics()
            ResultsRead = True
            ' The Results tab and form are replaced on every call, after both successful and
            ' failed reads.
            RemoveTab(TabFrmResults)
            TabFrmResults = New TabPage
            frmResults = New formResults
            AddTab(TabFrmResults, frmResults, "Results", FormEnum.Results)
            frmResults.LoadOutputVCombos()
            If VmagMax > 1000 Then
                GlbDefinition.User.PrintWarn("Warning: Possible Divergence - Maximum Velocity in the model is " & VmagMax & " m/s.", MsgBoxStyle.Exclamation)
            End If
        End Sub
#End Region

#Region "Display At Plane"
        ''' <summary>
        ''' Draws one XY slice at layer k, clamped into 1..numZelts: k = 0 becomes 1, and k =
        ''' numZelts + 5 becomes numZelts. With blnIncludeAir, every cell is filled by getEltColor.
        ''' Otherwise solid cells are filled and fluid cells get arrows, but only when velocity is
        ''' wanted, VmagMax is positive and arrowScale is non-zero; failing that, only solid cells
        ''' are drawn.
        ''' </summary>
        Public Sub DrawZPlane(ByVal k As Integer, Optional ByVal blnIncludeAir As Boolean = False, Optional ByVal arrowScale As Single = 1.0, Optional ByVal blnIncludeVelocity As Boolean = True)
            Dim i, j As Integer
            If k > Me.numZelts Then
                k = Me.numZelts
            ElseIf k < 1 Then
                k = 1
            End If
            If blnIncludeAir Then
                Dim ze As ElementResult
                For i = 1 To numXelts
                    For j = 1 To numYelts
                        ze = Me.ResultElts(i, j, k)
                        ' Air cells are filled with their fringe colour too, so this mode draws no
                        ' arrows.
                        FillRectXY(ze.X1, ze.y1, ze.X2, ze.y2, New SolidBrush(getEltColor(ze)), False)
                    Next
                Next
            Else
                'Skip Air Elements
                If blnIncludeVelocity AndAlso VmagMax > 0 AndAlso arrowScale <> 0 Then
                    Dim ze As ElementResult
                    For i = 1 To numXelts
                        For j = 1 To numYelts
                            ze = Me.ResultElts(i, j, k)
                            If ze.IsSolid() Then
                                FillRectXY(ze.X1, ze.y1, ze.X2, ze.y2, New SolidBrush(getEltColor(ze)), False)
                            Else
                                Me.DrawResVelXY(ze, arrowScale)
                            End If
                        Next
                    Next
                Else
                    'blnIncludeAir is False && Result does not contains velocity values
                    Dim ze As ElementResult
                    For i = 1 To numXelts
                        For j = 1 To numYelts
                            ze = Me.ResultElts(i, j, k)
                            If ze.IsSolid Then
                                FillRectXY(ze.X1, ze.y1, ze.X2, ze.y2, New SolidBrush(getEltColor(ze)), False)
                            End If
                        Next
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Same three modes as DrawZPlane for an XZ slice at j, clamped into 1..numYelts.
        ''' </summary>
        Public Sub DrawYPlane(ByVal j As Integer, Optional ByVal blnIncludeAir As Boolean = False, Optional ByVal arrowScale As Single = 1.0, Optional ByVal blnIncludeVelocity As Boolean = True)
            Dim i, k As Integer
            If j > Me.numYelts Then
                j = Me.numYelts
            ElseIf j < 1 Then
                j = 1
            End If
            If blnIncludeAir Then
                Dim ye As ElementResult
                For i = 1 To numXelts
                    For k = 1 To numZelts
                        ye = Me.ResultElts(i, j, k)
                        FillRectXZ(ye.X1, ye.z1, ye.X2, ye.z2, New SolidBrush(getEltColor(ye)), False)
                    Next
                Next
            Else
                If blnIncludeVelocity AndAlso VmagMax > 0 AndAlso arrowScale <> 0 Then
                    Dim ye As ElementResult
                    For i = 1 To numXelts
                        For k = 1 To numZelts
                            ye = Me.ResultElts(i, j, k)
                            If ye.IsSolid() Then
                                FillRectXZ(ye.X1, ye.z1, ye.X2, ye.z2, New SolidBrush(getEltColor(ye)), False)
                            Else
                                Me.DrawResVelXZ(ye, arrowScale)
                            End If
                        Next
                    Next
                Else
                    'blnIncludeAir is False && Result does not contains velocity values
                    Dim ye As ElementResult
                    For i = 1 To numXelts
                        For k = 1 To numZelts
                            ye = Me.ResultElts(i, j, k)
                            If ye.IsSolid() Then
                                FillRectXZ(ye.X1, ye.z1, ye.X2, ye.z2, New SolidBrush(getEltColor(ye)), False)
                            End If
                        Next
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Same three modes for a YZ slice at i, clamped into 1..numXelts.
        ''' </summary>
        Public Sub DrawXPlane(ByVal i As Integer, Optional ByVal blnIncludeAir As Boolean = False, Optional ByVal arrowScale As Single = 1.0, Optional ByVal blnIncludeVelocity As Boolean = True)
            Dim j, k As Integer
            If i > Me.numXelts Then
                i = Me.numXelts
            ElseIf i < 1 Then
                i = 1
            End If
            If blnIncludeAir Then
                Dim xe As ElementResult
                For j = 1 To numYelts
                    For k = 1 To numZelts
                        xe = Me.ResultElts(i, j, k)
                        FillRectYZ(xe.y1, xe.z1, xe.y2, xe.z2, New SolidBrush(getEltColor(xe)), False)
                    Next
                Next
            Else
                If blnIncludeVelocity AndAlso VmagMax > 0 AndAlso arrowScale <> 0 Then
                    Dim xe As ElementResult
                    For j = 1 To numYelts
                        For k = 1 To numZelts
                            xe = Me.ResultElts(i, j, k)
                            If xe.IsSolid() Then
                                FillRectYZ(xe.y1, xe.z1, xe.y2, xe.z2, New SolidBrush(getEltColor(xe)), False)
                            Else
                                Me.DrawResVelYZ(xe, arrowScale)
                            End If
                        Next
                    Next
                Else
                    'blnIncludeAir is False && Result does not contains velocity values
                    Dim xe As ElementResult
                    For j = 1 To numYelts
                        For k = 1 To numZelts
                            xe = Me.ResultElts(i, j, k)
                            If xe.IsSolid() Then
                                FillRectYZ(xe.y1, xe.z1, xe.y2, xe.z2, New SolidBrush(getEltColor(xe)), False)
                            End If
                        Next
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Shows a spectrum between the given limits. It passes 0 as the third argument, where the
        ''' readers pass 64.
        ''' </summary>
        Public Sub DisplaySpectrum(ByVal min As Single, ByVal max As Single)
            frmColorKey.DisplayResultSpectrum(min, max, 0)
        End Sub
#End Region

        ''' <summary>
        ''' Maps a temperature to a spectrum colour using GlbResults.result's Tmin and Tmax, with
        ''' the hottest value at index 0. With Tmin 20, Tmax 100 and 64 colours, 60 gives ratio 0.5
        ''' and index floor(0.5 * 63) = 31. A temperature of 100 gives index 0, 20 gives 63, and
        ''' values outside the range clamp to the ends. Equal Tmin and Tmax return the first colour.
        ''' </summary>
        Public Function getTempColor(ByVal temp As Single) As Color
            Dim ratioByRange As Single
            Dim factor As Integer
            Dim tempRange As Single = GlbResults.result.Tmax - GlbResults.result.Tmin
            If tempRange = 0 Then
                Return lstSpectrumColors(0)
            End If
            Dim tempIncludingMin As Single = temp - GlbResults.result.Tmin
            ratioByRange = tempIncludingMin / tempRange
            Dim ratio As Single
            ratio = 1 - ratioByRange
            factor = CType(Math.Floor(ratio * (lstSpectrumColors.Count - 1)), Integer)
            If factor > lstSpectrumColors.Count - 1 Then
                factor = lstSpectrumColors.Count - 1
            ElseIf factor < 0 Then
                factor = 0
            End If
            Return lstSpectrumColors(factor)
        End Function

        ''' <summary>
        ''' Colour mapping that takes the min/max pair for resFringeType from this instance's header
        ''' values and indexes SpectrumColors rather than lstSpectrumColors. Power_Total has no
        ''' case, so its limits and value stay 0 and the first colour is returned.
        ''' </summary>
        Public Function getEltColor_old(ByVal reselt As ElementResult) As Color
            Dim resFringeRange As Single
            Dim Reselt_min As Single
            Dim Reselt_max As Single
            Dim Eltresult_incl_min As Single
            Dim ratioByRange As Single
            Dim factor As Integer
            Dim ActualResVal As Single
            Select Case resFringeType
                Case ResultType.Temperature
                    Reselt_max = Me.Tmax
                    Reselt_min = Me.Tmin
                    ActualResVal = reselt.Temp
                Case ResultType.Pressure
                    Reselt_max = Me.PresMax
                    Reselt_min = Me.PresMin
                    ActualResVal = reselt.Pressure
                Case ResultType.Velocity_Mag
                    Reselt_max = Me.VmagMax
                    Reselt_min = Me.VmagMin
                    ActualResVal = reselt.VelMag
                Case ResultType.Velocity_X
                    Reselt_max = Me.VelXmax
                    Reselt_min = Me.VelXmin
                    ActualResVal = reselt.VelX
                Case ResultType.Velocity_Y
                    Reselt_max = Me.VelYmax
                    Reselt_min = Me.VelYmin
                    ActualResVal = reselt.VelY
                Case ResultType.Velocity_Z
                    Reselt_max = Me.VelZmax
                    Reselt_min = Me.VelZmin
                    ActualResVal = reselt.VelZ
                Case ResultType.Power_Vol
                    Reselt_max = Me.PowVMax
                    Reselt_min = Me.PowVMin
                    ActualResVal = reselt.Power
                Case ResultType.Viscosity
                    Reselt_max = Me.ViscMax
                    Reselt_min = Me.ViscMin
                    ActualResVal = reselt.Visc
                Case ResultType.Voltage
                    Reselt_max = Me.VoltMax
                    Reselt_min = Me.VoltMin
                    ActualResVal = reselt.Voltage
                Case ResultType.CurDens
                    Reselt_max = Me.CurDMax
                    Reselt_min = Me.CurDMin
                    ActualResVal = reselt.CurrDensity
                Case ResultType.Eps
                    Reselt_max = Me.EpsMax
                    Reselt_min = Me.EpsMin
                    ActualResVal = reselt.Eps
                Case ResultType.K
                    Reselt_max = Me.KMax
                    Reselt_min = Me.KMin
                    ActualResVal = reselt.TurbK
            End Select
            resFringeRange = Reselt_max - Reselt_min
            If resFringeRange = 0 Then
                'color all the elements one way
                Return SpectrumColors(0)
            End If
            Eltresult_incl_min = ActualResVal - Reselt_min
            ratioByRange = Eltresult_incl_min / resFringeRange
            Dim ratio As Single
            ratio = 1 - ratioByRange
            factor = CType(Math.Floor(ratio * (SpectrumColors.Count - 1)), Integer)
            If factor >= SpectrumColors.Count Then
                factor = SpectrumColors.Count - 1
            ElseIf factor < 0 Then
                factor = 0
            End If
            Return SpectrumColors(factor)
        End Function
        ''' <summary>
        ''' Returns the element's value for the current resFringeType. Power_Total has no case, so
        ''' it returns 0.
        ''' </summary>
        Public Function getEltVal(ByVal reselt As ElementResult) As Single
            Dim value As Single
            Select Case resFringeType
                Case ResultType.Temperature
                    value = reselt.Temp
                Case ResultType.Pressure
                    value = reselt.Pressure
                Case ResultType.Velocity_Mag
                    value = reselt.VelMag
                Case ResultType.Velocity_X
                    value = reselt.VelX
                Case ResultType.Velocity_Y
                    value = reselt.VelY
                Case ResultType.Velocity_Z
                    value = reselt.VelZ
                Case ResultType.Power_Vol
                    value = reselt.Power
                Case ResultType.Viscosity
                    value = reselt.Visc
                Case ResultType.Voltage
                    value = reselt.Voltage
                Case ResultType.CurDens
                    value = reselt.CurrDensity
                Case ResultType.Eps
                    value = reselt.Eps
                Case ResultType.K
                    value = reselt.TurbK
            End Select
            Return value
        End Function
        ''' <summary>
        ''' Colours by the colour key's current MinFringe and MaxFringe rather than the file ranges,
        ''' so changing those limits on the form changes every plane drawn afterwards. Values at or
        ''' below the minimum take the last colour, and values at or above the maximum take index 0.
        ''' Example: a fringe of 0 to 10 with 64 colours maps 2.5 to ratio 0.75 and index floor(0.75
        ''' * 63) = 47.
        ''' </summary>
        Public Function getEltColor(ByVal reselt As ElementResult) As Color
            Dim resFringeRange As Single
            Dim Reselt_max As Single = GlbFormDeclaration.frmColorKey.MaxFringe
            Dim Reselt_min As Single = GlbFormDeclaration.frmColorKey.MinFringe
            Dim Eltresult_incl_min As Single
            Dim ratioByRange As Single
            Dim factor As Integer
            Dim ActualResVal As Single
            Select Case resFringeType
                Case ResultType.Temperature
                    ActualResVal = reselt.Temp
                Case ResultType.Pressure
                    ActualResVal = reselt.Pressure
                Case ResultType.Velocity_Mag
                    ActualResVal = reselt.VelMag
                Case ResultType.Velocity_X
                    ActualResVal = reselt.VelX
                Case ResultType.Velocity_Y
                    ActualResVal = reselt.VelY
                Case ResultType.Velocity_Z
                    ActualResVal = reselt.VelZ
                Case ResultType.Power_Vol
                    ActualResVal = reselt.Power
                Case ResultType.Viscosity
                    ActualResVal = reselt.Visc
                Case ResultType.Voltage
                    ActualResVal = reselt.Voltage
                Case ResultType.CurDens
                    ActualResVal = reselt.CurrDensity
                Case ResultType.Eps
                    ActualResVal = reselt.Eps
                Case ResultType.K
                    ActualResVal = reselt.TurbK
            End Select
            resFringeRange = Reselt_max - Reselt_min
            If resFringeRange = 0 Then
                'color all the elements one way
                Return lstSpectrumColors(0)
            End If
            factor = 0
            Eltresult_incl_min = ActualResVal - Reselt_min
            ' The end cases are tested before the division, so out-of-range values go straight to
            ' the first or last colour.
            If Eltresult_incl_min <= 0 Then
                factor = lstSpectrumColors.Count - 1
            ElseIf ActualResVal >= Reselt_max Then
                factor = 0
            Else
                ratioByRange = Eltresult_incl_min / resFringeRange
                Dim ratio As Single
                ratio = 1 - ratioByRange
                factor = CType(Math.Floor(ratio * (lstSpectrumColors.Count - 1)), Integer)
                If factor >= lstSpectrumColors.Count Then
                    factor = lstSpectrumColors.Count - 1
                ElseIf factor < 0 Then
                    factor = 0
                End If
            End If
            Return lstSpectrumColors(factor)
        End Function
        ''' <summary>
        ''' Colours an arbitrary value against this instance's stored range for resType; this is the
        ''' only mapper here with a Power_Total case. A value outside the listed cases prints a
        ''' warning and leaves both limits at 0, which returns the first colour. Example: PresMin 0,
        ''' PresMax 200, val 50 and 64 colours give ratio 0.75 and index 47. Out-of-range values
        ''' clamp to 0 or the last index.
        ''' </summary>
        Public Function getResultColor(ByVal val As Single, ByVal resType As ResultType) As Color
            Dim resFringeRange As Single
            Dim Reselt_min As Single
            Dim Reselt_max As Single
            Dim Eltresult_incl_min As Single
            Dim ratioByRange As Single
            Dim factor As Integer
            Dim ActualResVal As Single
            Select Case resType
                Case ResultType.Temperature
                    Reselt_max = Me.Tmax
                    Reselt_min = Me.Tmin
                Case ResultType.Pressure
                    Reselt_max = Me.PresMax
                    Reselt_min = Me.PresMin
                Case ResultType.Velocity_Mag
                    Reselt_max = Me.VmagMax
                    Reselt_min = Me.VmagMin
                Case ResultType.Velocity_X
                    Reselt_max = Me.VelXmax
                    Reselt_min = Me.VelXmin
                Case ResultType.Velocity_Y
                    Reselt_max = Me.VelYmax
                    Reselt_min = Me.VelYmin
                Case ResultType.Velocity_Z
                    Reselt_max = Me.VelZmax
                    Reselt_min = Me.VelZmin
                Case ResultType.Power_Total
                    Reselt_max = Me.PowTMax
                    Reselt_min = Me.PowTMin
                Case ResultType.Power_Vol
                    Reselt_max = Me.PowVMax
                    Reselt_min = Me.PowVMin
                Case ResultType.CurDens
                    Reselt_max = Me.CurDMax
                    Reselt_min = Me.CurDMin
                Case ResultType.Eps
                    Reselt_max = Me.EpsMax
                    Reselt_min = Me.EpsMin
                Case ResultType.K
                    Reselt_max = Me.KMax
                    Reselt_min = Me.KMin
                Case ResultType.Viscosity
                    Reselt_max = Me.ViscMax
                    Reselt_min = Me.ViscMin
                Case ResultType.Voltage
                    Reselt_max = Me.VoltMax
                    Reselt_min = Me.VoltMin
                Case Else
                    GlbDefinition.User.PrintWarn(resType.ToString & " case not implemented for getResultColor")
            End Select
            resFringeRange = Reselt_max - Reselt_min
            ActualResVal = val
            Eltresult_incl_min = ActualResVal - Reselt_min
            If resFringeRange = 0 Then
                'color all the elements one way
                Return lstSpectrumColors(0)
            End If
            ratioByRange = Eltresult_incl_min / resFringeRange
            Dim ratio As Single
            ratio = 1 - ratioByRange
            factor = CType(Math.Floor(ratio * (lstSpectrumColors.Count - 1)), Integer)
            If factor >= lstSpectrumColors.Count Then
                factor = lstSpectrumColors.Count - 1
            ElseIf factor < 0 Then
                factor = 0
            End If
            Return lstSpectrumColors(factor)

        End Function

        ''' <summary>
        ''' Draws an arrow from the element's centre in the XZ view. Each in-plane component is VelX
        ''' or VelZ divided by VmagMax and then multiplied by ArrowZX * arrowScale. Example: VmagMax
        ''' 2, VelX 1, VelZ 0, ArrowZX 0.02 and arrowScale 1 give an arrow 0.01 long in +X. The pen
        ''' colour comes from getEltColor, so arrows follow the current fringe type and fringe
        ''' limits.
        ''' </summary>
        Public Sub DrawResVelXZ(ByVal reselt As ElementResult, Optional ByVal arrowScale As Single = 1)
            Dim xdir As Double
            Dim ydir As Double
            ' The sign branches give the same value as dividing the signed component by VmagMax.
            If reselt.VelX < 0 Then
                xdir = -Math.Abs(reselt.VelX) / Me.VmagMax
            Else
                xdir = (Math.Abs(reselt.VelX) / Me.VmagMax)
            End If
            If reselt.VelZ < 0 Then
                ydir = -Math.Abs(reselt.VelZ) / Me.VmagMax
            Else
                ydir = (Math.Abs(reselt.VelZ) / Me.VmagMax)
            End If
            ' An element whose components along both axes of the plane are exactly zero gets no
            ' arrow at all.
            If xdir = 0 AndAlso ydir = 0 Then
                Exit Sub
            Else
                If xdir = 0 AndAlso ydir = 0 Then
                    Exit Sub
                Else
                    Dim x1, x2, y1, y2 As Double
                    ' The arrow starts at the element's centre, halfway between its X edges and
                    ' its Z edges.
                    x1 = (reselt.X1 + reselt.X2) / 2
                    y1 = (reselt.z1 + reselt.z2) / 2
                    ' The per-view base length is multiplied by the caller's scale. The plane
                    ' drawers pass their arrowScale, and the readers use the default of 1.
                    Dim scalefact As Double = Me.ArrowZX * arrowScale
                    x2 = x1 + xdir * scalefact
                    y2 = y1 + ydir * scalefact
                    DrawArrowXZ(x1, y1, x2, y2, New Pen(getEltColor(reselt)), False)
                End If

            End If
        End Sub
        ''' <summary>
        ''' Same arrow construction in the XY view, from VelX and VelY and scaled by ArrowXY.
        ''' </summary>
        Public Sub DrawResVelXY(ByVal reselt As ElementResult, Optional ByVal arrowScale As Single = 1)
            Dim xdir As Double
            Dim ydir As Double
            If reselt.VelX < 0 Then
                xdir = -Math.Abs(reselt.VelX) / Me.VmagMax
            Else
                xdir = (Math.Abs(reselt.VelX) / Me.VmagMax)
            End If
            If reselt.VelY < 0 Then
                ydir = -Math.Abs(reselt.VelY) / Me.VmagMax
            Else
                ydir = (Math.Abs(reselt.VelY) / Me.VmagMax)
            End If
            If xdir = 0 AndAlso ydir = 0 Then
                Exit Sub
            Else
                If xdir = 0 AndAlso ydir = 0 Then
                    Exit Sub
                Else
                    Dim x1, x2, y1, y2 As Double
                    x1 = (reselt.X1 + reselt.X2) / 2
                    y1 = (reselt.y1 + reselt.y2) / 2
                    Dim scalefact As Double = Me.ArrowXY * arrowScale
                    x2 = x1 + xdir * scalefact
                    y2 = y1 + ydir * scalefact
                    DrawArrowXY(x1, y1, x2, y2, New Pen(getEltColor(reselt)), False)
                End If
            End If
        End Sub
        ''' <summary>
        ''' In the YZ view VelY is the horizontal component and VelZ the vertical one, scaled by
        ''' ArrowYZ. The centre is taken from the element's y and z edges.
        ''' </summary>
        Public Sub DrawResVelYZ(ByVal reselt As ElementResult, Optional ByVal arrowScale As Single = 1)
            Dim xdir As Double
            Dim ydir As Double
            If reselt.VelY < 0 Then
                xdir = -Math.Abs(reselt.VelY) / Me.VmagMax
            Else
                xdir = (Math.Abs(reselt.VelY) / Me.VmagMax)
            End If
            If reselt.VelZ < 0 Then
                ydir = -Math.Abs(reselt.VelZ) / Me.VmagMax
            Else
                ydir = (Math.Abs(reselt.VelZ) / Me.VmagMax)
            End If
            If xdir = 0 AndAlso ydir = 0 Then
                Exit Sub
            Else
                If xdir = 0 AndAlso ydir = 0 Then
                    Exit Sub
                Else
                    Dim x1, x2, y1, y2 As Double
                    x1 = (reselt.y1 + reselt.y2) / 2
                    y1 = (reselt.z1 + reselt.z2) / 2
                    Dim scalefact As Double = Me.ArrowYZ * arrowScale
                    x2 = x1 + xdir * scalefact
                    y2 = y1 + ydir * scalefact
                    DrawArrowYZ(x1, y1, x2, y2, New Pen(getEltColor(reselt)), False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Shows the value of resMouseType under the mouse in one of the three views; a and b are
        ''' the point's coordinates in that view, and c is the index of the displayed layer. Indices
        ''' are found on this instance's mesh and clamped only at the top. When the model splits air
        ''' from solid, airResult is set and the hit element is not solid, the point is looked up
        ''' again in airResult's mesh. currentResult is switched to airResult while the value is
        ''' read and reset to result before the redraw.
        ''' </summary>
        Public Sub DisplayElement(ByVal a As Double, ByVal b As Double, ByVal c As Integer, ByVal coords As String)
            Dim reselt As ElementResult
            Dim ResMouseValue As Single
            Dim X, Y, Z As Double
            With GlbModel.CMod.MeshProperties
                Dim imax, jmax, kmax As Integer
                Select Case coords.ToLower
                    Case "xy"
                        ' The view name decides which two mesh axes a and b are located on, and c
                        ' fills the third index directly.
                        imax = User.getMeshIJKOfLocation(a, xmsh, Me.numXelts, True)
                        jmax = User.getMeshIJKOfLocation(b, ymsh, Me.numYelts, True)
                        kmax = c
                    Case "xz"
                        imax = User.getMeshIJKOfLocation(a, xmsh, Me.numXelts, True)
                        kmax = User.getMeshIJKOfLocation(b, zmsh, Me.numZelts, True)
                        jmax = c
                    Case "yz"
                        jmax = User.getMeshIJKOfLocation(a, ymsh, Me.numYelts, True)
                        kmax = User.getMeshIJKOfLocation(b, zmsh, Me.numZelts, True)
                        imax = c
                End Select
                ' Indices past the array's upper bound are pulled back to it; nothing here raises
                ' an index that is below the lower bound.
                If imax > Me.ResultElts.GetUpperBound(0) Then
                    imax = Me.ResultElts.GetUpperBound(0)
                End If
                If jmax > Me.ResultElts.GetUpperBound(1) Then
                    jmax = Me.ResultElts.GetUpperBound(1)
                End If
                If kmax > Me.ResultElts.GetUpperBound(2) Then
                    kmax = Me.ResultElts.GetUpperBound(2)
                End If
                reselt = Me.ResultElts(imax, jmax, kmax)
                ' IsSolid still reads currentResult as it stood on entry, normally result, because
                ' the switch to airResult happens further down.
                If GlbModel.CMod.ModelVars.IsGoingToSplitAirSolid() AndAlso GlbResults.airResult IsNot Nothing AndAlso Not reselt.IsSolid Then
                    Select Case coords.ToLower
                        Case "xy"
                            ' The layer index c is turned into the coordinate at the centre of
                            ' that layer; zmsh(c - 1) = 0.01 and zmsh(c) = 0.02 give Z = 0.015.
                            ' The air set is then searched on its own mesh arrays by position
                            ' rather than by index.
                            Z = (Me.zmsh(c - 1) + Me.zmsh(c)) * 0.5
                            imax = User.getMeshIJKOfLocation(a, airResult.xmsh, airResult.numXelts, True)
                            jmax = User.getMeshIJKOfLocation(b, airResult.ymsh, airResult.numYelts, True)
                            kmax = User.getMeshIJKOfLocation(Z, airResult.zmsh, airResult.numZelts, True)
                        Case "xz"
                            Y = (Me.ymsh(c - 1) + Me.ymsh(c)) * 0.5
                            imax = User.getMeshIJKOfLocation(a, airResult.xmsh, airResult.numXelts, True)
                            kmax = User.getMeshIJKOfLocation(b, airResult.zmsh, airResult.numZelts, True)
                            jmax = User.getMeshIJKOfLocation(Y, airResult.ymsh, airResult.numYelts, True)

                        Case "yz"
                            X = (Me.xmsh(c - 1) + Me.xmsh(c)) * 0.5
                            jmax = User.getMeshIJKOfLocation(a, airResult.ymsh, airResult.numYelts, True)
                            kmax = User.getMeshIJKOfLocation(b, airResult.zmsh, airResult.numZelts, True)
                            imax = User.getMeshIJKOfLocation(X, airResult.xmsh, airResult.numXelts, True)
                    End Select
                    ' The indices are limited by the bounds of airResult.ResultElts, which
                    ' they then index.
                    If imax > airResult.ResultElts.GetUpperBound(0) Then
                        imax = airResult.ResultElts.GetUpperBound(0)
                    End If
                    If jmax > airResult.ResultElts.GetUpperBound(1) Then
                        jmax = airResult.ResultElts.GetUpperBound(1)
                    End If
                    If kmax > airResult.ResultElts.GetUpperBound(2) Then
                        kmax = airResult.ResultElts.GetUpperBound(2)
                    End If
                    ' This must happen before the value is read. ElementResult properties take
                    ' their arrays from currentResult, so without it the air element would read
                    ' the main result's arrays.
                    GlbResults.currentResult = airResult
                    reselt = airResult.ResultElts(imax, jmax, kmax)
                End If
                ' Power_Total has no case here, so it shows 0.
                Select Case resMouseType
                    Case ResultType.Temperature
                        ResMouseValue = reselt.Temp
                    Case ResultType.Pressure
                        ResMouseValue = reselt.Pressure
                    Case ResultType.Velocity_Mag
                        ResMouseValue = reselt.VelMag
                    Case ResultType.Velocity_X
                        ResMouseValue = reselt.VelX
                    Case ResultType.Velocity_Y
                        ResMouseValue = reselt.VelY
                    Case ResultType.Velocity_Z
                        ResMouseValue = reselt.VelZ
                    Case ResultType.Power_Vol
                        ResMouseValue = reselt.Power
                    Case ResultType.Viscosity
                        ResMouseValue = reselt.Visc
                    Case ResultType.Voltage
                        ResMouseValue = reselt.Voltage
                    Case ResultType.CurDens
                        ResMouseValue = reselt.CurrDensity
                    Case ResultType.Eps
                        ResMouseValue = reselt.Eps
                    Case ResultType.K
                        ResMouseValue = reselt.TurbK
                End Select
            End With
            ' The chosen view is cleared and the value drawn in white at the mouse point.
            Select Case coords.ToLower
                Case "xy"
                    ClearXY(False)
                    DrawStrXY(ResMouseValue, frmDraw3d_xy.Font, a, b, Brushes.White, True, True)
                Case "xz"
                    ClearXZ(False)
                    DrawStrXZ(ResMouseValue, frmDraw3d_xz.Font, a, b, Brushes.White, True, True)
                Case "yz"
                    ClearYZ(False)
                    DrawStrYZ(ResMouseValue, frmDraw3d_yz.Font, a, b, Brushes.White, True, True)
            End Select
            ' Restoring the main result here means everything drawn afterwards reads result again.
            GlbResults.currentResult = GlbResults.result
            RefreshGraphics()
        End Sub


        ''' <summary>
        ''' Returns the temperature of the element that contains (x, y, z) on this instance's mesh.
        ''' Indices above the array bounds are clamped. If the array access still throws, the
        ''' model's ModelVars.Temp is returned instead.
        ''' </summary>
        Public Function getTempAtPoint(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Single
            Dim reselt As ElementResult
            Dim solidTemp As Single
            Dim i, j, k As Integer
            With GlbModel.CMod.MeshProperties
                i = User.getMeshIJKOfLocation(x, xmsh, Me.numXelts, True)
                j = User.getMeshIJKOfLocation(y, ymsh, Me.numYelts, True)
                k = User.getMeshIJKOfLocation(z, zmsh, Me.numZelts, True)
                If i > Me.ResultElts.GetUpperBound(0) Then
                    i = Me.ResultElts.GetUpperBound(0)
                End If
                If j > Me.ResultElts.GetUpperBound(1) Then
                    j = Me.ResultElts.GetUpperBound(1)
                End If
                If k > Me.ResultElts.GetUpperBound(2) Then
                    k = Me.ResultElts.GetUpperBound(2)
                End If
                Try
                    reselt = Me.ResultElts(i, j, k)
                Catch ex As Exception
                    solidTemp = GlbModel.CMod.ModelVars.Temp
                    Return solidTemp
                End Try
                Return reselt.Temp
            End With
        End Function
        ''' <summary>
        ''' Returns the temperature for an external mesh node as a string, or an empty string when
        ''' no solid element is near. A point inside a solid element returns that element's
        ''' temperature. Otherwise the solid ones among the six face neighbours are collected by
        ''' distance. Only if none is solid are the twelve edge neighbours and the eight corner
        ''' neighbours added together, and the nearest of all collected wins. Any exception is
        ''' rethrown with the point and the indices.
        ''' </summary>
        Public Function getTempAtPoint_CADMapping(ByVal x As Double, ByVal y As Double, ByVal z As Double) As String
            Dim reselt As ElementResult
            Dim i, j, k As Integer
            With GlbModel.CMod.MeshProperties
                ' Indices are raised to at least 1 because the index-0 slices of ResultElts are
                ' never filled by ReadResults.
                i = Math.Max(1, User.getMeshIJKOfLocation_CADMapping(x, xmsh, Me.numXelts, True))
                j = Math.Max(1, User.getMeshIJKOfLocation_CADMapping(y, ymsh, Me.numYelts, True))
                k = Math.Max(1, User.getMeshIJKOfLocation_CADMapping(z, zmsh, Me.numZelts, True))
                Dim x_p1, y_p1, z_p1 As Boolean
                Dim x_m1, y_m1, z_m1 As Boolean
                Try
                    reselt = Me.ResultElts(i, j, k)
                    ' blnSolid is the material mask built by CalcSolidResultElements, read through
                    ' currentResult.
                    If reselt.blnSolid Then
                        Return reselt.Temp
                    End If
                    ' Keyed by distance, so Values(0) is always the nearest solid element found.
                    ' Two candidates at exactly the same distance share one key, and the later one
                    ' is kept.
                    Dim eltsFound As New SortedList(Of Double, Single)
                    Dim Dist As Double
                    Dim deltadiffX, deltadiffY, deltadiffZ As Double
                    ' These flags keep each neighbour index between 1 and the array's upper bound
                    ' before that neighbour is looked up.
                    x_p1 = (i + 1 <= Me.ResultElts.GetUpperBound(0))
                    y_p1 = (j + 1 <= Me.ResultElts.GetUpperBound(1))
                    z_p1 = (k + 1 <= Me.ResultElts.GetUpperBound(2))
                    x_m1 = (i - 1 >= 1)
                    y_m1 = (j - 1 >= 1)
                    z_m1 = (k - 1 >= 1)
                    Dim DistYp1, DistZp1 As Double
                    Dim DistYm1, DistZm1 As Double
                    'p1 values start
                    If (x_p1 AndAlso Me.ResultElts(i + 1, j, k).blnSolid) Then
                        ' Distance runs from the point to the neighbour's x1pm, x2pm and x3pm
                        ' positions; the two axes that do not move use the centre element's
                        ' indices.
                        deltadiffX = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(i + 1) - x)
                        deltadiffY = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(j) - y)
                        deltadiffZ = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(k) - z)
                        Dist = GlbDefinition.User.dist(deltadiffX, deltadiffY, deltadiffZ)
                        eltsFound(Dist) = Me.ResultElts(i + 1, j, k).Temp
                    End If
                    If (y_p1 AndAlso Me.ResultElts(i, j + 1, k).blnSolid) Then
                        deltadiffX = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(i) - x)
                        deltadiffY = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(j + 1) - y)
                        deltadiffZ = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(k) - z)
                        DistYp1 = GlbDefinition.User.dist(deltadiffX, deltadiffY, deltadiffZ)
                        eltsFound(DistYp1) = Me.ResultElts(i, j + 1, k).Temp
                    End If
                    If (z_p1 AndAlso Me.ResultElts(i, j, k + 1).blnSolid) Then
                        deltadiffX = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(i) - x)
                        deltadiffY = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(j) - y)
                        deltadiffZ = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(k + 1) - z)
                        DistZp1 = GlbDefinition.User.dist(deltadiffX, deltadiffY, deltadiffZ)
                        eltsFound(DistZp1) = Me.ResultElts(i, j, k + 1).Temp
                    End If
                    'P1 Values End

                    'M1 Values start
                    If (x_m1 AndAlso Me.ResultElts(i - 1, j, k).blnSolid) Then
                        deltadiffX = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(i - 1) - x)
                        deltadiffY = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(j) - y)
                        deltadiffZ = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(k) - z)
                        Dist = GlbDefinition.User.dist(deltadiffX, deltadiffY, deltadiffZ)
                        eltsFound(Dist) = Me.ResultElts(i - 1, j, k).Temp
                    End If
                    If (y_m1 AndAlso Me.ResultElts(i, j - 1, k).blnSolid) Then
                        deltadiffX = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(i) - x)
                        deltadiffY = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(j - 1) - y)
                        deltadiffZ = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(k) - z)
                        DistYm1 = GlbDefinition.User.dist(deltadiffX, deltadiffY, deltadiffZ)
                        eltsFound(DistYm1) = Me.ResultElts(i, j - 1, k).Temp
                    End If
                    If (z_m1 AndAlso Me.ResultElts(i, j, k - 1).blnSolid) Then
                        deltadiffX = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(i) - x)
                        deltadiffY = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(j) - y)
                        deltadiffZ = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(k - 1) - z)
                        DistZm1 = GlbDefinition.User.dist(deltadiffX, deltadiffY, deltadiffZ)
                        eltsFound(DistZm1) = Me.ResultElts(i, j, k - 1).Temp
                    End If
                    ' Edge and corner neighbours are tried only when no face neighbour is solid,
                    ' so a farther face neighbour is preferred over a nearer diagonal one.
                    If eltsFound.Count = 0 Then
                        If (x_p1) Then
                            If (y_p1) Then
                                ' This first edge case computes its distance inline, the same way
                                ' CADMap_AddElt does for the others.
                                If (Me.ResultElts(i + 1, j + 1, k).blnSolid) Then
                                    Dim deltaX As Double = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(i + 1) - x)
                                    Dim deltaY As Double = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(j + 1) - y)
                                    Dim deltaZ As Double = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(k) - z)
                                    Dim DistQuadP1 As Double = GlbDefinition.User.dist(deltaX, deltaY, deltaZ)
                                    eltsFound(DistQuadP1) = Me.ResultElts(i + 1, j + 1, k).Temp
                                End If
                            End If
                        End If
                        If x_m1 Then
                            If y_m1 Then
                                If (Me.ResultElts(i - 1, j - 1, k).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i - 1, j - 1, k, x, y, z)
                                End If
                            End If
                        End If

                        If x_p1 Then
                            If y_m1 Then
                                If (Me.ResultElts(i + 1, j - 1, k).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i + 1, j - 1, k, x, y, z)
                                End If
                            End If
                        End If

                        If x_m1 Then
                            If y_p1 Then
                                If (Me.ResultElts(i - 1, j + 1, k).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i - 1, j + 1, k, x, y, z)
                                End If
                            End If
                        End If

                        If (x_p1) Then
                            If z_p1 Then
                                If (Me.ResultElts(i + 1, j, k + 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i + 1, j, k + 1, x, y, z)
                                End If
                            End If
                        End If

                        If x_m1 Then
                            If (z_m1) Then
                                If (Me.ResultElts(i - 1, j, k - 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i - 1, j, k - 1, x, y, z)
                                End If
                            End If
                        End If

                        If x_m1 Then
                            If z_p1 Then
                                If (Me.ResultElts(i - 1, j, k + 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i - 1, j, k + 1, x, y, z)
                                End If
                            End If
                        End If

                        If x_p1 Then
                            If z_m1 Then
                                If (Me.ResultElts(i + 1, j, k - 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i + 1, j, k - 1, x, y, z)
                                End If
                            End If
                        End If

                        If y_p1 Then
                            If z_p1 Then
                                If (Me.ResultElts(i, j + 1, k + 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i, j + 1, k + 1, x, y, z)
                                End If
                            End If
                        End If

                        If y_m1 Then
                            If z_m1 Then
                                If (Me.ResultElts(i, j - 1, k - 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i, j - 1, k - 1, x, y, z)
                                End If
                            End If
                        End If

                        If y_p1 Then
                            If z_m1 Then
                                If (Me.ResultElts(i, j + 1, k - 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i, j + 1, k - 1, x, y, z)
                                End If
                            End If
                        End If

                        If y_m1 Then
                            If z_p1 Then
                                If (Me.ResultElts(i, j - 1, k + 1).blnSolid) Then
                                    Call CADMap_AddElt(eltsFound, i, j - 1, k + 1, x, y, z)
                                End If
                            End If
                        End If

                        '' 2nd Parse

                        If x_p1 Then
                            If y_p1 Then
                                If z_p1 Then
                                    If (Me.ResultElts(i + 1, j + 1, k + 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i + 1, j + 1, k + 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                        If x_p1 Then
                            If (y_p1) Then
                                If z_m1 Then
                                    If (Me.ResultElts(i + 1, j + 1, k - 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i + 1, j + 1, k - 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                        'P11 Plane end
                        If x_p1 Then
                            If y_m1 Then
                                If z_p1 Then
                                    If (Me.ResultElts(i + 1, j - 1, k + 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i + 1, j - 1, k + 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                        If x_p1 Then
                            If y_m1 Then
                                If z_m1 Then
                                    If (Me.ResultElts(i + 1, j - 1, k - 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i + 1, j - 1, k - 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                        'P10 Plane ends
                        If x_m1 Then
                            If y_m1 Then
                                If z_m1 Then
                                    If (Me.ResultElts(i - 1, j - 1, k - 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i - 1, j - 1, k - 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                        If x_m1 Then
                            If y_p1 Then
                                If z_p1 Then
                                    If (Me.ResultElts(i - 1, j + 1, k + 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i - 1, j + 1, k + 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                        'M11 plane ends
                        If x_m1 Then
                            If y_p1 Then
                                If z_m1 Then
                                    If (Me.ResultElts(i - 1, j + 1, k - 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i - 1, j + 1, k - 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                        If x_m1 Then
                            If y_m1 Then
                                If z_p1 Then
                                    If (Me.ResultElts(i - 1, j - 1, k + 1).blnSolid) Then
                                        Call CADMap_AddElt(eltsFound, i - 1, j - 1, k + 1, x, y, z)
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' An empty string tells MapResultsToCAD to leave the node without a value.
                    If eltsFound.Count = 0 Then
                        Return ""
                    End If
                    ' The Single temperature becomes the String result through VB's implicit
                    ' conversion.
                    Return eltsFound.Values(0)
                Catch ex As Exception
                    ' The caught exception's message is replaced by one naming the point and the
                    ' indices.
                    Throw New Exception("Error getting the Temperature at Point < " & x & ", " & y & ", " & z & " > Indices = < " & i & ", " & j & ", " & k & " >")
                End Try
            End With
        End Function
        ''' <summary>
        ''' Adds the temperature of element (xInd, yInd, zInd), keyed by its distance to the point.
        ''' The distance is measured to the x1pm, x2pm and x3pm positions of the mesh. A distance
        ''' that is already in the list keeps only the later value.
        ''' </summary>
        Private Sub CADMap_AddElt(ByRef lstElts As SortedList(Of Double, Single), ByVal xInd As Integer, ByVal yInd As Integer, ByVal zInd As Integer, ByVal x As Double, ByVal y As Double, ByVal z As Double)
            Dim Dist As Double
            Dim deltadiffX As Double = Math.Abs(GlbModel.CMod.MeshProperties.x1pm(xInd) - x)
            Dim deltadiffY As Double = Math.Abs(GlbModel.CMod.MeshProperties.x2pm(yInd) - y)
            Dim deltadiffZ As Double = Math.Abs(GlbModel.CMod.MeshProperties.x3pm(zInd) - z)
            Dist = GlbDefinition.User.dist(deltadiffX, deltadiffY, deltadiffZ)
            lstElts(Dist) = Me.ResultElts(xInd, yInd, zInd).Temp
        End Sub

        ''' <summary>
        ''' Rebuilds the material grid and marks each mesh cell solid when the material of its
        ''' key-point interval exists and is not fluid. Key intervals are walked along each axis;
        ''' interval k covers mesh elements FirstMeshEltIndex through FirstMeshEltIndex + Ncv - 1.
        ''' The +1 shifts them to the 1-based indexing of the result arrays, so FirstMeshEltIndex 4
        ''' with Ncv 3 marks blnSolid entries 5, 6 and 7.
        ''' </summary>
        Public Sub CalcSolidResultElements()
            GlbGeom.CalcMatGrid(False)
            Dim kp, jp, ip As Integer
            Dim kkey, jkey, ikey As Key
            Dim mat As GlbMat.Material
            Dim Elti As GlbMsh.Mesh = GlbModel.CMod.MeshProperties
            ' The mask is sized from the mesh's np1, np2 and np3 rather than from numXelts and the
            ' other counts, and it is replaced on every call.
            ReDim Me.blnSolid(Elti.np1, Elti.np2, Elti.np3)
            For k As Integer = 0 To Elti.KeyPntsZ.Count - 2
                kkey = Elti.KeyPntsZ.Item(k)
                For kp = kkey.FirstMeshEltIndex To kkey.FirstMeshEltIndex + kkey.Ncv - 1
                    For j As Integer = 0 To Elti.KeyPntsY.Count - 2
                        jkey = Elti.KeyPntsY.Item(j)
                        For jp = jkey.FirstMeshEltIndex To jkey.FirstMeshEltIndex + jkey.Ncv - 1
                            For i As Integer = 0 To Elti.KeyPntsX.Count - 2
                                ikey = Elti.KeyPntsX.Item(i)
                                For ip = ikey.FirstMeshEltIndex To ikey.FirstMeshEltIndex + ikey.Ncv - 1
                                    ' MatGrid is indexed by key interval, not by mesh element, so
                                    ' every element in one interval gets the same answer.
                                    mat = GlbGeom.MatGrid(i, j, k)
                                    If mat Is Nothing OrElse GlbMat.Material.isMaterialFluid(mat) Then
                                        Me.blnSolid(ip + 1, jp + 1, kp + 1) = False
                                    Else
                                        Me.blnSolid(ip + 1, jp + 1, kp + 1) = True
                                    End If
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End Sub
        ''' <summary>
        ''' One node of the external mesh: its mapped coordinates, its ID from the file, and the
        ''' temperature found for it, with hasValue marking whether a temperature was found.
        ''' </summary>
        Private Class CADNode
            Public X As Double
            Public Y As Double
            Public Z As Double
            Public hasValue As Boolean = False
            Public Temperature As Single
            Public ID As Integer
        End Class
        ''' <summary>
        ''' Reads the node list of a text mesh file and transforms each node into model coordinates.
        ''' It then looks up a temperature for each node and appends a $NodeData block with the
        ''' found values to the same file. Only nodes that received a temperature are written, and
        ''' the count line matches them. The file is read fully before it is reopened for appending.
        ''' </summary>
        Public Sub MapResultsToCAD(ByVal fileName As String, Optional ByVal scale As Double = 1, Optional ByVal offsetX As Double = 0, Optional ByVal offsetY As Double = 0, Optional ByVal offsetZ As Double = 0, Optional ByVal xDir As SByte = 1, Optional ByVal yDir As SByte = 2, Optional ByVal zDir As SByte = 3)
            Dim cadNodesList As New List(Of CADNode)
            Dim FILE As IO.FileStream
            Dim writer As IO.StreamWriter
            Dim tempStr As String
            Dim mostX As Double = Double.MaxValue
            Dim maxX As Double = Double.MinValue
            Dim mostY As Double = Double.MaxValue
            Dim maxY As Double = Double.MinValue
            Dim mostZ As Double = Double.MaxValue
            Dim maxZ As Double = Double.MinValue
            Dim strline() As String = IO.File.ReadAllLines(fileName)
            Dim i As Integer = 0
            Dim readNodes As Boolean = False
            ' The search stops before the last line, so a "$Nodes" marker on the very last line is
            ' not found and the method throws.
            While i < strline.Length - 1
                If strline(i).StartsWith("$Nodes") Then
                    readNodes = True
                    Exit While
                End If
                i += 1
            End While
            If readNodes Then
                i += 1
                ' The line after the marker is the node count, and the node rows that follow hold
                ' an ID and three coordinates each.
                Dim numNodes As Integer = strline(i)
                i += 1
                Dim cadNd As CADNode
                For x As Integer = i To i + numNodes - 1
                    Dim txt As String = strline(x)
                    Dim txtline() As String = txt.Split(CType(" ", Char()), StringSplitOptions.RemoveEmptyEntries)
                    cadNd = New CADNode
                    ' The ID and coordinates convert implicitly from the split strings; a row with
                    ' fewer than four fields throws.
                    cadNd.ID = txtline(0)
                    Dim xVal As Double = txtline(1)
                    Dim yVal As Double = txtline(2)
                    Dim zVal As Double = txtline(3)
                    ' Each source coordinate picks its target axis: 1, 2 and 3 mean X, Y and Z,
                    ' and a negative value flips the sign. The offset goes with the source
                    ' coordinate, not the target axis: xDir = 2, scale 0.001, offsetX 0.1 and xVal
                    ' 50 give Y = 0.05 + 0.1 = 0.15. If two sources map to one axis, the later one
                    ' wins, and an unmapped axis stays 0.
                    Select Case xDir
                        Case 1
                            cadNd.X = xVal * scale + offsetX
                        Case 2
                            cadNd.Y = xVal * scale + offsetX
                        Case 3
                            cadNd.Z = xVal * scale + offsetX
                        Case -1
                            cadNd.X = -xVal * scale + offsetX
                        Case -2
                            cadNd.Y = -xVal * scale + offsetX
                        Case -3
                            cadNd.Z = -xVal * scale + offsetX
                    End Select
                    Select Case yDir
                        Case 1
                            cadNd.X = yVal * scale + offsetY
                        Case 2
                            cadNd.Y = yVal * scale + offsetY
                        Case 3
                            cadNd.Z = yVal * scale + offsetY
                        Case -1
                            cadNd.X = -yVal * scale + offsetY
                        Case -2
                            cadNd.Y = -yVal * scale + offsetY
                        Case -3
                            cadNd.Z = -yVal * scale + offsetY
                    End Select
                    Select Case zDir
                        Case 1
                            cadNd.X = zVal * scale + offsetZ
                        Case 2
                            cadNd.Y = zVal * scale + offsetZ
                        Case 3
                            cadNd.Z = zVal * scale + offsetZ
                        Case -1
                            cadNd.X = -zVal * scale + offsetZ
                        Case -2
                            cadNd.Y = -zVal * scale + offsetZ
                        Case -3
                            cadNd.Z = -zVal * scale + offsetZ
                    End Select
                    mostX = Math.Min(cadNd.X, mostX)
                    mostY = Math.Min(cadNd.Y, mostY)
                    mostZ = Math.Min(cadNd.Z, mostZ)
                    maxX = Math.Max(cadNd.X, maxX)
                    maxY = Math.Max(cadNd.Y, maxY)
                    maxZ = Math.Max(cadNd.Z, maxZ)
                    cadNodesList.Add(cadNd)
                Next
            Else
                Throw New Exception("$Nodes not found in mesh file")
            End If
            'Process CAD Nodes to get the result values from the Result Objects
            CalcSolidResultElements()
            ' The solid mask built just above is what getTempAtPoint_CADMapping tests for each
            ' node; cadNodesCount counts the nodes that get a value.
            Dim cadNodesCount As Integer = 0
            For Each cnx As CADNode In cadNodesList
                tempStr = getTempAtPoint_CADMapping(cnx.X, cnx.Y, cnx.Z)
                If tempStr <> "" Then
                    cnx.hasValue = True
                    ' The string from the lookup is converted back to Single for writing.
                    cnx.Temperature = CType(tempStr, Single)
                    cadNodesCount += 1
                End If
            Next

            ' FileMode.Append writes after the existing contents, so running this twice on one
            ' file appends two data blocks.
            FILE = New IO.FileStream(fileName, IO.FileMode.Append)
            writer = New IO.StreamWriter(FILE, System.Text.Encoding.ASCII)
            ' A fixed set of header lines comes first, then the count of nodes with values, then
            ' one "ID temperature" line for each such node.
            writer.WriteLine("$NodeData")
            writer.WriteLine("1")
            writer.WriteLine("A scalar view")
            writer.WriteLine("1")
            writer.WriteLine("0.0")
            writer.WriteLine("3")
            writer.WriteLine("0")
            writer.WriteLine("1")
            writer.WriteLine(cadNodesCount)
            For Each cnx As CADNode In cadNodesList
                If cnx.hasValue Then
                    writer.WriteLine(cnx.ID & " " & cnx.Temperature)
                End If
            Next
            writer.WriteLine("$EndNodeData")
            writer.Flush()
            writer.Close()
            FILE.Close()
        End Sub
        ''' <summary>
        ''' Collects the elements on the six faces of a block's index box. Along X the box runs from
        ''' the element after X1key's mesh index up to X2key's index, so indices 4 and 10 give
        ''' elements 5 to 10; Y and Z work the same way. Edge and corner elements lie in several
        ''' faces, and Contains drops the repeats. It compares by reference, since ElementResult
        ''' does not override Equals, and its linear scan makes the cost grow with the square of the
        ''' surface size.
        ''' </summary>
        Public Function getSurfaceElements(ByVal blk As GlbBlk.Block) As List(Of ElementResult)
            Dim lstRes As New List(Of ElementResult)
            Dim i_min As Integer = blk.X1key.FirstMeshEltIndex + 1
            Dim i_max As Integer = blk.X2key.FirstMeshEltIndex
            Dim j_min As Integer = blk.Y1key.FirstMeshEltIndex + 1
            Dim j_max As Integer = blk.Y2key.FirstMeshEltIndex
            Dim k_min As Integer = blk.Z1key.FirstMeshEltIndex + 1
            Dim k_max As Integer = blk.Z2key.FirstMeshEltIndex
            Dim eltRes As ElementResult
            ' The loop variables x and z are generic counters for whichever two axes a face spans.
            ' This pass covers the X face at i_min.
            For x As Integer = j_min To j_max
                For z As Integer = k_min To k_max
                    eltRes = Me.ResultElts(i_min, x, z)
                    If Not lstRes.Contains(eltRes) Then
                        lstRes.Add(eltRes)
                    End If
                Next
            Next
            ' The opposite X face, at i_max, over the same j and k ranges.
            For x As Integer = j_min To j_max
                For z As Integer = k_min To k_max
                    eltRes = Me.ResultElts(i_max, x, z)
                    If Not lstRes.Contains(eltRes) Then
                        lstRes.Add(eltRes)
                    End If
                Next
            Next
            ' The two Y faces, at j_min and j_max, each span the i and k ranges.
            For x As Integer = i_min To i_max
                For z As Integer = k_min To k_max
                    eltRes = Me.ResultElts(x, j_min, z)
                    If Not lstRes.Contains(eltRes) Then
                        lstRes.Add(eltRes)
                    End If
                Next
            Next
            For x As Integer = i_min To i_max
                For z As Integer = k_min To k_max
                    eltRes = Me.ResultElts(x, j_max, z)
                    If Not lstRes.Contains(eltRes) Then
                        lstRes.Add(eltRes)
                    End If
                Next
            Next
            ' The two Z faces, at k_min and k_max, each span the i and j ranges.
            For x As Integer = i_min To i_max
                For z As Integer = j_min To j_max
                    eltRes = Me.ResultElts(x, z, k_min)
                    If Not lstRes.Contains(eltRes) Then
                        lstRes.Add(eltRes)
                    End If
                Next
            Next
            For x As Integer = i_min To i_max
                For z As Integer = j_min To j_max
                    eltRes = Me.ResultElts(x, z, k_max)
                    If Not lstRes.Contains(eltRes) Then
                        lstRes.Add(eltRes)
                    End If
                Next
            Next
            Return lstRes
        End Function
        ''' <summary>
        ''' Returns the blocks of every solid whose extent along the named axis contains pt, with
        ''' both ends included, so a block from 0 to 1 is returned for pt 0 and for pt 1. An axis
        ''' name other than x, y or z returns an empty list. A block listed under more than one
        ''' solid is added once per solid.
        ''' </summary>
        Public Function getBlocksAtPlane(ByVal dir As String, ByVal pt As Double) As List(Of GlbBlk.Block)
            Dim solBlocks As New List(Of GlbBlk.Block)
            Select Case dir.ToLower
                Case "x"
                    For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                        For Each blk As GlbBlk.Block In sol.Components.Values
                            If blk.X2 >= pt AndAlso blk.X1 <= pt Then
                                solBlocks.Add(blk)
                            End If
                        Next
                    Next
                Case "y"
                    For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                        For Each blk As GlbBlk.Block In sol.Components.Values
                            If blk.Y2 >= pt AndAlso blk.Y1 <= pt Then
                                solBlocks.Add(blk)
                            End If
                        Next
                    Next
                Case "z"
                    For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                        For Each blk As GlbBlk.Block In sol.Components.Values
                            If blk.Z2 >= pt AndAlso blk.Z1 <= pt Then
                                solBlocks.Add(blk)
                            End If
                        Next
                    Next
            End Select
            Return solBlocks
        End Function
        ''' <summary>
        ''' A lightweight handle for one mesh element that stores only its indices. Edge coordinates
        ''' come from GlbResults.result's mesh, while field values and flags go through
        ''' GlbResults.currentResult, so the same handle reports different data after currentResult
        ''' changes. Reading a field whose array was never dimensioned throws.
        ''' </summary>
        Public Class ElementResult
            ''' <summary>
            ''' Short indices limit each axis to 32767 elements; the Integer loop counters in
            ''' ReadResults are narrowed on the constructor call.
            ''' </summary>
            Public i, j, k As Short
            Public Sub New(ByVal i_ As Short, ByVal j_ As Short, ByVal k_ As Short)
                i = i_
                j = j_
                k = k_
            End Sub
            ''' <summary>
            ''' Element i spans xmsh(i - 1) to xmsh(i); the y and z properties follow the same rule
            ''' with j and k.
            ''' </summary>
            Public ReadOnly Property X1() As Double
                Get
                    Return result.xmsh(i - 1)
                End Get
            End Property
            Public ReadOnly Property X2() As Double
                Get
                    Return result.xmsh(i)
                End Get
            End Property
            Public ReadOnly Property y1() As Double
                Get
                    Return result.ymsh(j - 1)
                End Get
            End Property
            Public ReadOnly Property y2() As Double
                Get
                    Return result.ymsh(j)
                End Get
            End Property
            Public ReadOnly Property z1() As Double
                Get
                    Return result.zmsh(k - 1)
                End Get
            End Property
            Public ReadOnly Property z2() As Double
                Get
                    Return result.zmsh(k)
                End Get
            End Property
            Public ReadOnly Property Temp() As Single
                Get
                    Return GlbResults.currentResult.T(i, j, k)
                End Get
            End Property
            Public ReadOnly Property Pressure() As Single
                Get
                    Return GlbResults.currentResult.Press(i, j, k)
                End Get
            End Property
            Public ReadOnly Property Voltage() As Single
                Get
                    Return GlbResults.currentResult.Volt(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelX() As Single
                Get
                    Return GlbResults.currentResult.U1(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelY() As Single
                Get
                    Return GlbResults.currentResult.u2(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelZ() As Single
                Get
                    Return GlbResults.currentResult.u3(i, j, k)
                End Get
            End Property
            Public ReadOnly Property VelMag() As Single
                Get
                    Return GlbResults.currentResult.UMag(i, j, k)
                End Get
            End Property
            Public ReadOnly Property CurrDensity() As Single
                Get
                    Return GlbResults.currentResult.CurrDensity(i, j, k)
                End Get
            End Property
            ''' <summary>
            ''' The k, eps and visc arrays hold Double values, which are narrowed to Single by these
            ''' getters; the same applies to CndX, CndY and CndZ.
            ''' </summary>
            Public ReadOnly Property TurbK() As Single
                Get
                    Return GlbResults.currentResult.k(i, j, k)
                End Get
            End Property
            Public ReadOnly Property Eps() As Single
                Get
                    Return GlbResults.currentResult.eps(i, j, k)
                End Get
            End Property
            Public ReadOnly Property Visc() As Single
                Get
                    Return GlbResults.currentResult.visc(i, j, k)
                End Get
            End Property
            Public ReadOnly Property Power() As Single
                Get
                    Return GlbResults.currentResult.Power(i, j, k)
                End Get
            End Property
            Public ReadOnly Property CndX() As Single
                Get
                    Return GlbResults.currentResult.CndX(i, j, k)
                End Get
            End Property
            Public ReadOnly Property CndY() As Single
                Get
                    Return GlbResults.currentResult.CndY(i, j, k)
                End Get
            End Property
            Public ReadOnly Property CndZ() As Single
                Get
                    Return GlbResults.currentResult.CndZ(i, j, k)
                End Get
            End Property
            Public ReadOnly Property BlockID() As Integer
                Get
                    Return GlbResults.currentResult.blockID(i, j, k)
                End Get
            End Property
            ''' <summary>
            ''' These setters write into currentResult's arrays, so setting a flag while
            ''' currentResult is airResult changes the air set rather than the main one.
            ''' </summary>
            Public Property blnHidden() As Boolean
                Get
                    Return GlbResults.currentResult.blnHidden(i, j, k)
                End Get
                Set(ByVal Value As Boolean)
                    GlbResults.currentResult.blnHidden(i, j, k) = Value
                End Set
            End Property
            Public Property TempParaview() As Int16
                Get
                    Return GlbResults.currentResult.TempParaview(i, j, k)
                End Get
                Set(ByVal Value As Int16)
                    GlbResults.currentResult.TempParaview(i, j, k) = Value
                End Set
            End Property
            Public Property blnSolid() As Boolean
                Get
                    Return GlbResults.currentResult.blnSolid(i, j, k)
                End Get
                Set(ByVal Value As Boolean)
                    GlbResults.currentResult.blnSolid(i, j, k) = Value
                End Set
            End Property
            Public Property blnOnSurf() As Boolean
                Get
                    Return GlbResults.currentResult.blnOnSurf(i, j, k)
                End Get
                Set(ByVal Value As Boolean)
                    GlbResults.currentResult.blnOnSurf(i, j, k) = Value
                End Set
            End Property
            ''' <summary>
            ''' Solid here means a non-zero block ID. It does not consult the material-based
            ''' blnSolid mask.
            ''' </summary>
            Public Function IsSolid() As Boolean
                Select Case Me.BlockID
                    Case 0
                        Return False
                End Select
                Return True
            End Function
        End Class
#Region "Enumerations"
        ''' <summary>
        ''' Field choices for colouring (resFringeType) and for mouse readouts (resMouseType).
        ''' getEltVal, getEltColor and DisplayElement have no Power_Total case, while getResultColor
        ''' does.
        ''' </summary>
        Public Enum ResultType
            Temperature
            Velocity_X
            Velocity_Y
            Velocity_Z
            Pressure
            Velocity_Mag
            Power_Total
            Power_Vol
            Voltage
            CurDens
            K
            Eps
            Viscosity
        End Enum
        'resFringeType will decide what result is chosen for Fringe Result display and Spectrum display
        Public resFringeType As ResultType = ResultType.Temperature
        ''' <summary>
        ''' Chooses which field DisplayElement shows under the mouse.
        ''' </summary>
        Public resMouseType As ResultType = ResultType.Temperature
#End Region

    End Class

#Region " Block Level Values "
    ''' <summary>
    ''' Per-block summary, filled either from the solver log or, for non-3D blocks, from their 2D
    ''' elements in ReadNodeResults. The values are in the user's units after conversion.
    ''' </summary>
    <Serializable()> _
    Public Class BlockResult
        Public Temp_Min As Single
        Public Temp_Max As Single
        Public Temp_Avg As Single
        Public Power As Single
        Public Volume As Double
    End Class
#End Region

#Region " Node Level Values "
    ''' <summary>
    ''' Result for one model node from the .nod file; isElectrical marks that Voltage was set by the
    ''' voltage section.
    ''' </summary>
    <Serializable()> Public Class NodeResult
        Public Temperature As Single
        Public Heat As Single
        Public isElectrical As Boolean
        Public Voltage As Single
    End Class
#End Region

#Region " Solid 2d Elt Level Values "
    ''' <summary>
    ''' Result for one 2D solid element; Voltage is set only when the row's electrical flag is 1.
    ''' </summary>
    <Serializable()> Public Class S2DEltResult
        Public Temperature As Single
        Public Heat As Single
        Public isElectrical As Boolean
        Public Voltage As Single
    End Class
#End Region

End Module
