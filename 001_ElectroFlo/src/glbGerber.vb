''' <summary>
''' Reads PCB layout exports into the 3D model. ImportGerber turns a Gerber file's axis-aligned
''' traces and pads into thin rectangular blocks under one imported solid. ODBImport reads a
''' keyword-sectioned text export into layer parts, per-net wire solids and via cuboids inside a
''' "PCB" assembly. Both parse line by line and carry state between lines: ImportGerber keeps the
''' last X and Y so a line may give only one axis, and ODBImport uses flags set by BOUNDARY and VIA
''' lines to decide what the following coordinate lines belong to. Each method scales raw
''' coordinates by the file's format or grid, then by the ratio of the file unit to the model length
''' unit, and redraws the model at the end.
''' </summary>
Module GlbGerber

    ''' <summary>
    ''' Unit declared by the file's MO parameter; Unknown stays when no MOIN or MOMM line is seen,
    ''' and ImportGerber then leaves all bounds unconverted.
    ''' </summary>
    Enum GerberUnit
        Unknown
        Millimeters
        Inches
    End Enum

    ''' <summary>
    ''' Works in two passes. The first walks every line, records format and units, and for each G54
    ''' aperture selection collects the following coordinate lines into parallel arrays (X, Y, D
    ''' code character, aperture width) indexed by m. The second turns each D01 move between
    ''' consecutive points sharing an X or a Y into a box, and each entry whose Dcode is 333 into a
    ''' square. All boxes become blocks of one solid named after the file.
    ''' </summary>
    Sub ImportGerber(ByVal file As String)
        Dim GerUnit As GerberUnit = GerberUnit.Unknown
        Dim i, j, k As Integer
        Dim c As Integer
        Dim m, n, C1, C2 As Integer
        Dim B As Integer
        Dim TMP_Z As Single
        Dim Xarray() As Single
        Dim Yarray() As Single
        Dim Dcode() As Integer
        Dim X_min() As Single
        Dim X_max() As Single
        Dim Y_min() As Single
        Dim Y_max() As Single
        Dim Z_min() As Single
        Dim Z_max() As Single
        Dim width() As Single
        Dim TMP_Z_min As Single
        Dim TMP_X_Max As Single
        Dim TMP_Y_Max As Single
        Dim TMP_Z_Max As Single
        Dim Substring1 As String
        Dim Substring2 As String
        ' Divisors from the FS parameter: 10 raised to the number of decimal digits, so coordinate
        ' text 12500 with four decimals becomes 1.25.
        Dim Xmult As Single
        Dim Ymult As Single
        ' Last parsed coordinate text, kept across lines so that a line naming only X or only Y
        ' reuses the other axis from earlier, as Gerber coordinates are modal.
        Dim dX As String
        Dim dY As String
        Dim gm As String
        ' Width from the latest circle aperture definition read; it is stamped onto every point
        ' collected until another G54 block reads a new one.
        Dim wi As Single
        Dim ln1 As Boolean
        Dim ln2 As Boolean
        ' One text record per box: its index, the six bounds, fixed trailing fields and a wall_
        ' name.
        Dim layerName() As String


        ' ----- Initialize Statements -----
        Dim lineDelim() As Char = {" "c}
        Dim newLineDelim(0) As String
        ' Lines are split only on CR LF pairs, so a file with bare LF endings arrives as a single
        ' line.
        newLineDelim(0) = Chr(13) & Chr(10)
        Dim linesArray() As String = My.Computer.FileSystem.ReadAllText(file).Split(newLineDelim, StringSplitOptions.None)


        ' Point arrays get one slot per file line plus one, and m advances at most once per line.
        B = linesArray.Length
        ReDim Xarray(B)
        ReDim Yarray(B)
        ReDim Dcode(B)
        ReDim width(B)
        For c = 1 To B
            Xarray(c) = 0
            Yarray(c) = 0
        Next
        ' Both axes start at zero so that a first coordinate line giving only one axis still has a
        ' value for the other.
        dY = "0.0"
        dX = "0.0"
        m = 0
        n = 0
        ' TMP_Z is the bottom and TMP_Z_min the top of every box, so all traces share one thin
        ' slab starting at zero before unit conversion.
        TMP_Z = 0.0
        TMP_Z_min = 0.0005


        ' ---- Process the file line by line ----
        For i = 0 To B - 1

            ' ---- Get the GCode ----
            ' Skip blank lines
            If Not ("*" = linesArray(i) Or "%" = linesArray(i) Or "" = linesArray(i)) _
                AndAlso "G04" <> linesArray(i).Substring(0, 3) AndAlso "M02" <> linesArray(i).Substring(0, 3) Then

                ' Check for units definition
                If "MOI" = linesArray(i).Substring(1, 3) Then
                    ' Substring(1, 3) skips the leading % of a parameter line such as %MOIN*%; if
                    ' several MO lines appear, the last one wins.
                    GerUnit = GerberUnit.Inches
                End If

                If "MOM" = linesArray(i).Substring(1, 3) Then
                    GerUnit = GerberUnit.Millimeters
                End If

                ' Check for format specification
                If "FS" = linesArray(i).Substring(1, 2) Then
                    ' In a line like %FSLAX24Y24*%, character 3 is the zero-omission flag and
                    ' character 4 the absolute/incremental flag.
                    ln1 = ("L" = linesArray(i).Substring(3, 1))
                    ln2 = ("A" = linesArray(i).Substring(4, 1))
                    ' Substring1 and Substring2 are the X and Y blocks, such as X24, whose third
                    ' character is the number of decimal digits.
                    Substring1 = linesArray(i).Substring(5, 3)
                    Substring2 = linesArray(i).Substring(8, 3)
                    ' With X24 this gives Xmult = 10^4 = 10000.
                    Xmult = 10 ^ (CDbl(Substring1.Substring(2, 1)))
                    Ymult = 10 ^ (CDbl(Substring2.Substring(2, 1)))
                End If

                ' Assign Gerber's DCodes. These declare apertures (width for line segments as well as default for pads)
                ' NOTE: See documentation at for explanation:  http://www.ucamco.com/files/downloads/file509.pdf
                '       In our case, apertures can only be:
                '          Circle         for Interconnects and Round Vias
                '          Rectangle      for rectangular SMDs
                '          Obround        for FR-4 contours
                If linesArray(i).Substring(0, 3) = "G54" Then
                    ' C1 remembers where this aperture block starts, n counts selections seen, and
                    ' gm holds the D code, e.g. D10 from G54D10*.
                    C1 = i
                    n = n + 1
                    gm = linesArray(i).Substring(3, 3)
                    ' Scan the file from its second line for the AD definition of this D code;
                    ' each matching circle definition is read, so a later duplicate overrides the
                    ' width.
                    For j = 1 To B - 1
                        If Not ("%" = linesArray(j) Or "*" = linesArray(j) Or "" = linesArray(j)) _
                            AndAlso "AD" = linesArray(j).Substring(1, 2) AndAlso linesArray(j).Substring(3, 3) = gm Then
                            ' Positions of the shape letter and separators; C marks a circle, O an
                            ' obround and V is tested too, X separates the obround's sizes and *
                            ' ends the definition.
                            Dim iC As Integer = linesArray(j).IndexOf("C")
                            Dim iO As Integer = linesArray(j).IndexOf("O")
                            Dim iV As Integer = linesArray(j).IndexOf("V")
                            Dim iX As Integer = linesArray(j).IndexOf("X")
                            Dim iI As Integer = linesArray(j).IndexOf("*")

                            If iC >= 0 Then
                                ' The diameter is the run of digits and dots right after the
                                ' comma, so %ADD10C,0.0100*% gives 0.0100.
                                Dim [iS] As Integer = linesArray(j).IndexOf(",") + 1
                                Dim st As String = ""
                                While (IsNumeric(linesArray(j).Substring([iS], 1)) Or linesArray(j).Substring([iS], 1) = ".")
                                    st = st & linesArray(j).Substring([iS], 1)
                                    [iS] = [iS] + 1
                                End While
                                wi = CSng(st)
                            End If
                            ' Obround and V apertures jump to NextLine, so their G54 block
                            ' collects no coordinates and makes no geometry.
                            If iO >= 0 Then
                                Dim h As Single = CSng(linesArray(j).Substring(iO + 2, iX - iO - 2)) 'Obround
                                Dim w As Single = CSng(linesArray(j).Substring(iX + 1, iI - iX - 1))
                                GoTo NextLine
                            ElseIf iV >= 0 Then
                                GoTo NextLine
                            End If
                        End If
                    Next
                    ' Collect this block's coordinate lines up to the next G54; each non-blank
                    ' line takes the next slot m and carries the current width.
                    For k = C1 + 1 To B - 1
                        If Not ("*" = linesArray(k) Or "%" = linesArray(k) Or "" = linesArray(k)) Then
                            If linesArray(k).Substring(0, 3) = "G54" Then Exit For
                            Dim x1 As Integer = linesArray(k).IndexOf("X")
                            Dim y1 As Integer = linesArray(k).IndexOf("Y")
                            Dim i1 As Integer = linesArray(k).IndexOf("*")
                            Dim d1 As Integer = linesArray(k).IndexOf("D")
                            Dim i01 As Integer = linesArray(k).IndexOf("I")
                            Dim j01 As Integer = linesArray(k).IndexOf("J")

                            ' Six cases by which of X, Y and D are present. With both axes
                            ' present, both are read; with one axis, the other keeps its last
                            ' value in dX or dY.
                            If (x1 >= 0 And y1 >= 0 And d1 = -1) Then
                                dX = linesArray(k).Substring(x1 + 1, y1 - x1 - 1)
                                If i01 = -1 And j01 = -1 Then
                                    dY = linesArray(k).Substring(y1 + 1, i1 - y1 - 1)
                                ElseIf j01 = -1 And i01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                ElseIf i01 = -1 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, j01 - y1 - 1)
                                ElseIf i01 >= 0 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                End If
                                Xarray(m) = CDbl(dX) / Xmult
                                Yarray(m) = CDbl(dY) / Ymult
                            End If
                            If (x1 >= 0 And y1 >= 0 And d1 > 0) Then
                                ' For X500Y200D01*, dX is the text between X and Y (500) and dY
                                ' the text between Y and D (200).
                                dX = linesArray(k).Substring(x1 + 1, y1 - x1 - 1)
                                If i01 = -1 And j01 = -1 Then
                                    dY = linesArray(k).Substring(y1 + 1, d1 - y1 - 1)
                                ElseIf j01 = -1 And i01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                ElseIf i01 = -1 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, j01 - y1 - 1)
                                ElseIf i01 >= 0 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                End If
                                Xarray(m) = CDbl(dX) / Xmult
                                Yarray(m) = CDbl(dY) / Ymult
                                ' The D code is the single character before *, so D01 records 1
                                ' and D02 records 2; the one-character string converts implicitly
                                ' to Integer.
                                Dcode(m) = linesArray(k).Substring(i1 - 1, 1)
                            End If
                            If (x1 >= 0 And y1 = -1 And d1 = -1) Then
                                If i01 = -1 And j01 = -1 Then
                                    dX = linesArray(k).Substring(x1 + 1, i1 - x1 - 1)
                                ElseIf i01 >= 0 And j01 = -1 Then
                                    dX = linesArray(k).Substring(x1 + 1, i01 - x1 - 1)
                                ElseIf i01 = -1 And j01 >= 0 Then
                                    dX = linesArray(k).Substring(x1 + 1, j01 - x1 - 1)
                                ElseIf i01 >= 0 And j01 >= 0 Then
                                    dX = linesArray(k).Substring(x1 + 1, i01 - x1 - 1)
                                End If
                                Xarray(m) = CDbl(dX) / Xmult
                                Yarray(m) = CDbl(dY) / Ymult
                            End If
                            ' An X-only line leaves dY unchanged, so X1000D01* after X500Y200D02*
                            ' yields point (1000, 200) before dividing by the multipliers.
                            If (x1 >= 0 And y1 = -1 And d1 > 0) Then
                                If i01 = -1 And j01 = -1 Then
                                    dX = linesArray(k).Substring(x1 + 1, d1 - x1 - 1)
                                ElseIf i01 >= 0 And j01 = -1 Then
                                    dX = linesArray(k).Substring(x1 + 1, i01 - x1 - 1)
                                ElseIf i01 = -1 And j01 >= 0 Then
                                    dX = linesArray(k).Substring(x1 + 1, j01 - x1 - 1)
                                ElseIf i01 >= 0 And j01 >= 0 Then
                                    dX = linesArray(k).Substring(x1 + 1, i01 - x1 - 1)
                                End If
                                Xarray(m) = CDbl(dX) / Xmult
                                Yarray(m) = CDbl(dY) / Ymult
                                Dcode(m) = linesArray(k).Substring(i1 - 1, 1)
                            End If
                            ' Y-only lines mirror the X-only cases and reuse the last X.
                            If (y1 >= 0 And x1 = -1 And d1 = -1) Then
                                If i01 = -1 And j01 = -1 Then
                                    dY = linesArray(k).Substring(y1 + 1, i1 - y1 - 1)
                                ElseIf i01 >= 0 And j01 = -1 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                ElseIf i01 = -1 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, j01 - y1 - 1)
                                ElseIf i01 >= 0 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                End If
                                Yarray(m) = CDbl(dY) / Ymult
                                Xarray(m) = CDbl(dX) / Xmult
                            End If
                            If (y1 >= 0 And x1 = -1 And d1 > 0) Then
                                If i01 = -1 And j01 = -1 Then
                                    dY = linesArray(k).Substring(y1 + 1, d1 - y1 - 1)
                                ElseIf i01 >= 0 And j01 = -1 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                ElseIf i01 = -1 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, j01 - y1 - 1)
                                ElseIf i01 >= 0 And j01 >= 0 Then
                                    dY = linesArray(k).Substring(y1 + 1, i01 - y1 - 1)
                                End If
                                Yarray(m) = CDbl(dY) / Ymult
                                Xarray(m) = CDbl(dX) / Xmult
                                Dcode(m) = linesArray(k).Substring(i1 - 1, 1)

                            End If
                            ' Width belongs to the point; the second pass uses the start point's
                            ' width for each segment.
                            width(m) = wi ' Aperture width of the current segment
                            ' m advances for every non-blank line in the block, including lines
                            ' with no coordinates, whose slots keep their zero values.
                            m = m + 1

                        End If
                    Next
                End If
            End If
' Target of the GoTo in the obround and V cases; processing continues with the next outer line.
NextLine:
        Next
        ' Bounds are indexed from 1 by C2, the count of boxes made in the loop below.
        ReDim X_min(m)
        ReDim Y_min(m)
        ReDim X_max(m + 1)
        ReDim Y_max(m + 1)
        ReDim Z_min(m + 1)
        ReDim Z_max(m + 1)
        ReDim layerName(m)
        C2 = 0
        ' Each h pairs point h-1 (start) with point h (end), and a D code of 1 at the end marks a
        ' drawn segment. Diagonal segments match neither branch below and produce no box.
        For h As Integer = 1 To m
            If Dcode(h) = 1 Then
                If Xarray(h - 1) = Xarray(h) Then
                    'Line segments vertical
                    C2 = C2 + 1
                    layerName(C2) = ""
                    ' A vertical trace is widened by half the width on each side in X; e.g. (1.0,
                    ' 0.5) to (1.0, 2.0) with width 0.01 gives X 0.995 to 1.005, Y 0.5 to 2.0, Z 0
                    ' to 0.0005.
                    X_min(C2) = Xarray(h - 1) - (width(h - 1) / 2)
                    Y_min(C2) = Yarray(h - 1)
                    Z_min(C2) = TMP_Z
                    X_max(C2) = Xarray(h) + (width(h - 1) / 2)
                    Y_max(C2) = Yarray(h)
                    Z_max(C2) = TMP_Z_min
                    'Test to check order of min and max value:
                    If X_min(C2) > X_max(C2) Then
                        ' These swaps keep each min at or below its max whatever the drawing
                        ' direction; a trace drawn downward would otherwise give Y_min above
                        ' Y_max.
                        TMP_X_Max = X_max(C2)
                        X_max(C2) = X_min(C2)
                        X_min(C2) = TMP_X_Max
                    End If
                    If Y_min(C2) > Y_max(C2) Then
                        TMP_Y_Max = Y_max(C2)
                        Y_max(C2) = Y_min(C2)
                        Y_min(C2) = TMP_Y_Max
                    End If
                    If Z_min(C2) > Z_max(C2) Then
                        TMP_Z_Max = Z_max(C2)
                        Z_max(C2) = Z_min(C2)
                        Z_min(C2) = TMP_Z_Max
                    End If
                    'Write the layer
                    layerName(C2) = C2 & "   " & X_min(C2) & "   " & Y_min(C2) & "   " & Z_min(C2) & "   "
                    ' The record repeats the ordered bounds and ends with fixed fields and a name
                    ' built from the box index.
                    layerName(C2) = layerName(C2) & X_max(C2) & "   " & Y_max(C2) & "   " & Z_max(C2) & "   " & "3     1 "
                    layerName(C2) = layerName(C2) & "0.00000000e+00   0    1       0.00000000e+00   0    0    0   wall_" & C2

                ElseIf Yarray(h - 1) = Yarray(h) Then
                    'Line segments horizontal
                    C2 = C2 + 1
                    layerName(C2) = ""
                    ' For a horizontal trace, X keeps the end points and Y gets the half-width on
                    ' each side.
                    X_min(C2) = Xarray(h - 1)
                    Y_min(C2) = Yarray(h - 1) - (width(h - 1) / 2)
                    Z_min(C2) = TMP_Z
                    X_max(C2) = Xarray(h)
                    Y_max(C2) = Yarray(h) + (width(h - 1) / 2)
                    Z_max(C2) = TMP_Z_min
                    'Test to check order of min and max value:
                    If X_min(C2) > X_max(C2) Then
                        TMP_X_Max = X_max(C2)
                        X_max(C2) = X_min(C2)
                        X_min(C2) = TMP_X_Max
                    End If
                    If Y_min(C2) > Y_max(C2) Then
                        TMP_Y_Max = Y_max(C2)
                        Y_max(C2) = Y_min(C2)
                        Y_min(C2) = TMP_Y_Max
                    End If
                    If Z_min(C2) > Z_max(C2) Then
                        TMP_Z_Max = Z_max(C2)
                        Z_max(C2) = Z_min(C2)
                        Z_min(C2) = TMP_Z_Max
                    End If
                    'Write the layer
                    layerName(C2) = C2 & "   " & X_min(C2) & "   " & Y_min(C2) & "   " & Z_min(C2) & "   "
                    layerName(C2) = layerName(C2) & X_max(C2) & "   " & Y_max(C2) & "   " & Z_max(C2) & "   " & "3     1 "
                    layerName(C2) = layerName(C2) & "0.00000000e+00   0    1       0.00000000e+00   0    0    0   wall_" & C2
                End If
            End If
            ' This test runs separately from the D01 test, on point h-1, so every collected point
            ' from 0 to m-1 is examined. A match becomes a square with side equal to its width,
            ' centred on the point.
            If Dcode(h - 1) = 333 Then
                C2 = C2 + 1
                layerName(C2) = ""
                X_min(C2) = Xarray(h - 1) - (width(h - 1) / 2)
                Y_min(C2) = Yarray(h - 1) - (width(h - 1) / 2)
                Z_min(C2) = TMP_Z
                X_max(C2) = Xarray(h - 1) + (width(h - 1) / 2)
                Y_max(C2) = Yarray(h - 1) + (width(h - 1) / 2)
                Z_max(C2) = TMP_Z_min
                layerName(C2) = C2 & "   " & X_min(C2) & "   " & Y_min(C2) & "   " & Z_min(C2) & "   "
                layerName(C2) = layerName(C2) & X_max(C2) & "   " & Y_max(C2) & "   " & Z_max(C2) & "   " & "3     1 "
                layerName(C2) = layerName(C2) & "0.00000000e+00   0    1       0.00000000e+00   0    0    0   wall_" & C2
            End If
        Next

        'Fix length dimensions:
        Dim ConvMult As Double = 1
        ' A model multiplier within 0.0009 to 0.0011 counts as already millimetres, and one within
        ' 0.0253 to 0.0255 as already inches. Only otherwise is ConvMult set to the file unit's
        ' multiplier, compared on the same scale as the model's ConversionMult.
        Dim DoConv As Boolean = False
        Select Case GerUnit
            Case GerberUnit.Unknown
            Case GerberUnit.Millimeters
                If GlbModelE.EMod.LengthUnit.ConversionMult > 0.0011 OrElse GlbModelE.EMod.LengthUnit.ConversionMult < 0.0009 Then
                    'convert to Millimeter
                    ConvMult = 0.001
                    DoConv = True
                End If
            Case GerberUnit.Inches
                If GlbModelE.EMod.LengthUnit.ConversionMult > 0.0255 OrElse GlbModelE.EMod.LengthUnit.ConversionMult < 0.0253 Then
                    'convert to inches
                    ConvMult = 0.0254
                    DoConv = True
                End If
        End Select
        If DoConv Then
            For h As Integer = 1 To C2
                ' Every bound, including Z, is passed with the file unit's multiplier as source
                ' and the model's as target, so the slab thickness also follows the model unit.
                GlbDefinition.User.Convert_Value_From_Unit_AtoB(X_min(h), 0, ConvMult, 0, GlbModelE.EMod.LengthUnit.ConversionMult)
                GlbDefinition.User.Convert_Value_From_Unit_AtoB(X_max(h), 0, ConvMult, 0, GlbModelE.EMod.LengthUnit.ConversionMult)
                GlbDefinition.User.Convert_Value_From_Unit_AtoB(Y_min(h), 0, ConvMult, 0, GlbModelE.EMod.LengthUnit.ConversionMult)
                GlbDefinition.User.Convert_Value_From_Unit_AtoB(Y_max(h), 0, ConvMult, 0, GlbModelE.EMod.LengthUnit.ConversionMult)
                GlbDefinition.User.Convert_Value_From_Unit_AtoB(Z_min(h), 0, ConvMult, 0, GlbModelE.EMod.LengthUnit.ConversionMult)
                GlbDefinition.User.Convert_Value_From_Unit_AtoB(Z_max(h), 0, ConvMult, 0, GlbModelE.EMod.LengthUnit.ConversionMult)
            Next
        End If
        'Create the Solid
        Dim sol As New Solid_Imported
        ' The solid is named after the file and created with the Aluminum setting; each block
        ' below receives that name.
        Dim solutionName As String = GlbDefinition.User.getNameFromFileName(file)
        ' incMultiFuncLevel and decMultiFuncLevel are paired around solid and block creation.
        GlbDefinition.User.incMultiFuncLevel()
        sol.Create_solid_helper(solutionName, "Global", "Aluminum", "Default", "", "Model", "True", "False", "0", "0", "0", _
                                "True", "0", file, False)

        'Create the blocks
        For h As Integer = 1 To C2
            Dim bloc As New Block
            ' Each block receives the total count C2 along with its own bounds.
            bloc.create_block(solutionName, C2, X_min(h), Y_min(h), Z_min(h), X_max(h), Y_max(h), Z_max(h), _
                              "False", "Global", "", _
                              "0", "0", True)
        Next
        GlbDefinition.User.decMultiFuncLevel()
        ' Redraw once after all blocks exist, then confirm to the user.
        GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        MsgBox("Gerber File imported.")

    End Sub

    ''' <summary>
    ''' Prompts for a text export and reads its lines in three passes: units and grid, then layer
    ''' stack and padstack widths, then nets. A net's BOUNDARY point lists become one user-defined
    ''' solid on the boundary's layer, and VIA entries become square cuboids spanning two layers.
    ''' The "PCB" assembly and its VIA part are created before the dialog opens, so they exist even
    ''' if it is cancelled.
    ''' </summary>
    Sub ODBImport()
        Dim fileFilter As String = "Import File (*.txt)|*.txt"
        ' File coordinates are grid steps, and dividing by MULT gives file units; e.g. 2540 with
        ' GRID 1000 is 2.54.
        Dim MULT As Integer ' Grid resolution of the coordinates
        ' File-to-model length factor; it stays 1 when no UNITS line is found.
        Dim conversion As Single = 1.0
        Dim after_net As String = ""
        MDI3D.OpenFileDialog1.Filter = fileFilter + "|All Files (*.*)|*.*"
        Dim pcb_assembly_missing As Boolean = True
        Dim pcb_assembly As New Assembly
        Dim thick As New List(Of Single)

        ' Reuse an existing assembly named PCB, taking the first match.
        For Each temp_ass As Assembly In GlbModelE.EMod.Assemblies
            If temp_ass.Name = "PCB" Then
                pcb_assembly_missing = False
                pcb_assembly = temp_ass
                Exit For
            End If
        Next

        ' A new assembly also gets a VIA part, which the via cuboids name as their part.
        If (pcb_assembly_missing) Then
            pcb_assembly.create_assembly("PCB", "")
            Dim t As New PaRtE
            t.create_part("VIA", "PCB", Color.DarkRed.Name)
        End If

        Dim delimiter() As Char = " "
        ' Nothing is read if the dialog is cancelled.
        If MDI3D.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Accumulates the current net's wire paths as [x y] groups, each path ended by !; the
            ' string is consumed and cleared at ENDSTR.
            Dim each_this_unit As String = ""

            '******   READ IN THE DATA *******'
            Dim lines() As String = IO.File.ReadAllLines(MDI3D.OpenFileDialog1.FileName)

            '*****   GET THE IMPORTANT INFO   *****'
            ' Get the units and grid from the file
            For Each line As String In lines
                ' The file unit's factor is divided by the model multiplier, so INCH with a
                ' millimetre model (multiplier 0.001) gives 0.0254 / 0.001 = 25.4.
                If line.StartsWith("UNITS") Then
                    Dim temp As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    Select Case temp(1).ToUpper
                        Case "INCH" : conversion = 0.0254
                        Case "MM" : conversion = 0.001
                    End Select
                    conversion = conversion / GlbModelE.EMod.LengthUnit.ConversionMult
                ElseIf line.StartsWith("GRID") Then
                    Dim temp As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    ' GRID's second token converts implicitly to Integer and must be nonzero,
                    ' since every coordinate is divided by it.
                    MULT = temp(1)
                ElseIf line.StartsWith("E_UNITS") Then
                    ' The header scan stops at E_UNITS, and later lines are not checked for UNITS
                    ' or GRID.
                    Exit For
                End If
            Next

            Dim bool_layers As Boolean = False
            Dim bool_padstack As Boolean = False
            Dim padstack_shape_num As Integer = 0
            ' For each layer's tokens, index 1 is the name, 3 the thickness and 4 a value passed
            ' to the wire solid. Layer_cumu_thick holds, per layer, the summed thickness of all
            ' earlier layers in model units.
            Dim layers_list As New List(Of String())
            Dim Layer_cumu_thick As New List(Of Single)
            Dim thick_tmp As Single = 0
            ' Read and store all the layers and padstack geometries

            For Each line As String In lines
                If line.StartsWith("B_LAYERS") Then
                    bool_layers = True
                ElseIf line.StartsWith("E_LAYERS") Then
                    bool_layers = False
                ElseIf bool_layers Then
                    Dim chopped_line() As String = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    ' The running total is stored before adding this layer, giving its base
                    ' height; e.g. thicknesses 0.035 and 1.6 store 0 and 0.035.
                    Layer_cumu_thick.Add(thick_tmp)
                    thick_tmp += CDbl(chopped_line(3)) * conversion
                    layers_list.Add(chopped_line)
                ElseIf line.StartsWith("B_PADSTACKS") Then
                    bool_padstack = True
                ElseIf line.StartsWith("E_PADSTACKS") Then
                    ' Everything after E_PADSTACKS is left for the net pass.
                    Exit For
                ElseIf padstack_shape_num = 0 Then
                    ' If not currently processing padstack geometry, determine if time to start
                    If bool_padstack Then
                        ' Outside a geometry block, a line whose first token is numeric starts a
                        ' padstack and switches to geometry reading.
                        Dim temp1 As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                        If temp1.Length > 0 Then
                            If IsNumeric(temp1(0)) Then
                                padstack_shape_num = CInt(temp1(0))
                            End If
                        End If
                    End If
                ElseIf line.StartsWith("E_PADSTACK_GEOM") Then
                    ' Stop processing geometry
                    padstack_shape_num = 0
                ElseIf line.StartsWith("B_PADSTACK_GEOM") Then
                    ' skip
                Else
                    ' In padstack geometry. Check if it's the shape of interest
                    Dim temp1 As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    ' Geometry lines whose first token is 1 add their fifth token as a width. Via
                    ' numbers index this list from 1, so via number 1 uses the first width stored.
                    If temp1(0) = 1 Then
                        ' store the width
                        thick.Add(CSng(temp1(4)))
                    End If
                End If
            Next

            ' Read and store all the net information
            Dim length_num As Integer = 0
            ' State for the net pass: length_num is 1 while a BOUNDARY's points are read, and
            ' via_flag is 1 from a VIA line until its ENDEL.
            Dim i_via As Integer = 0
            Dim via_flag As Integer = 0
            Dim c As New List(Of Point_XY) ' keeps track of the points for each net
            Dim num_chosen As Integer ' layer of the current boundary
            Dim X_loc As Single ' via location
            Dim Y_loc As Single ' via location
            Dim layer_upp As Integer ' via upper layer
            Dim layer_low As Integer ' via lower layer
            Dim via_num As Integer ' via diameter number
            ' i_length counts finished boundaries within a net and is reset by each NET line.
            Dim i_length As Integer

            For Each line As String In lines
                ' The net name is the second space-separated token, and the net's wire solid is
                ' created under it.
                If line.StartsWith("NET") Then
                    Dim diff_line() As String = line.Split(" ")
                    after_net = diff_line(1)
                    i_length = 1
                ElseIf line.StartsWith("ENDEL") AndAlso (length_num = 1 OrElse via_flag = 1) Then
                    ' ENDEL closes whichever element is open, with the boundary case tested first.
                    If length_num = 1 Then 'do wires
                        Dim net_points As List(Of Point_XY) = c
                        Dim points_string As String = ""
                        For Each point As Point_XY In net_points
                            ' Points are scaled to model units here; e.g. (1, 2) and (3, 2) with
                            ' factor 1 give [1 2][3 2]!.
                            points_string = points_string & "[" & (point.X * conversion) & " " & (point.Y * conversion) & "]"
                        Next
                        each_this_unit = each_this_unit & points_string & "!"
                        i_length += 1
                        ' Clearing the list readies it for the net's next boundary.
                        c.Clear()
                        length_num = 0
                    ElseIf via_flag = 1 Then
                        '*****   MAKING VIAS   *****'
                        via_flag = 0
                        Dim i_thickness As New Cuboid
                        ' The name joins the via count and both layer indices, e.g. Via3_02.
                        Dim eachVia As String = "Via" & i_via & "_" & layer_upp & layer_low
                        Dim Via_radius As Single
                        Via_radius = 0.0
                        ' Half the side of a square whose area equals a circle of diameter
                        ' thick(via_num - 1). E.g. 0.4 gives sqrt(pi * 0.16 / 4) = 0.3545, so a
                        ' half-width of 0.1772 in file units, scaled with the location below.
                        Via_radius = (Math.Sqrt(((Math.PI * (thick(via_num - 1) ^ 2)) / 4)) / 2)
                        ' Z runs between the base heights of the upper and lower layers, which are
                        ' already in model units.
                        With i_thickness
                            .create_cuboid(eachVia, "Global", "UserVIA" & via_num, 0, ((X_loc - Via_radius) * conversion), _
                                          ((X_loc + Via_radius) * conversion), ((Y_loc - Via_radius) * conversion), _
                                           ((Y_loc + Via_radius) * conversion), Layer_cumu_thick(layer_upp), _
                                          Layer_cumu_thick(layer_low), False, True, "", "PCB", "VIA", "", "True", _
                                           False, 0, 0)
                        End With
                    End If
                ElseIf line.StartsWith("BOUNDARY") Then
                    ' The second token is the 1-based layer number, stored 0-based in num_chosen,
                    ' which the next ENDSTR also uses.
                    length_num = 1
                    Dim j As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    num_chosen = CInt(j(1) - 1)
                    Dim bnew As Boolean = True
                    ' A part named after the layer is created in PCB only if none with that name
                    ' exists yet.
                    For Each part1 As PaRtE In pcb_assembly.PaRts
                        If part1.Name = layers_list(num_chosen)(1) Then
                            bnew = False
                            Exit For
                        End If
                    Next
                    If bnew Then

                        Dim objPart As New PaRtE
                        objPart.create_part(layers_list(num_chosen)(1), "PCB", Color.Gold.Name)
                    End If


                ElseIf line.StartsWith("VIA") Then
                    ' Token 1 is the upper and token 2 the lower layer, both made 0-based; token 4
                    ' is the 1-based index into the padstack widths.
                    via_flag = 1
                    Dim j As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    layer_upp = CInt(j(1) - 1) ' layer numbers start at one
                    layer_low = CInt(j(2) - 1)
                    via_num = CInt(j(4))
                    i_via = i_via + 1
                ElseIf line.StartsWith("ENDSTR") AndAlso each_this_unit <> "" Then
                    'create buss bar or wire geometry here
                    Dim f As New Solid_UserDefined
                    ' One solid per net, built from every path gathered since the last ENDSTR. It
                    ' uses the layer of the latest BOUNDARY, that layer's base height and its
                    ' thickness scaled to model units; 0.0001 is divided by the model multiplier
                    ' to express it in model units.
                    f.create_parameters(after_net, "Global", layers_list(num_chosen)(4), "0", "0", _
                                        Layer_cumu_thick(num_chosen), "False", "False", "PCB", layers_list(num_chosen)(1), _
                                        "True", "Gold", "True", (0.0001 / GlbModelE.EMod.LengthUnit.ConversionMult), "Z_Axis", _
                                        (CDbl(layers_list(num_chosen)(3)) * conversion), each_this_unit, "1", "False")
                    ' set_userdef_blocks runs inside the same paired level calls used by the
                    ' Gerber import.
                    GlbDefinition.User.incMultiFuncLevel()
                    f.set_userdef_blocks()
                    GlbDefinition.User.decMultiFuncLevel()
                    ' Reset so that an ENDSTR with no new boundaries creates nothing.
                    each_this_unit = ""
                ElseIf length_num = 1 Then
                    ' Point lines inside a boundary hold two grid coordinates divided by MULT;
                    ' scaling by conversion waits until ENDEL.
                    Dim j As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    Dim pointXY As New Point_XY
                    pointXY.X = CDbl(j(0)) / MULT
                    pointXY.Y = CDbl(j(1)) / MULT
                    c.Add(pointXY)
                ElseIf via_flag = 1 Then
                    ' The point line after VIA sets the via centre, and the last such line before
                    ' ENDEL wins.
                    Dim j As String() = line.Split(delimiter, StringSplitOptions.RemoveEmptyEntries)
                    Dim pointXY As New Point_XY
                    X_loc = CDbl(j(0)) / MULT
                    Y_loc = CDbl(j(1)) / MULT

                End If
            Next

            ' One redraw after all nets and vias are created.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End If

    End Sub

End Module
