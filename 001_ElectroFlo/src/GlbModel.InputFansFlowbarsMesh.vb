' Writes four sections of a plain-text input deck to file number 2, so that file must be open
' before any of these methods runs, and the sections appear in the order the methods are called.
' Input_Fans covers fan geometry and fan curves, Input_Flowbars covers flow-bar segments,
' Input_ADFlo_Feed covers a single inlet/outlet pair, and Input_Mesh covers cell sizes. Each
' table-writing section first prints a bracketed tag and a count, then column headers and one row
' per item only when that count is positive. Lengths go through UnitChange, with box bounds also
' passed to RoundAndChangeUnit, before being printed.
Imports System.Math

Partial Module GlbModel

    Partial Class Model

#Region "  Input__  "
        ''' <summary>
        ''' Makes two passes over the fans: the first only counts qualifying fans so the count can
        ''' be printed before the table, and the second writes one geometry row plus a Q-dP
        ''' sub-table for each qualifying fan.
        ''' </summary>
        Private Sub Input_Fans()
            ' CL/CR hold the X bounds, i/j the Y bounds and k/m the Z bounds, in the column order
            ' of the header written below. X, Y and Z hold the circle centre and R its radius. The
            ' centre and radius are set to zero for a rectangular fan.
            Dim i, j, k, m, CL, CR, X, Y, Z, R As Double

            PrintLine(2, "---------------------------------------------------------------")
            PrintLine(2, "<< Fan Parameters >>")
            PrintLine(2, "[IFanMX]")
            ' A fan counts when it is included and either has a nonzero PlaneSW or, with PlaneSW =
            ' 0, its block's solid is also included.
            Dim i_IFanMX As Integer = 0
            With CMod
                For Each dic As BCFan.Fan In .BCFans.Values
                    If dic.Include Then
                        If dic.PlaneSW = 0 Then
                            If dic.Blk.Solid.Include Then
                                i_IFanMX += 1
                            End If
                        Else
                            i_IFanMX += 1
                        End If
                    End If
                Next
            End With
            PrintLine(2, i_IFanMX)
            ' With a count of zero, only the number 0 is written and the table headers are
            ' skipped.
            If i_IFanMX > 0 Then
                PrintLine(2)
                PrintLine(2, "    X1FanL          X1FanR          X2FanL          X2FanR          X3FanL          X3FanR         Cir_OrgX        Cir_Orgy        Cir_Orgz        Rad_Fan      CS   Dir  NPt")
                PrintLine(2, "--------------  --------------  --------------  --------------  --------------  --------------  --------------  --------------  --------------  --------------  ---  ---  ---")
                ' CS, Dir and NPT are declared outside the loop, so Dir keeps the previous fan's
                ' code if a Direction matches none of the six cases below. CS and NPT are
                ' reassigned for every written fan.
                Dim CS As Byte = 1 '1 For Rectangular, 2 for Circular
                Dim Dir As Short = 3
                Dim NPT As Integer = 0
                Dim [set] As BCFan.Fan

                For Each [set] In BCFans.Values
                    If [set].Include Then
                        ' OrElse short-circuits, so Blk is not read when PlaneSW is 1.
                        If [set].PlaneSW = (1) OrElse [set].Blk.Solid.Include Then
                            ' Direction becomes a signed axis code: magnitude 1, 2 or 3 picks X, Y
                            ' or Z, and the sign tells negative from positive. For example, Yneg
                            ' gives -2 and Zpos gives 3.
                            Select Case [set].Direction
                                Case GlbGeom.PlnDirEnum.Xneg
                                    Dir = -1
                                Case GlbGeom.PlnDirEnum.Yneg
                                    Dir = -2
                                Case GlbGeom.PlnDirEnum.Zneg
                                    Dir = -3
                                Case GlbGeom.PlnDirEnum.Xpos
                                    Dir = 1
                                Case GlbGeom.PlnDirEnum.Ypos
                                    Dir = 2
                                Case GlbGeom.PlnDirEnum.Zpos
                                    Dir = 3
                            End Select
                            ' NPT tells the reader how many Dp/Q rows follow this fan's geometry
                            ' row.
                            NPT = [set].lstQDps.Count
                            If [set].blnCircular Then
                                CS = 2
                                R = [set].Radius
                                ' With PlaneSW = 1 the fan carries its own placement.
                                ' Width1/Width2 bound the normal axis, and Coff1/Coff2 are the
                                ' circle centre on the other two axes in X,Y,Z order. Those two
                                ' axes are bounded at centre ± R: an X-facing fan with Coff1 = 2,
                                ' Coff2 = 3 and R = 0.5 gets Y 1.5..2.5 and Z 2.5..3.5.
                                If [set].PlaneSW = 1 Then
                                    Select Case [set].Direction
                                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                            CL = [set].Width1
                                            CR = [set].Width2
                                            Y = [set].Coff1
                                            Z = [set].Coff2
                                            i = Y - R
                                            j = Y + R
                                            k = Z - R
                                            m = Z + R
                                            ' The centre on the normal axis is placed on one face
                                            ' of the slab: the upper bound for a negative
                                            ' direction and the lower bound for a positive one.
                                            If [set].Direction = GlbGeom.PlnDirEnum.Xneg Then X = CR Else X = CL
                                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                            i = [set].Width1
                                            j = [set].Width2
                                            X = [set].Coff1
                                            Z = [set].Coff2
                                            CL = X - R
                                            CR = X + R
                                            k = Z - R
                                            m = Z + R
                                            If [set].Direction = GlbGeom.PlnDirEnum.Yneg Then Y = j Else Y = i
                                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                            k = [set].Width1
                                            m = [set].Width2
                                            X = [set].Coff1
                                            Y = [set].Coff2
                                            CL = X - R
                                            CR = X + R
                                            i = Y - R
                                            j = Y + R
                                            If [set].Direction = GlbGeom.PlnDirEnum.Zneg Then Z = m Else Z = k
                                    End Select
                                Else
                                    ' For a block-based fan, Coff1/Coff2 are offsets from the
                                    ' middle of the block's cross-section. With block Y1 = 0, Y2 =
                                    ' 4 and Coff1 = 1, the centre Y is 1 + 2 = 3. The normal-axis
                                    ' bounds come straight from the block.
                                    With [set].Blk
                                        Select Case [set].Direction
                                            Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                                CL = .X1
                                                CR = .X2
                                                Y = [set].Coff1 + (.Y1 + .Y2) / 2
                                                Z = [set].Coff2 + (.Z1 + .Z2) / 2
                                                i = Y - R
                                                j = Y + R
                                                k = Z - R
                                                m = Z + R
                                                If [set].Direction = GlbGeom.PlnDirEnum.Xneg Then
                                                    X = CR
                                                Else
                                                    X = CL
                                                End If
                                            Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                                i = .Y1
                                                j = .Y2
                                                X = [set].Coff1 + (.X1 + .X2) / 2
                                                Z = [set].Coff2 + (.Z1 + .Z2) / 2
                                                CL = X - R
                                                CR = X + R
                                                k = Z - R
                                                m = Z + R
                                                If [set].Direction = GlbGeom.PlnDirEnum.Yneg Then
                                                    Y = j
                                                Else
                                                    Y = i
                                                End If
                                            Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                                k = .Z1
                                                m = .Z2
                                                X = [set].Coff1 + (.X1 + .X2) / 2
                                                Y = [set].Coff2 + (.Y1 + .Y2) / 2
                                                CL = X - R
                                                CR = X + R
                                                i = Y - R
                                                j = Y + R
                                                If [set].Direction = GlbGeom.PlnDirEnum.Zneg Then
                                                    Z = m
                                                Else
                                                    Z = k
                                                End If
                                        End Select
                                    End With
                                End If
                            Else
                                ' A rectangular fan writes zero centre and radius. Its bounds come
                                ' from the fan's own box when PlaneSW is 1, otherwise from its
                                ' block.
                                CS = 1
                                X = 0 : Y = 0 : Z = 0 : R = 0
                                If [set].PlaneSW = 1 Then
                                    CL = [set].X1
                                    CR = [set].X2
                                    i = [set].Y1
                                    j = [set].Y2
                                    k = [set].Z1
                                    m = [set].Z2
                                Else
                                    With [set].Blk
                                        CL = .X1
                                        CR = .X2
                                        i = .Y1
                                        j = .Y2
                                        k = .Z1
                                        m = .Z2
                                    End With
                                End If
                            End If
                            ' Only the six bounds go through RoundAndChangeUnit, in
                            ' X1,Y1,Z1,X2,Y2,Z2 order. The centre and radius are only multiplied
                            ' by UnitChange on the next line.
                            Call RoundAndChangeUnit(CL, i, k, CR, j, m, UnitChange)
                            X *= UnitChange : Y *= UnitChange : Z *= UnitChange : R *= UnitChange
                            ' The column order here must match the header printed above: X bounds,
                            ' Y bounds, Z bounds, centre, radius, then CS, Dir and NPT.
                            PrintLine(2, CL, SPC(2), CR, SPC(2), i, SPC(2), j, SPC(2), k, SPC(2), m, SPC(2), X, SPC(2), Y, SPC(2), Z, SPC(2), R, SPC(2), CS, SPC(2), Dir, SPC(2), NPT)
                            PrintLine(2, SPC(7), "    Fan DP          Fan Q     ")
                            PrintLine(2, SPC(7), "--------------  --------------")
                            ' Each curve point is written as Dp then Q, indented seven spaces to
                            ' sit under the sub-header.
                            For Each Q_dP In [set].lstQDps
                                PrintLine(2, SPC(7), Q_dP.Dp, SPC(2), Q_dP.Q)
                            Next
                        End If
                    End If

                Next

            End If
        End Sub

        ''' <summary>
        ''' Every segment of every included flow bar becomes one boundary row. Rows are numbered
        ''' from 1 continuously across all flow bars, and the total segment count is written first
        ''' as the number of BCs.
        ''' </summary>
        Private Sub Input_Flowbars()
            'inputs fror PEFLO or adflo.

            Dim Direction As Short
            Dim SF As Double
            Dim Old_Blk As String
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Flowbars >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")
            ' Included bars are collected first so the segment total is known before any row is
            ' printed.
            Dim lstFBInc As New List(Of BCFlowBar.EFlowBar)
            Dim i_FBSegments As Integer = 0
            For Each FlowBar As BCFlowBar.EFlowBar In lstFlowBars
                If FlowBar.Include Then
                    lstFBInc.Add(FlowBar)
                    i_FBSegments += FlowBar.lstFBSegments.Count
                End If
            Next

            Dim i_BC As Integer = 0
            PrintLine(2, i_FBSegments)
            If i_FBSegments > 0 Then
                PrintLine(2, "DATA" & vbTab & "    XL       XR       YL       YR      ZL       ZR     radius    Dir    Type")
                PrintLine(2, "-----  -------   -------  -------  ------- -------  ------- -------   ------  -----")

                For Each FlowBar As BCFlowBar.EFlowBar In lstFBInc
                    For Each segment As BCFlowBar.EFlowBar.FBSegment In FlowBar.lstFBSegments
                        i_BC += 1
                        ' The last column is always written as the string -1.
                        Old_Blk = "-1"

                        ' Direction comes from the first axis, in X, Y, Z order, along which start
                        ' and end differ, negative when the start coordinate is larger. For
                        ' example, start (0,5,0) to end (0,1,0) gives -2. A segment whose start
                        ' equals its end falls through to the Z test and gets 3.
                        If segment.ptStart.X <> segment.ptEnd.X Then
                            If segment.ptStart.X > segment.ptEnd.X Then
                                Direction = -1
                            Else
                                Direction = 1
                            End If
                        ElseIf segment.ptStart.Y <> segment.ptEnd.Y Then
                            If segment.ptStart.Y > segment.ptEnd.Y Then
                                Direction = -2
                            Else
                                Direction = 2
                            End If
                        Else
                            If segment.ptStart.Z > segment.ptEnd.Z Then
                                Direction = -3
                            Else
                                Direction = 3
                            End If
                        End If
                        Dim XL, XR, YL, YR, ZL, ZR As Double
                        XL = segment.ptStart.X
                        XR = segment.ptEnd.X
                        YL = segment.ptStart.Y
                        YR = segment.ptEnd.Y
                        ZL = segment.ptStart.Z
                        ZR = segment.ptEnd.Z
                        Dim Height As Double
                        ' The radius column holds the radius of a circle with the cross-section's
                        ' area. An oval with area π·W·H/4 gives √(W·H/4), and a rectangle with
                        ' area W·H gives √(W·H/π). For W = 2 and H = 8, the oval gives 2 and the
                        ' rectangle about 2.257. Any other shape is treated like an oval.
                        Select Case segment.Shape
                            Case BCFlowBar.EFlowBar.FBTypeEnum.Oval
                                Height = Sqrt(segment.Width * segment.Height * 0.25)
                            Case BCFlowBar.EFlowBar.FBTypeEnum.Rectangular
                                Height = Sqrt(segment.Width * segment.Height / PI)
                            Case Else
                                Height = Sqrt(segment.Width * segment.Height * 0.25)
                        End Select
                        ' The radius is scaled here but never passed to RoundAndChangeUnit.
                        Height = Height * UnitChange
                        ' Direction was already fixed from the raw start and end points, so
                        ' whatever FixLeftRight does to these values does not change the written
                        ' direction.
                        Dim blnLeftRight As Boolean = User.FixLeftRight(XL, XR, YL, YR, ZL, ZR)
                        ' Here the bounds are passed in XL,XR,YL,YR,ZL,ZR order, unlike the fan
                        ' and feed calls.
                        RoundAndChangeUnit(XL, XR, YL, YR, ZL, ZR, UnitChange)
                        PrintLine(2, i_BC, SPC(2), XL, SPC(2), XR, SPC(2), YL, SPC(2), YR, SPC(2), ZL, SPC(2), ZR, SPC(2), Height, SPC(2), Direction, SPC(2), Old_Blk)
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes a count of 1 if any inlet/outlet entry is included, otherwise 0. When the count
        ''' is 1, one row is written from the entries stored under the keys Inlet and Outlet,
        ''' whichever entry was the included one.
        ''' </summary>
        Private Sub Input_ADFlo_Feed()
            Dim Old_Blk As String
            Dim inlet As BCInletOutlet.InletOutlet
            Dim outlet As BCInletOutlet.InletOutlet
            Dim i As Integer
            Dim D_plan As Byte
            Dim SF As Double
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< ADFlo Feed >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")
            i = 0
            ' The loop stops at the first included entry, since only a yes/no answer is needed.
            If CMod.BCInletOutlets.Count > 0 Then
                For Each dic As BCInletOutlet.InletOutlet In CMod.BCInletOutlets.Values
                    If dic.Include Then
                        i = 1
                        Exit For
                    End If
                Next
            End If
            PrintLine(2, i)
            If i > 0 Then
                PrintLine(2, "DATA" & vbTab & " Dir    XLin      XRin     YLin     YRin    ZLin     ZRin         XLout     XRout    YLout    YRout   ZLout    ZRout")
                PrintLine(2, "-----  ----   -------   -------  -------  ------- -------  -------      -------   -------  -------  ------- -------  -------")
                With CMod
                    inlet = .BCInletOutlets("Inlet")
                    outlet = .BCInletOutlets("Outlet")
                End With
                Old_Blk = "-1"
                i = 1
                ' Mod 3 + 3 maps direction values that differ by 3 to the same argument. For
                ' example, 1 and 4 both give 4. getInpPlnDir_Not_Curr_HFlux then turns that
                ' argument into the plane code written in the Dir column.
                D_plan = getInpPlnDir_Not_Curr_HFlux(inlet.direction Mod 3 + 3)
                Dim inXL, inXR, inYL, inYR, inZL, inZR, outXL, outXR, outYL, outYR, outZL, outZR As Double
                inXL = inlet.X1 : outXL = outlet.X1
                inXR = inlet.X2 : outXR = outlet.X2
                inYL = inlet.Y1 : outYL = outlet.Y1
                inYR = inlet.Y2 : outYR = outlet.Y2
                inZL = inlet.Z1 : outZL = outlet.Z1
                inZR = inlet.Z2 : outZR = outlet.Z2
                ' The inlet and outlet boxes are converted separately, each in XL,YL,ZL,XR,YR,ZR
                ' order.
                Call RoundAndChangeUnit(inXL, inYL, inZL, inXR, inYR, inZR, UnitChange)
                Call RoundAndChangeUnit(outXL, outYL, outZL, outXR, outYR, outZR, UnitChange)
                PrintLine(2, i, SPC(2), D_plan, SPC(2), inXL, SPC(2), inXR, SPC(2), inYL, SPC(2), inYR, SPC(2), inZL, SPC(2), inZR, SPC(2), outXL, SPC(2), outXR, SPC(2), outYL, SPC(2), outYR, SPC(2), outZL, SPC(2), outZR)
            End If
        End Sub

        ''' <summary>
        ''' Writes the three minimum cell sizes, then for X, Y and Z the cell count followed by one
        ''' indexed width per cell. Values are multiplied by UnitChange but not rounded, and are
        ''' printed in scientific notation.
        ''' </summary>
        Private Sub Input_Mesh()
            Dim XL, YL, ZL As Double
            Dim I, J, K As Integer

            With CMod.MeshProperties
                XL = .X1FMIN : YL = .X2FMIN : ZL = .X3FMIN
                XL *= UnitChange : YL *= UnitChange : ZL *= UnitChange
                '--------------------------------------------------------------------------------------------------------------

                PrintLine(2, "<< Meshing Parameters >>")
                PrintLine(2, "    X1FMIN    ", SPC(2), "    X2FMIN    ", SPC(2), "    X3FMIN    ")
                'Scientific Notation
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
                ' The format gives eight decimals and an exponent of at least two digits. For
                ' example, 0.0025 prints as 2.50000000e-03.
                PrintLine(2, Format(XL, "#.00000000e+00"), SPC(2), Format(YL, "#.00000000e+00"), SPC(2), Format(ZL, "#.00000000e+00"))

                '--------------------------------------------------------------------------------------------------------------
                PrintLine(2, "    X Direction")
                PrintLine(2, "[imax]")
                PrintLine(2, .imax)
                PrintLine(2, "  DX1     ")

                PrintLine(2, "----------")
                ' The width arrays are read from index 1 to imax inclusive, so index 0 is never
                ' written. An imax of 0 leaves the table empty after its header.
                For I = 1 To .imax
                    XL = .DXM1(I)
                    XL *= UnitChange
                    PrintLine(2, I, SPC(2), Format(XL, "#.00000000e+00"))
                Next
                PrintLine(2, " ")
                '--------------------------------------------------------------------------------------------------------------
                PrintLine(2, "    Y Direction")
                PrintLine(2, "[jmax]")
                PrintLine(2, .jmax)
                PrintLine(2, "  DX2     ")

                PrintLine(2, "----------")
                ' The Y widths come from DXM2, indexed 1 to jmax, in the same layout as X.
                For J = 1 To .jmax
                    YL = .DXM2(J)
                    YL *= UnitChange
                    PrintLine(2, J, SPC(2), Format(YL, "#.00000000e+00"))
                Next
                PrintLine(2, " ")
                '--------------------------------------------------------------------------------------------------------------
                PrintLine(2, "    Z Direction")
                PrintLine(2, "[Kmax]")
                PrintLine(2, .kmax)
                PrintLine(2, "  DX3     ")

                PrintLine(2, "----------")
                ' The Z widths come from DXM3, indexed 1 to kmax. No blank line follows this last
                ' table, unlike the X and Y tables.
                For K = 1 To .kmax
                    ZL = .DXM3(K)
                    ZL *= UnitChange
                    PrintLine(2, K, SPC(2), Format(ZL, "#.00000000e+00"))
                Next

                '--------------------------------------------------------------------------------------------------------------
            End With
        End Sub
#End Region

    End Class

End Module
