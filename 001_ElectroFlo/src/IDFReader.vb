Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbGeom

Module IDFReader
    Function IDFImport(ByVal Filename As String) As Byte

        ''Initialize Variables
        Dim m As Integer
        Dim n As Integer
        Dim n_boardoutline_s As Integer
        Dim n_boardoutline_e As Integer
        Dim n_drilledholes_s As Integer
        Dim n_drilledholes_e As Integer
        Dim n_placement_s As Integer
        Dim n_placement_e As Integer
        Dim n_outlines_EMN As Integer
        Dim n_placement_EMP_outlines As Integer
        Dim n_placement_EMP As Integer
        Dim x As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim i As Integer
        Dim q As Integer
        Dim r As Integer
        Dim RefDesNo_EMN As Integer
        Dim n_outlines As Integer
        Dim n_outlines_startline As Integer
        Dim n_outlines_startline_PLACEMENT As Integer
        Dim n_outlines_PLACEMENT As Integer
        Dim n_vertices As Integer
        Dim u As Integer
        Dim v As Single
        Dim v_save As Single
        Dim w As Single
        Dim w_save As Single
        Dim z1 As Single
        Dim z2 As Single
        Dim y As Integer
        Dim y_save As Integer
        Dim d As Integer
        Dim p As Integer
        Dim c As Integer
        Dim s As Integer
        Dim rotation_direction As Single
        Dim thickness_save As Single
        Dim zheight As Single
        Dim smallestxy As Single
        Dim largestxy As Single
        Dim middlezaxis As Single
        Dim division As Integer
        Dim angle As Single
        Dim radians As Single

        Dim b As Integer
        Dim b_save As Integer
        Dim boardheight As Single
        Dim boardheight_save As Single
        Dim zheight_limit As Single
        Dim smallestz As Single
        Dim smallestz_save As Single
        Dim thickness_good As Boolean

        Dim fieldargs() As String
        Dim fieldargs_1() As String
        Dim fieldargs_EMP() As String
        Dim x_str As String
        Dim y_str As String
        Dim z_str As String
        Dim n1_str As String
        Dim n2_str As String
        Dim n3_str As String
        Dim n4_str As String
        Dim outlinename As String
        Dim outlinename_cutout As String = "0"
        Dim n_str As String
        Dim n_outlines_str As String
        Dim slideinfo As String
        Dim vert_info_str As String
        Dim vert_info As String
        Dim x11_str As String
        Dim y11_str As String
        Dim angle_str As String
        Dim thicknesscheck_EMP As String
        Dim thickness_z As String = "0"
        Dim x11 As Single
        Dim y11 As Single
        Dim height_sign As Single

        Dim str_output As String = ""
        Dim boardnumber As String = "1"
        Dim separators_placement() As Char = {" "c}
        Dim warning_lst As New List(Of String) 'creates list of warnings
        Dim output As String

        ' Splits on both backslash and slash so Windows and Unix separators both yield the bare
        ' file name, which becomes part of the frame name.
        Dim filename_split() As String = Filename.Split("\/".ToCharArray())
        Dim filename_last As String = filename_split(filename_split.Length - 1)
        Dim CoordFrm_Instance As New GlbBlk.CoordFrame
        Dim newcoordframename As String = "Coord_" & filename_last
        ' If the frame cannot be created, for example because the name already exists, the catch
        ' retries once with an index suffix taken from User.getNextNameIndex.
        Try
            CoordFrm_Instance.create_coord_frame(newcoordframename, 0, 0, 0, "X+", "Y+", "True")
        Catch ex As Exception
            newcoordframename = "Coord_" & filename_last & "_" & User.getNextNameIndex("Coord_" & filename_last & "_", GlbModelE.EMod.CoordFrames)
            CoordFrm_Instance.create_coord_frame(newcoordframename, 0, 0, 0, "X+", "Y+", "True")
        End Try

        Dim filestr_EMN As String
        Dim filestr_EMP As String
        ' Filename is a base path without an extension, and both files must exist. These
        ' whole-file reads only count lines so the arrays below can be sized before the streamed
        ' reads fill them.
        filestr_EMN = My.Computer.FileSystem.ReadAllText(Filename & ".EMN")
        filestr_EMP = My.Computer.FileSystem.ReadAllText(Filename & ".EMP")
        Dim fieldargs_EMP_single() As String = filestr_EMP.Split(vbLf)
        ' A file that ends in a line feed gives one extra empty piece, so the arrays have slack,
        ' and their tail slots stay Nothing.
        Dim n_EMN As Integer = filestr_EMN.Split(vbLf).Length
        n_placement_EMP_outlines = fieldargs_EMP_single.Length

        ' ReDim with upper bound n_EMN gives n_EMN + 1 slots (0 to n_EMN), one more than the line
        ' count.
        ReDim fieldargs(n_EMN)
        ReDim fieldargs_EMP(n_placement_EMP_outlines)
        ReDim fieldargs_1(n_EMN)
        ReDim fieldargs_EMP_single(n_placement_EMP_outlines)

        Using IDFFileReader_EMN As New System.IO.StreamReader(Filename & ".EMN")
        Dim inputline As String
        inputline = "" 'initialize variable
        ' n is the 1-based card number and i the 0-based array index, so the line with card number
        ' n sits at fieldargs(n - 1). The section markers below are stored as card numbers, which
        ' is why later indices subtract 1.
        n = 1 'This tells which overall cardnumber
        i = 0 'This loops through each line

        inputline = IDFFileReader_EMN.ReadLine
        Do Until inputline Is Nothing
            '=====Determine Field Arguments
            n = n
            fieldargs(i) = inputline
            Dim fieldargs_single() As String = GetArgsFromString_AcctForQuotes(inputline)
            ' A blank line tokenizes to an empty array. Substituting one empty token lets the
            ' marker tests below read index 0 without throwing.
            If fieldargs_single.Length = 0 Then fieldargs_single = {""}

            '=====Determine indices for sections
            If fieldargs_single(0) = ".BOARD_OUTLINE" Then
                n_boardoutline_s = n
            End If
            If fieldargs_single(0) = ".END_BOARD_OUTLINE" Then
                n_boardoutline_e = n
            End If
            If fieldargs_single(0) = ".DRILLED_HOLES" Then
                n_drilledholes_s = n
            End If
            If fieldargs_single(0) = ".END_DRILLED_HOLES" Then
                n_drilledholes_e = n
            End If
            If fieldargs_single(0) = ".PLACEMENT" Then
                n_placement_s = n
            End If
            If fieldargs_single(0) = ".END_PLACEMENT" Then
                n_placement_e = n
            End If

            '=====Loop to next line
            n = n + 1 'move to next
            i = i + 1 'move to next
            inputline = IDFFileReader_EMN.ReadLine()
        Loop
        End Using

        Dim IDFFileReader_EMP As New System.IO.StreamReader(Filename & ".EMP")
        Dim inputline_EMP As String
        inputline_EMP = IDFFileReader_EMP.ReadLine
        j = 0
        Do Until inputline_EMP Is Nothing
            fieldargs_EMP(j) = inputline_EMP
            inputline_EMP = IDFFileReader_EMP.ReadLine
            j = j + 1
        Loop
        IDFFileReader_EMP.Close()


        '''''================================================================================
        '''''=========Import structure
        '''''================================================================================

        '''''Determine Which Type IDF
        '''''================================================================================
        Dim thicknesscheck1() As String = GetArgsFromString_AcctForQuotes(fieldargs(1))
        ' The second token of the second .EMN line is parsed as a number. Later, 2.0 and 3.0
        ' select which columns hold the rotation angle and the board side.
        Dim version_identifier As Single = CSng(thicknesscheck1(1))

        '''''Get Board outline
        '''''================================================================================
        Dim numberofoutlines_str As String = GetArgsFromString_AcctForQuotes(fieldargs(n_boardoutline_e - 1 - 1))(0)
        Dim numberofoutlines As Integer = CInt(numberofoutlines_str)
        ' Each placement entry takes two lines. For example, markers at cards 10 and 15 leave 4
        ' lines between them, giving (15 - 10 - 1) / 2 = 2 entries.
        Dim numberofcutouts As Integer = (n_placement_e - n_placement_s - 1) / 2
        Dim totalnumberofoutlines As Integer = numberofcutouts + numberofoutlines + 1
        Dim totalnumberofoutlines_str As String = CStr(totalnumberofoutlines)


        '''''Get board thickness
        '''''================================================================================
        Dim thicknesscheck As String = GetArgsFromString_AcctForQuotes(fieldargs(2))(1)
        ' Index n_boardoutline_s is the line after the .BOARD_OUTLINE marker, whose first token is
        ' the board thickness.
        Dim boardthickness_Str As String = GetArgsFromString_AcctForQuotes(fieldargs(n_boardoutline_s))(0)
        Dim boardthickness As Single

        Dim board_maxxy As Single = 0.00001 'Largest board x/y dimension
        Dim board_minxy As Single = 1000000 'Smallest board x/y dimension

        '''''Convert to inches
        '''''================================================================================
        If thicknesscheck = "THOU" Then
            ' 39370.078 thou make one meter, so dividing gives meters. The Single result is stored
            ' back into the string variable.
            boardthickness_Str = CSng(CDbl(boardthickness_Str) / 39370.078)
        ElseIf thicknesscheck = "MM" Then
            boardthickness_Str = CSng(CDbl(boardthickness_Str) / 1000)
        End If

        ' Converts meters into the model's current length unit. From here on, boardthickness_Str
        ' is in model units, which is why z1 below needs no further division.
        boardthickness_Str = CStr(CDbl(boardthickness_Str) / GlbModelE.EMod.LengthUnit.ConversionMult)
        ' Starting tolerance of one inch in meters. Only the first slideinfo string sees it,
        ' because the loop-0 vertices recompute it, and later loops and the placement solids reuse
        ' that recomputed value.
        Dim board_curvaturetol As Single = 1.0F * 0.0254F 'converting 1 inches tolerance to meters (for calculating input argument for polygon creation in VTK, the amount before considering a curve to be line)

        '=========Setting board thickness direction
        For i3 = 0 To numberofoutlines 'This is the overall output line. It goes through the whole file.
            ' Scans every outline point line. Because the match overwrites, n_outlines_startline
            ' ends as one past the last line labelled i3. For example, loop-0 points at indices 5
            ' to 9 give 10.
            For j = n_boardoutline_s + 2 - 1 To n_boardoutline_e - 1 - 1 'This goes through the lines of the file
                Dim fieldargs_single() As String = GetArgsFromString_AcctForQuotes(fieldargs(j))
                outlinename_cutout = CStr(i3)
                If CDbl(fieldargs_single(0)) = i3 Then
                    n_outlines_startline = j + 1
                End If
            Next

            slideinfo = "     3          0            0          " & board_curvaturetol & "          1" 'THIS IS ZERO AT FIRST. THEN, AT SECOND IT GNERALLY IS JUST THE VALUE FOR THICKNESS DIRECTION Z.
            ' Loop 0 is the board, named Board_ plus the next free index. Later loops are named
            ' Cutout, the board index, an underscore and the loop label.
            If i3 = 0 Then
                boardnumber = CStr(User.getNextNameIndexDict("Board_", GlbModelE.EMod.Solids_Dict))
                outlinename = "Board_" & boardnumber
            Else
                outlinename = "Cutout" & boardnumber & "_" & outlinename_cutout
            End If
            str_output = slideinfo & "    " & outlinename & "  "
            If i3 = 0 Then
                ' Point lines start at index n_boardoutline_s + 1. With n_boardoutline_s = 4 and
                ' startline 10, this gives 10 - 7 + 1 = 4, and the reads below take indices 6 to
                ' 9, leaving out the first point line of the loop.
                n_outlines = n_outlines_startline - (n_boardoutline_s + 3) + 1
                n_outlines_str = CStr(n_outlines)
                n_outlines_startline_PLACEMENT = n_outlines_startline
            Else
                ' For later loops, the count is measured from the previous loop's end marker. A
                ' previous value of 10 and a new value of 15 give 4, read as indices 11 to 14. The
                ' saved value then moves on to the new end.
                n_outlines = n_outlines_startline - n_outlines_startline_PLACEMENT - 1
                n_outlines_str = CStr(n_outlines)
                n_outlines_startline_PLACEMENT = n_outlines_startline
            End If

            vert_info = ""
            For j = 1 To n_outlines
                If i3 = 0 Then
                    Dim fieldargs_1_single() As String = GetArgsFromString_AcctForQuotes(fieldargs(n_boardoutline_s + 2 - 1 + j))
                    ' The minimum and maximum track only the x coordinate, in raw file units, so
                    ' the tolerance reflects the board's x extent.
                    v = CSng(fieldargs_1_single(1)) 'We are defining v and w just in case there is no reference point
                    w = CSng(fieldargs_1_single(2)) 'We are defining v and w just in case there is no reference point
                    If v < board_minxy Then board_minxy = v
                    If v > board_maxxy Then board_maxxy = v

                    ' The curvature tolerance is 0.3% of the x extent so far, converted to model
                    ' units. For example, x from 0 to 5000 THOU gives 15 THOU, which is 0.000381 m
                    ' before dividing by ConversionMult.
                    board_curvaturetol = (board_maxxy - board_minxy) * 0.003
                    If thicknesscheck = "THOU" Then
                        board_curvaturetol = board_curvaturetol / 39370.078
                        board_curvaturetol = board_curvaturetol / GlbModelE.EMod.LengthUnit.ConversionMult
                    ElseIf thicknesscheck = "MM" Then
                        board_curvaturetol = board_curvaturetol / 1000
                        board_curvaturetol = board_curvaturetol / GlbModelE.EMod.LengthUnit.ConversionMult
                    End If

                    n1_str = fieldargs_1_single(1)
                    n2_str = fieldargs_1_single(2)
                Else
                    Dim fieldargs_placement_single() As String = GetArgsFromString_AcctForQuotes(fieldargs(n_outlines_startline_PLACEMENT - n_outlines + j - 1))
                    v = CSng(fieldargs_placement_single(1)) 'We are defining v and w just in case there is no reference point
                    w = CSng(fieldargs_placement_single(2)) 'We are defining v and w just in case there is no reference point
                    n1_str = fieldargs_placement_single(1)
                    n2_str = fieldargs_placement_single(2)
                End If

                ' Vertices follow the same chain as the thickness: file unit to meters, then
                ' meters to model units.
                If thicknesscheck = "THOU" Then
                    v = CSng(v / 39370.078)
                    w = CSng(w / 39370.078)
                    v = CSng(v / GlbModelE.EMod.LengthUnit.ConversionMult)
                    w = CSng(w / GlbModelE.EMod.LengthUnit.ConversionMult)
                ElseIf thicknesscheck = "MM" Then
                    v = CSng(v / 1000)
                    w = CSng(w / 1000)
                    v = CSng(v / GlbModelE.EMod.LengthUnit.ConversionMult)
                    w = CSng(w / GlbModelE.EMod.LengthUnit.ConversionMult)
                End If
                n1_str = CStr(v)
                n2_str = CStr(w)

                vert_info_str = n1_str & "        " & n2_str
                ' Vertices build up as a bracketed list "[x y][x y]...", which is the polygon form
                ' passed to Create_UserDef.
                vert_info = vert_info & "[" & n1_str & " " & n2_str & "]"
            Next

            '''''Create Solids
            '''''================================================================================
            Dim Sld_Instance As New GlbGeom.Solid_UserDefined
            ' A board or loop whose thickness fails the tolerance check is not built. A warning is
            ' recorded and the loop moves to the next outline.
            If Not User.isAtLeastAsBigAsTolerance(0, CDbl(boardthickness_Str), 0) Then
                warning_lst.Add(outlinename & " has thickness " & boardthickness_Str & " and was not created.") 'adds the warning to the warning list
            Else
                outlinename = User.forceValidName(outlinename)

                Try
                    ' Builds the solid at the frame origin from the vertex list, with the board
                    ' thickness along Z_Axis and board_curvaturetol as the curve tolerance.
                    Sld_Instance.Create_UserDef(outlinename, newcoordframename, "Aluminum", 0, 0, 0, False, False, GlbModelE.EMod.CurrentPart.AssemblyPtr.Name, GlbModelE.EMod.CurrentPart.Name, True, "", True, board_curvaturetol, "Z_Axis", boardthickness_Str, vert_info, "", False)
                Catch ex1 As ArgumentException
                    Sld_Instance.Create_UserDef(outlinename & "_" & User.getNextNameIndexDict(outlinename & "_", GlbModelE.EMod.Solids_Dict), newcoordframename, "Aluminum", 0, 0, 0, False, False, GlbModelE.EMod.CurrentPart.AssemblyPtr.Name, GlbModelE.EMod.CurrentPart.Name, True, "", True, board_curvaturetol, "Z_Axis", boardthickness_Str, vert_info, "", False)
                End Try
            End If
        Next

        ' Each placement entry has two lines. The first line (index n_placement_s + 2*i2) gives
        ' the outline name to look up in the .EMP lines. The second line gives the x and y of the
        ' part, then the angle and side, whose columns depend on the version number.
        For i2 = 0 To numberofcutouts - 1

            y_str = GetArgsFromString_AcctForQuotes(fieldargs(n_placement_s + 2 * i2 + 1 - 1))(0) 'board name
            slideinfo = "      3          0           0           " & board_curvaturetol & "       1             " & y_str & "     " 'THIS IS ZERO AT FIRST. THEN, AT SECOND IT GNERALLY IS JUST THE VALUE FOR THICKNESS DIRECTION Z.
            Dim fieldargs_placement_single_a() As String = GetArgsFromString_AcctForQuotes(fieldargs(n_placement_s + 2 * i2 + 2 - 1))
            vert_info_str = fieldargs_placement_single_a(0) & " " & fieldargs_placement_single_a(1)     '//cutout_center location//
            If version_identifier = 2.0 Then
                If fieldargs_placement_single_a(3) = "TOP" Then 'position of cutout//
                    ' TOP sets z1 to the board thickness and keeps the height positive, so the
                    ' part rises from the top face. BOTTOM sets z1 to 0 and makes the height
                    ' negative, so the part extends down from the bottom face.
                    height_sign = 1 'determines if there needs to be an additional thickness subtracted when determining vertical position
                    rotation_direction = 1 'rotation direction
                    vert_info_str = vert_info_str & "   " & boardthickness_Str
                ElseIf fieldargs_placement_single_a(3) = "BOTTOM" Then
                    height_sign = -1
                    rotation_direction = 0
                    vert_info_str = vert_info_str & "   0.000"
                End If
            ElseIf version_identifier = 3.0 Then
                If fieldargs_placement_single_a(4) = "TOP" Then 'position of cutout//
                    height_sign = 1 'determines if there needs to be an additional thickness subtracted when determining vertical position
                    rotation_direction = 1 'rotation direction
                    vert_info_str = vert_info_str & "   " & boardthickness_Str
                ElseIf fieldargs_placement_single_a(4) = "BOTTOM" Then
                    height_sign = -1
                    rotation_direction = 0
                    vert_info_str = vert_info_str & "   0.000"
                End If
            End If

            ' Version 2 holds the angle in the third column. Any other version reads the fourth
            ' column.
            If version_identifier = 2.0 Then
                angle_str = fieldargs_placement_single_a(2)
            Else
                angle_str = fieldargs_placement_single_a(3)
            End If

            angle = CSng(angle_str)
            ' Converts the part's centre to meters. z1 is the board thickness (already in model
            ' units) times rotation_direction, so it is either the thickness or 0.
            If thicknesscheck = "THOU" Then
                Dim vert_info_str_array() As String = GetArgsFromString_AcctForQuotes(vert_info_str)
                x11_str = vert_info_str_array(0)
                y11_str = vert_info_str_array(1)
                x11 = CDbl(x11_str) / 39370.078
                y11 = CDbl(y11_str) / 39370.078
                z1 = CDbl(boardthickness_Str) * rotation_direction
            ElseIf thicknesscheck = "MM" Then
                Dim vert_info_str_array() As String = GetArgsFromString_AcctForQuotes(vert_info_str)
                x11_str = vert_info_str_array(0)
                y11_str = vert_info_str_array(1)
                x11 = CDbl(x11_str) / 1000
                y11 = CDbl(y11_str) / 1000
                z1 = CDbl(boardthickness_Str) * rotation_direction
            End If

            vert_info_str = CStr(x11) & "    " & CStr(y11) & "    " & CStr(z1)

            ' The first .EMP line whose first token equals the outline name supplies the unit
            ' (token 2) and the height (token 3). The height is signed by height_sign, so 100 THOU on
            ' BOTTOM gives -0.00254 m.
            x = -1
            ' Slots past the last read line are Nothing. They are mapped to an empty string, which
            ' tokenizes to nothing and is skipped.
            For y = 0 To n_placement_EMP_outlines - 1
                fieldargs_EMP_single = GetArgsFromString_AcctForQuotes(If(fieldargs_EMP(y), ""))
                If fieldargs_EMP_single.Length = 0 Then Continue For
                x_str = fieldargs_EMP_single(0)
                If y_str = x_str Then
                    thickness_z = fieldargs_EMP_single(3)
                    thicknesscheck_EMP = fieldargs_EMP_single(2)
                    If thicknesscheck_EMP = "THOU" Then
                        thickness_z = CStr(CSng(height_sign * (CDbl(thickness_z) / 39370.078)))
                    ElseIf thicknesscheck_EMP = "MM" Then
                        thickness_z = CStr(CSng(height_sign * (CDbl(thickness_z) / 1000)))
                    End If
                    x = y
                    Exit For
                End If
            Next y
            ' A name with no matching .EMP line gets a warning and produces no solid, and the loop
            ' goes on to the next entry.
            If x = -1 Then
                warning_lst.Add(y_str & " has no outline in the library file and was not created.") 'adds the warning to the warning list
                Continue For
            End If

            ' Counts the point lines after the matched name line, up to the .END_MECHANICAL or
            ' .END_ELECTRICAL marker. With the name at 20, points at 21 to 25 and the end marker
            ' at 26, the count is 5 and x ends at 25.
            Dim addedline_forreffpoint As Integer = 0
            fieldargs_EMP_single = GetArgsFromString_AcctForQuotes(fieldargs_EMP(x + 1))
            Do Until fieldargs_EMP_single(0) = ".END_MECHANICAL" Or fieldargs_EMP_single(0) = ".END_ELECTRICAL"
                x = x + 1
                addedline_forreffpoint = addedline_forreffpoint + 1 'this value keeps on increasing. It's value is used in the for loop: For j = 1 To addedline_forreffpoint
                fieldargs_EMP_single = GetArgsFromString_AcctForQuotes(fieldargs_EMP(x + 1))
            Loop

            Dim addedline_forreffpoint_str As String
            addedline_forreffpoint_str = CStr(addedline_forreffpoint)
            vert_info = ""
            ' Reads indices x - count + 1 through x, which are exactly the point lines counted
            ' above (21 to 25 in that example).
            For j = 1 To addedline_forreffpoint 'For EMP
                fieldargs_EMP_single = GetArgsFromString_AcctForQuotes(fieldargs_EMP(x - addedline_forreffpoint + j))
                n1_str = fieldargs_EMP_single(1)
                n2_str = fieldargs_EMP_single(2)

                ' The string fields convert implicitly to numbers. Multiples of 90 degrees are
                ' handled by swapping and negating coordinates, so they are exact. Other angles
                ' use the counterclockwise rotation matrix, so at 90 degrees (10, 0) becomes (0,
                ' 10).
                If thicknesscheck_EMP = "THOU" Then 'converts to a common unit definition
                    If angle = 0 Then
                        v = n1_str / 39370.078
                        w = n2_str / 39370.078

                    ElseIf angle = 90 Then
                        v = -n2_str / 39370.078
                        w = n1_str / 39370.078

                    ElseIf angle = 180 Then
                        v = -n1_str / 39370.078
                        w = -n2_str / 39370.078
                    ElseIf angle = 270 Then
                        v = n2_str / 39370.078
                        w = -n1_str / 39370.078

                    ElseIf angle = 360 Then
                        v = n1_str / 39370.078
                        w = n2_str / 39370.078

                    Else  'ROTATED! NEED ROTATION MATRIX
                        radians = CSng(angle * Math.PI / 180)

                        v = CSng((n1_str * Math.Cos(radians) - n2_str * Math.Sin(radians)) / 39370.078)
                        w = CSng((n1_str * Math.Sin(radians) + n2_str * Math.Cos(radians)) / 39370.078)

                    End If
                End If

                If thicknesscheck_EMP = "MM" Then 'converts to a common unit definition
                    If angle = 0 Then
                        v = n1_str / 1000
                        w = n2_str / 1000

                    ElseIf angle = 90 Then
                        v = -n2_str / 1000
                        w = n1_str / 1000
                    ElseIf angle = 180 Then
                        v = -n1_str / 1000
                        w = -n2_str / 1000
                    ElseIf angle = 270 Then
                        v = n2_str / 1000
                        w = -n1_str / 1000
                    ElseIf angle = 360 Then
                        v = n1_str / 1000
                        w = n2_str / 1000
                    Else  'ROTATED! NEED ROTATION MATRIX
                        radians = CSng(angle * Math.PI / 180)

                        v = CSng((n1_str * Math.Cos(radians) - n2_str * Math.Sin(radians)) / 1000)
                        w = CSng((n1_str * Math.Sin(radians) + n2_str * Math.Cos(radians)) / 1000)
                    End If
                End If

                ' The rotated vertices, now in meters, go into model units and are appended in the
                ' same bracketed form as the board outline.
                n1_str = CStr(CDbl(v / GlbModelE.EMod.LengthUnit.ConversionMult))
                n2_str = CStr(CDbl(w / GlbModelE.EMod.LengthUnit.ConversionMult))
                Dim vert_info_str_all As String = n1_str & "   " & n2_str
                vert_info = vert_info & "[" & n1_str & " " & n2_str & "]"

            Next j
            ' The height and the centre move from meters into model units. z1 is left as it is
            ' because it comes from the thickness, which is already in model units.
            thickness_z = CStr(CDbl(thickness_z) / GlbModelE.EMod.LengthUnit.ConversionMult)
            x11 = x11 / GlbModelE.EMod.LengthUnit.ConversionMult
            y11 = y11 / GlbModelE.EMod.LengthUnit.ConversionMult

            ''See if the solid has height 0
            If Not User.isAtLeastAsBigAsTolerance(CDbl(thickness_z), 0, 0) Then
                warning_lst.Add(y_str & " has height " & thickness_z & " and was not created.") 'adds the warning to the warning list
            ElseIf Not vert_info = "" Then
                y_str = User.forceValidName(y_str)
                Dim Sld_Instance As New GlbGeom.Solid_UserDefined
                Try
                    ' The part's solid sits at its centre and board face. Rotation is already
                    ' applied to its vertices, and thickness_z, which can be negative, is the
                    ' extrusion along Z_Axis.
                    Sld_Instance.Create_UserDef(y_str, newcoordframename, "Aluminum", x11, y11, z1, False, False, GlbModelE.EMod.CurrentPart.AssemblyPtr.Name, GlbModelE.EMod.CurrentPart.Name, True, "", True, board_curvaturetol, "Z_Axis", thickness_z, vert_info, "", False)
                Catch ex1 As ArgumentException
                    Sld_Instance.Create_UserDef(y_str & "_" & User.getNextNameIndexDict(y_str & "_", GlbModelE.EMod.Solids_Dict), newcoordframename, "Aluminum", x11, y11, z1, False, False, GlbModelE.EMod.CurrentPart.AssemblyPtr.Name, GlbModelE.EMod.CurrentPart.Name, True, "", True, board_curvaturetol, "Z_Axis", thickness_z, vert_info, "", False)
                End Try
            End If
        Next i2

        ' Joins the warnings into one message: the first as it is, and each later one on a new
        ' line prefixed with "// ". It is printed once.
        If warning_lst.Count > 0 Then
            output = warning_lst(0)
            For i = 1 To warning_lst.Count - 1
                output = output & vbCrLf & "// " & warning_lst(i) 'combines each epin import warning
            Next
            User.PrintWarn(output) 'prints the combined warnings
        End If

        ' False converts to a Byte 0, so this is the only value returned. Problems show up as
        ' exceptions or printed warnings.
        Return False
    End Function
    ''' <summary>
    ''' Splits a line on double quotes. Even-numbered pieces lie outside quotes and are split on
    ''' spaces. Odd-numbered pieces lie inside quotes and are kept whole after trimming, and empty
    ''' tokens are dropped. For example, "R 1" 0.5 TOP gives R 1, 0.5, TOP. A blank line gives an
    ''' array with upper bound -1, meaning zero elements. Only spaces separate tokens, not tabs.
    ''' </summary>
    Function GetArgsFromString_AcctForQuotes(ByVal str As String) As String()
        Dim str_chop() As String
        Dim str_chop_out_lst As New List(Of String)


        str_chop = str.Split(Chr(34)) 'Splits on "
        For i = 0 To str_chop.Length - 1
            If i Mod 2 = 0 Then 'Even case, has splititng
                Dim str_chop_i_spacesplit() As String = str_chop(i).Split({" "c}, StringSplitOptions.RemoveEmptyEntries) 'removes empty entries
                For i2 = 0 To str_chop_i_spacesplit.Length - 1
                    Dim str_chop_i_spacesplit_trim As String = str_chop_i_spacesplit(i2).Trim
                    If str_chop_i_spacesplit_trim <> "" Then
                        str_chop_out_lst.Add(str_chop_i_spacesplit_trim)
                    End If
                Next
            Else
                Dim str_chop_i_safetrim As String = str_chop(i).Trim
                If str_chop_i_safetrim <> "" Then
                    str_chop_out_lst.Add(str_chop_i_safetrim)
                End If
            End If
        Next

        Dim str_chop_out(str_chop_out_lst.Count - 1) As String
        For i = 0 To str_chop_out_lst.Count - 1
            str_chop_out(i) = str_chop_out_lst(i)
        Next

        Return str_chop_out
    End Function
End Module
