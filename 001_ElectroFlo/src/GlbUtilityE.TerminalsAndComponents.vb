' Builds terminal geometry and places components read from a comma-separated import file.
' import_components_csv reads the file line by line: a $UNIT line sets the length scale for the
' coordinate lines that follow it, $TERM lines go to MakeTerminal, and other lines load a
' component .eflo file. That file is found through getFileInSubDirectory or, failing that, the GUI
' Components folder. MakeTerminal draws each terminal as up to two gold cuboids in a part named
' Terminals. After every line is read, create_blocks_from_solid_def resizes each cuboid's first
' block to the cuboid's bounds, and the model is redrawn even if reading fails.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbDefinition

Partial Module GlbUtilityE
 
    Partial Public Class Utility


        ''' <summary>
        ''' Draws a terminal as a bottom cuboid named Name &amp; "Bot" and a top cuboid named Name
        ''' &amp; "Top". Both have a cross-section centred on the location and collapse to the
        ''' location along the Normal axis. Along HeightDir, the bottom ends at the location and the
        ''' top starts there. String arguments are converted with CSng, so a non-numeric coordinate
        ''' or height throws and is reported through PrintErr rather than reaching the caller.
        ''' </summary>
        Sub MakeTerminal(ByVal Name As String, ByVal Type As String, ByVal LocX As String, ByVal Locy As String, ByVal Locz As String, ByVal Normal As String, ByVal HeightDir As String, ByVal TopHeight As String, ByVal BottomHeight As String)
            ' The same six coordinates first hold the bottom box and are then recomputed for the
            ' top box.
            Dim X1, X2, Y1, Y2, Z1, Z2 As Single
            Try
                Dim Dx As Single
                Dim Dy As Single
                Dim SizeBotX As Single
                Dim SizeTopX As Single
                Dim SizeBotY As Single
                Dim SizeTopY As Single
                Dim SizeBotZ As Single
                Dim SizeTopZ As Single
                Dim cu_mat As String
                Dim cu_cmp As String

                Dim noTerminalsPart As Boolean = True
                Dim PrtName = GlbModelE.EMod.CurrentPart.AssemblyPtr.Name
                Dim PrtNameTerminals = "Terminals"

                Dim assM_ As GlbAssembly.Assembly
                ' Searches every assembly for a part called Terminals. Exit For leaves only the
                ' inner loop, so if several assemblies hold such a part, PrtName ends as the last
                ' one found. If none does, PrtName stays the current part's assembly name.
                For Each assM_ In GlbModelE.EMod.Assemblies

                    For Each prtA_ In assM_.PaRts
                        If (prtA_.Name = PrtNameTerminals) Then
                            PrtName = assM_.Name
                            noTerminalsPart = False
                            Exit For
                        End If
                    Next
                Next
                ' The part is created before Type, Normal and HeightDir are checked, so a terminal
                ' rejected below still leaves this new Terminals part in the model.
                If noTerminalsPart Then
                    Dim prtT_ As New GlbAssembly.PaRtE
                    prtT_.create_part(PrtNameTerminals, GlbModelE.EMod.CurrentPart.AssemblyPtr.Name, System.Drawing.Color.Gold.Name)
                End If

                ' Type picks the two cross-section widths and the two materials: Dy sizes the
                ' bottom box, Dx the top box, cu_mat goes to the bottom and cu_cmp to the top. An
                ' unknown type shows a message and returns without drawing.
                Select Case Type
                    Case "600/800-Bld-Bld"
                        Dx = 6
                        Dy = 8

                        cu_cmp = "C210_800MM"
                        cu_mat = "C210_800MM"
                    Case "600-Bld-Stb"
                        Dx = 6
                        Dy = 6

                        cu_cmp = "C210_800MM"
                        cu_mat = "C210_800MM"
                    Case "800-Bld-Stb"
                        Dx = 8
                        Dy = 8

                        cu_cmp = "C210_800MM"
                        cu_mat = "C210_800MM"
                    Case "150-Bld-Stb"
                        Dx = 1.5F
                        Dy = 1.5F

                        cu_cmp = "C210_800MM"
                        cu_mat = "C210_800MM"
                    Case "280-Bld-Stb"
                        Dx = 2.8F
                        Dy = 2.8F

                        cu_cmp = "C210_800MM"
                        cu_mat = "C210_800MM"
                    Case "280-Frk-Bld"
                        Dx = 2.8F
                        Dy = 2.8F

                        cu_cmp = "C425_280TF"
                        cu_mat = "C425_280MM"
                    Case "150-Frk-Bld"
                        Dx = 2.8F
                        Dy = 1.5F

                        cu_cmp = "C210_280TF"
                        cu_mat = "C210_800MM"
                    Case "280-Frk-Stb"
                        Dx = 2.8F
                        Dy = 2.8F

                        cu_cmp = "C425_280TF"
                        cu_mat = "C425_280TF"
                    Case "Stp_SldTab_Prs", "Stp_SldTab_Clr"
                        Dx = 5.4
                        Dy = 5.4

                        cu_cmp = "C151"
                        cu_mat = "C151"
                    Case Else
                        MsgBox("Type Value, " & Type & " is unknown for Terminal " & Name)
                        Exit Sub
                End Select


                ' Example: "600/800-Bld-Bld" gives a bottom box 8 wide and a top box 6 wide on
                ' every axis, until the Normal step below changes one axis.
                SizeBotX = Dy
                SizeBotY = Dy
                SizeBotZ = Dy
                SizeTopX = Dx
                SizeTopY = Dx
                SizeTopZ = Dx

                ' The same cuboid2D value is passed to both create_cuboid calls.
                Dim cuboid2D As GlbGeom.Direction2DEnum = GlbGeom.Direction2DEnum.TwoDX
                ' Normal is matched case-insensitively. The 0.8 written to the normal-axis sizes
                ' never reaches the box extents, because the next step pins both ends of that axis
                ' to the location.
                Select Case Normal.ToUpper
                    Case "X"
                        'terminal is facing in X direction
                        SizeBotX = 0.8
                        SizeTopX = 0.8
                        'cuboid is housed in plane of Y-Z
                        cuboid2D = GlbGeom.Direction2DEnum.TwoDX
                    Case "Y"
                        'terminal is facing in Y direction
                        SizeBotY = 0.8
                        SizeTopY = 0.8
                        'cuboid is housed in plane of X-Z
                        cuboid2D = GlbGeom.Direction2DEnum.TwoDY
                    Case "Z"
                        'terminal is facing in Z direction
                        SizeBotZ = 0.8
                        SizeTopZ = 0.8
                        'cuboid is housed in plane of X-Y
                        cuboid2D = GlbGeom.Direction2DEnum.TwoDZ
                    Case Else
                        MsgBox("Normal Direction, " & Normal & " is incorrect for Terminal " & Name)
                        Exit Sub
                End Select

                ' Any other Normal has already returned above. Example: Normal "Z", type
                ' "280-Frk-Bld" and location (10, 20, 5) give Z1 = Z2 = 5, X from 8.6 to 11.4 and
                ' Y from 18.6 to 21.4 for the bottom box.
                Select Case Normal.ToUpper
                    Case "X"
                        X1 = CSng(LocX)
                        X2 = CSng(LocX)
                        Y1 = CSng(Locy) - 0.5 * SizeBotY
                        Z1 = CSng(Locz) - 0.5 * SizeBotZ
                        Y2 = Y1 + SizeBotY
                        Z2 = Z1 + SizeBotZ
                    Case "Y"
                        Y1 = CSng(Locy)
                        Y2 = CSng(Locy)
                        X1 = CSng(LocX) - 0.5 * SizeBotX
                        Z1 = CSng(Locz) - 0.5 * SizeBotZ
                        X2 = X1 + SizeBotX
                        Z2 = Z1 + SizeBotZ
                    Case "Z"
                        Z1 = CSng(Locz)
                        Z2 = CSng(Locz)
                        Y1 = CSng(Locy) - 0.5 * SizeBotY
                        X1 = CSng(LocX) - 0.5 * SizeBotX
                        Y2 = Y1 + SizeBotY
                        X2 = X1 + SizeBotX
                End Select
                ' Runs after the normal step, so it overrides the span on the height axis,
                ' including the pinned normal axis when HeightDir equals Normal. Continuing the
                ' example with HeightDir "X" and BottomHeight 2: X2 = 10 and X1 = 8, so the bottom
                ' box spans X from 8 to 10. An invalid HeightDir returns here, before either
                ' cuboid is created.
                Select Case HeightDir.ToUpper
                    Case "X"
                        'the height is in X direction so we need to release the top in X
                        'and fix the bottom in X
                        X2 = CSng(LocX)
                        SizeBotX = CSng(BottomHeight)
                        X1 = X2 - SizeBotX
                    Case "Y"
                        'the height is in Y direction so we need to release the top in Y
                        'and fix the bottom in Y
                        Y2 = CSng(Locy)
                        SizeBotY = CSng(BottomHeight)
                        Y1 = Y2 - SizeBotY
                    Case "Z"
                        'the height is in Z direction so we need to release the top in Z
                        'and fix the bottom in Z
                        Z2 = CSng(Locz)
                        SizeBotZ = CSng(BottomHeight)
                        Z1 = Z2 - SizeBotZ
                    Case Else
                        MsgBox("Height Direction Value, " & HeightDir & " is incorrect for Terminal " & Name)
                        Exit Sub
                End Select

                ' A zero or negative bottom height skips only the bottom cuboid; the top is still
                ' computed and drawn.
                If CSng(BottomHeight) > 0 Then
                    Dim crtC_ As New GlbGeom.Cuboid
                    crtC_.create_cuboid(Name & "Bot", "Global", cu_mat, 2, X1, X2, Y1, Y2, Z1, Z2, "False", "True", "", PrtName, PrtNameTerminals, System.Drawing.Color.Gold.Name, "True", "True", 0.8, cuboid2D)
                End If

                ' Recomputes the cross-section from the top sizes, discarding the bottom box's
                ' extents.
                Select Case Normal.ToUpper
                    Case "X"
                        X1 = CSng(LocX)
                        X2 = CSng(LocX)
                        Y1 = CSng(Locy) - 0.5 * SizeTopY
                        Z1 = CSng(Locz) - 0.5 * SizeTopZ
                        Y2 = Y1 + SizeTopY
                        Z2 = Z1 + SizeTopZ
                    Case "Y"
                        Y1 = CSng(Locy)
                        Y2 = CSng(Locy)
                        X1 = CSng(LocX) - 0.5 * SizeTopX
                        Z1 = CSng(Locz) - 0.5 * SizeTopZ
                        X2 = X1 + SizeTopX
                        Z2 = Z1 + SizeTopZ
                    Case "Z"
                        Z1 = CSng(Locz)
                        Z2 = CSng(Locz)
                        Y1 = CSng(Locy) - 0.5 * SizeTopY
                        X1 = CSng(LocX) - 0.5 * SizeTopX
                        Y2 = Y1 + SizeTopY
                        X2 = X1 + SizeTopX
                End Select
                ' Mirrors the bottom step: the top starts at the location and extends by
                ' TopHeight. In the example with TopHeight 3, X1 = 10 and X2 = 13, so the two
                ' boxes meet at X = 10.
                Select Case HeightDir.ToUpper
                    Case "X"
                        'the height is in X direction so we need to release the top in X
                        'and fix the bottom in X
                        X1 = CSng(LocX)
                        SizeTopX = CSng(TopHeight)
                        X2 = X1 + SizeTopX
                    Case "Y"
                        'the height is in Y direction so we need to release the top in Y
                        'and fix the bottom in Y
                        Y1 = CSng(Locy)
                        SizeTopY = CSng(TopHeight)
                        Y2 = Y1 + SizeTopY
                    Case "Z"
                        'the height is in Z direction so we need to release the top in Z
                        'and fix the bottom in Z
                        Z1 = CSng(Locz)
                        SizeTopZ = CSng(TopHeight)
                        Z2 = Z1 + SizeTopZ
                    Case Else
                        MsgBox("Height Direction Value, " & HeightDir & " is incorrect for Terminal " & Name)
                        Exit Sub
                End Select

                If CSng(TopHeight) > 0 Then
                    Dim crtC_ As New GlbGeom.Cuboid
                    ' The top cuboid uses cu_cmp as its material, while the bottom used cu_mat.
                    crtC_.create_cuboid(Name & "Top", "Global", cu_cmp, 2, X1, X2, Y1, Y2, Z1, Z2, "False", "True", "", PrtName, PrtNameTerminals, System.Drawing.Color.Gold.Name, "True", "True", 0.8, cuboid2D)
                End If

            Catch tmpEx As System.Exception
                ' Any conversion or creation failure is reported here instead of being passed to
                ' the caller, so the import loop moves on to its next line.
                GlbDefinition.User.PrintErr(tmpEx, False, "")
            End Try

        End Sub

        ''' <summary>
        ''' Reads the whole file at once and handles lines in file order. incMultiFuncLevel is
        ''' paired with decMultiFuncLevel in the Finally block, and the forced redraw also runs
        ''' there, so both happen even when a line throws. The command echo after End Try runs only
        ''' when no exception escapes.
        ''' </summary>
        Public Sub import_components_csv(filename As String, cmps_location As String)

            User.incMultiFuncLevel()
            Try

            Dim lines As String() = System.IO.File.ReadAllLines(filename)

            Dim unit_len_scale_string As String = ""
            'read the unit from the file (tag $UNIT first in file)

            Dim dimmS_ As Double = 1

            ' dimmS_ starts as whatever unit_len_scale holds after the SI conversion call. It is
            ' applied to coordinates only once a $UNIT line has set unit_len_scale_string.
            Dim unit_len_scale As Double = 1.0
            GlbDefinition.User.Convert_Value_From_SI(unit_len_scale, GlbUnitE.EnumUnitE.Length)
            dimmS_ = unit_len_scale

            'read lines 
            For Each line As String In lines

                Dim line_trim As String = line
                ' $UNIT must begin the line. The text after '=' is converted to Double implicitly
                ' under Option Strict Off, so a non-numeric value throws. Example: if
                ' unit_len_scale is 1000 and the file has $UNIT=1, dimmS_ becomes 1000 and a
                ' coordinate of 0.25 becomes 250. A value of 0 leaves dimmS_ at unit_len_scale but
                ' still turns scaling on, since the string is non-empty. Only lines after this one
                ' are scaled.
                If line_trim.StartsWith("$UNIT") Then
                    'read scale from file
                    Dim tmpStrF_() As String = line_trim.Split(New Char() {"="c}, System.StringSplitOptions.RemoveEmptyEntries)
                    If tmpStrF_.Length > 1 Then
                        unit_len_scale_string = tmpStrF_(1)
                        Dim sclS_ As Double = unit_len_scale_string
                        If sclS_ <> 0 Then
                            'scale to GUI Dimension
                            dimmS_ = unit_len_scale / sclS_
                        End If
                    End If
                ElseIf line_trim.StartsWith("$TERM") Then
                    'terminal, name, type, x, y, z, normal, height_dir, top_height, bot_height
                    Dim tmpStrT_() As String = line_trim.Split(",")
                    ' $TERM fields are not trimmed, so a normal written as " Z" has length 2 and
                    ' the line is rejected below. At least ten fields are required (the tag plus
                    ' nine values), and any extra fields are ignored.
                    If tmpStrT_.Length > 9 Then
                        Dim TermName_ As String = tmpStrT_(1)
                        Dim TermType_ As String = tmpStrT_(2)
                        Dim TermXLoc_ As String = tmpStrT_(3)
                        Dim TermYLoc_ As String = tmpStrT_(4)
                        Dim TermZLoc_ As String = tmpStrT_(5)
                        Dim TermNorm_ As String = tmpStrT_(6)
                        Dim TermHgtD_ As String = tmpStrT_(7)
                        Dim TermTHgt_ As String = tmpStrT_(8)
                        Dim TermBHgt_ As String = tmpStrT_(9)

                        If TermName_ <> "" AndAlso TermType_ <> "" AndAlso IsNumeric(TermXLoc_) AndAlso IsNumeric(TermYLoc_) AndAlso IsNumeric(TermZLoc_) AndAlso TermNorm_.Length = 1 Then
                            ' Terminal coordinates and numeric heights receive the same $UNIT
                            ' scaling that component lines receive.
                            If unit_len_scale_string <> "" Then
                                ' The Double product is converted back into the String variable
                                ' under Option Strict Off before it reaches MakeTerminal.
                                ' Non-numeric heights pass through unscaled and fail inside
                                ' MakeTerminal's CSng, which reports the error there.
                                TermXLoc_ = CDbl(TermXLoc_) * dimmS_
                                TermYLoc_ = CDbl(TermYLoc_) * dimmS_
                                TermZLoc_ = CDbl(TermZLoc_) * dimmS_
                                If IsNumeric(TermTHgt_) Then TermTHgt_ = CDbl(TermTHgt_) * dimmS_
                                If IsNumeric(TermBHgt_) Then TermBHgt_ = CDbl(TermBHgt_) * dimmS_
                            End If
                            MakeTerminal(TermName_, TermType_, TermXLoc_, TermYLoc_, TermZLoc_, TermNorm_, TermHgtD_, TermTHgt_, TermBHgt_)
                        Else
                            User.PrintWarn("Error reading line " & line & ". Line was skipped")
                        End If
                    Else
                        User.PrintWarn("Line '" & line & "' only has " & tmpStrT_.Length & " columns.")
                    End If

                ElseIf line_trim.TrimStart.StartsWith("//") Then
                    'skip comment lines
                Else
                    'read component
                    Dim parts() As String = line_trim.Split(",")

                    ' Any other line, including a blank one, is read as a component: name prefix,
                    ' part file name, x, y, z, normal, height direction, then optional tags. A
                    ' line with fewer than seven fields only produces a warning.
                    If parts.Length >= 7 Then
                        Dim comp_or_part As String = parts(0).Trim
                        Dim partname As String = parts(1).Trim
                        Dim x As String = parts(2).Trim
                        Dim y As String = parts(3).Trim
                        Dim z As String = parts(4).Trim
                        ' CDbl on a non-numeric coordinate throws out of the loop, so the
                        ' remaining lines are not read and only the Finally block runs.
                        If unit_len_scale_string <> "" Then
                            x = CDbl(x) * dimmS_
                            y = CDbl(y) * dimmS_
                            z = CDbl(z) * dimmS_
                        End If
                        Dim normal As String = parts(5).Trim
                        Dim hgt_dir As String = parts(6).Trim

                        Dim name_tag As String = ""
                        ' Example: fields "t1" and "t2" after the seventh give name_tag "t1,t2,",
                        ' untrimmed and with a trailing comma.
                        For jj = 7 To parts.Length - 1
                            name_tag &= parts(jj) & ","
                        Next

                        ' getFileInSubDirectory returns the folder holding the file rather than
                        ' its full path, so the file name is appended here. An empty result falls
                        ' through to the GUI Components folder.
                        Dim filename_comp As String = getFileInSubDirectory(cmps_location, partname + ".eflo")
                        If filename_comp <> "" Then
                            filename_comp &= "\" & partname + ".eflo"
                        End If

                        Dim fileExists As Boolean = False
                        If filename_comp <> "" AndAlso System.IO.File.Exists(filename_comp) = True Then
                            fileExists = True
                        Else
                            ''Try from GUI path
                            filename_comp = GlbDefinition.PthGUI & "Components\" & partname + ".eflo"
                            If System.IO.File.Exists(filename_comp) = True Then
                                fileExists = True
                            End If
                        End If

                        If fileExists = True Then
                            ' The scale argument is 1 because x, y and z were already multiplied
                            ' by dimmS_ above.
                            import(filename_comp, x, y, z, normal, hgt_dir, 1, comp_or_part, comp_or_part & "_", name_tag)

                        Else
                            User.PrintWarn(partname & ".eflo does not exist")
                        End If
                    Else
                        User.PrintWarn("Line only has " & parts.Length & " columns.")
                    End If

                End If

            Next

            ' Runs once after every line, so it also covers the cuboids created by the terminals
            ' and components just imported.
            create_blocks_from_solid_def()

            Finally
            User.decMultiFuncLevel()
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Force_Draw, True, GlbDrawE.Draw2DWindow.All, True)
            End Try
            GlbDefinition.User.PrintCmd("import_components_csv(" & filename & ", " & cmps_location & ")", True)
            GlbDefinition.User.PrintComment("Imported components of the file.", False)
        End Sub

        ''' <summary>
        ''' Depth-first search: the folder itself is checked first, then each subfolder in the order
        ''' GetDirectories returns them, and the first folder that holds fileName is returned.
        ''' Returns "" when nothing matches or when dir does not exist.
        ''' </summary>
        Public Function getFileInSubDirectory(dir As String, fileName As String) As String

            Dim foundDir_ As String = ""
            'see if the file is in the folder
            If System.IO.File.Exists(dir & "\" & fileName) Then
                Return dir
            Else
                
                'see if the file is in a subfolder of the folder
                If System.IO.Directory.Exists(dir) Then
                    Dim allDirs_() As String = System.IO.Directory.GetDirectories(dir)

                    For Each d_ As String In allDirs_
                        foundDir_ = getFileInSubDirectory(d_, fileName)
                        If foundDir_ <> "" Then
                            Return foundDir_
                        End If
                    Next
                End If

                Return ""
            End If

        End Function

        Public Sub ChangeLinks2Geometry()
            Dim msh = GlbModelE.EMod.MeshProperties
            Dim lnk_ As GlbLink.Link
            For Each lnk_ In GlbModelE.EMod.Links
                Dim com_ As String
                com_ = lnk_.AppReg1
                com_ = lnk_.AppReg2
            Next

        End Sub


        ''' <summary>
        ''' For each cuboid solid, only the first entry in its Components values is resized (Exit
        ''' For), to the cuboid's X1 to Z2 extents in the coordinate frame found from cuboid.Coord
        ''' in the model's frame list. Solids that are not cuboids are left as they are.
        ''' </summary>
        Public Sub create_blocks_from_solid_def()

            For Each sld_ As GlbGeom.Solid In GlbModelE.EMod.Solids

                'if solid is cuboid then
                If TypeOf sld_ Is GlbGeom.Cuboid Then


                    Dim cuboid As GlbGeom.Cuboid = sld_
                    For Each blk_ In cuboid.Components.Values
                        Dim crd As GlbBlk.CoordFrame = GlbDefinition.User.getObjectFromList(cuboid.Coord, GlbModelE.EMod.CoordFrames)
                        blk_.setBlockDimensions(cuboid.X1, cuboid.X2, cuboid.Y1, cuboid.Y2, cuboid.Z1, cuboid.Z2, crd, True)
                        Exit For
                    Next

                End If
            Next

            EUtil.draw()
        End Sub
    End Class

End Module
