' Writes two sections of a text model input file on file number 2: the radiation network surfaces
' and the velocity boundary conditions. Each section writes a banner and an entry count, and when
' the count is nonzero it adds a header row, a dashed rule and one fixed-column row per entry.
' Radiation rows carry the plane's corner coordinates in output units, the mesh index box the
' plane maps onto, a direction code, an outer-boundary flag and the number of an element group
' added to inpInfo.eltGroups. Velocity rows carry a mesh index box and three velocity components
' in SI. Both routines write to file 2 and read EMod.MeshProperties, so the file must be open and
' the mesh set up before they run.
Option Strict Off
Option Explicit On

Imports System

Imports System.Math

Imports System.Windows.Forms

Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbUnitE
Imports ElectroFlo.GlbUtilityE
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbModelE.EModel
Imports ElectroFlo.GlbBC

Partial Module GlbModelE

    Partial Public Class EModel

#Region "radiation network"

#Region "Rad Network"

        ''' <summary>
        ''' Writes the radiation section. For each plane it writes one row in two calls: Print for
        ''' emissivity and corners, then PrintLine for indices and flags. Because it appends element
        ''' groups, the group numbers it writes depend on how many groups inpInfo.eltGroups already
        ''' holds.
        ''' </summary>
        Private Sub Input_Radiation_Network()
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Radiation   >>")
            PrintLine(2)
            PrintLine(2, "[No of Surf.s]")
            ' With radiation switched off, the count is written as 0 and the routine returns
            ' before any header, so a reader finds an empty section rather than a missing one.
            If EMod.ModelVars.swRad = False Then
                PrintLine(2, 0)
                Exit Sub
            End If

            PrintLine(2, EMod.BCRadiationNetworkPlanes.Count)
            If EMod.BCRadiationNetworkPlanes.Count > 0 Then
                ' The corner columns are grouped by the second digit (X11, X21, X31, then X12, and
                ' so on), so the three values sharing a second digit sit side by side.
                PrintLine(2, "IRS ",
                        Spc(2), "  Emissivity  ",
                        Spc(2), "     X11      ",
                        Spc(2), "     X21      ",
                        Spc(2), "     X31      ",
                        Spc(2), "     X12      ",
                        Spc(2), "     X22      ",
                        Spc(2), "     X32      ",
                        Spc(2), "     X13      ",
                        Spc(2), "     X23      ",
                        Spc(2), "     X33      ",
                        Spc(2), "     X14      ",
                        Spc(2), "     X24      ",
                        Spc(2), "     X34      ",
                        Spc(2), "Imn",
                        Spc(2), "Imx",
                        Spc(2), "Jmn",
                        Spc(2), "Jmx",
                        Spc(2), "Kmn",
                        Spc(2), "Kmx",
                        Spc(2), "Flg",
                        Spc(2), "Boundary",
                        Spc(2), "EltGrpID")

                PrintLine(2, "----",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "--------",
                        Spc(2), "--------")

                ' These twelve values are declared once, outside the loop, and are filled again
                ' for each plane by the getXYZ124ValuesFromPlane call below.
                Dim X11 As Single = 0
                Dim X12 As Single = 0
                Dim X13 As Single = 0
                Dim X14 As Single = 0
                Dim X21 As Single = 0
                Dim X22 As Single = 0
                Dim X23 As Single = 0
                Dim X24 As Single = 0
                Dim X31 As Single = 0
                Dim X32 As Single = 0
                Dim X33 As Single = 0
                Dim X34 As Single = 0
                For Each Pl As GlbBC.PlaneMatEms In BCRadiationNetworkPlanes
                    Try
                        ' IRS is the 1-based list position. IndexOf returns the first match, so
                        ' the same plane object listed twice would get the same IRS on both rows.
                        Dim IRS As Integer = BCRadiationNetworkPlanes.IndexOf(Pl) + 1
                        Dim Emiss As Single = 0
                        Dim Imn, Imx, Jmn, Jmx, Kmn, Kmx As Integer

                        If Pl.Mat Is Nothing Then
                            Emiss = Pl.Emiss
                        Else
                            Emiss = Pl.Emiss
                        End If

                        Dim EltGrp As GlbModelE.clsInputE.EltGroup
                        Dim grpidx As Integer = 0
                        ' An element group is built only for planes with 2D blocks.
                        ' Set2DEltsFromBlk2Ds runs first so that elt2Ds reflects the blocks when
                        ' the group is built from it. grpidx becomes the list count after the Add,
                        ' which is the new group's 1-based number; for example, with 4 groups
                        ' already present it becomes 5. Planes without blocks write 0.
                        If Pl.blk2Ds.Count > 0 Then
                            Pl.Set2DEltsFromBlk2Ds(inpInfo.solid2Dinfo)
                            EltGrp = New GlbModelE.clsInputE.EltGroup(Pl.elt2Ds, GlbModelE.clsInputE.EltGroup.EltGroupType.Misc)
                            inpInfo.eltGroups.Add(EltGrp)
                            grpidx = inpInfo.eltGroups.Count
                        End If

                        ' RoundAndChangeUnit takes six values per call, so the twelve corner
                        ' values are converted in two calls of six.
                        User.getXYZ124ValuesFromPlane(Pl.Pln, X11, X12, X13, X14, X21, X22, X23, X24, X31, X32, X33, X34)

                        'unit change
                        RoundAndChangeUnit(X11, X12, X13, X14, X21, X22, UnitChange)
                        RoundAndChangeUnit(X23, X24, X31, X32, X33, X34, UnitChange)

                        ' Print leaves the line open so that the PrintLine further down finishes
                        ' the same row. The columns are 16 apart, and the format gives 14
                        ' characters, such as 1.23456789e+00, plus a possible sign. The last value
                        ' at column 199 therefore ends before the index columns begin at 215.
                        Microsoft.VisualBasic.FileSystem.Print(2, IRS, TAB(6), Utility.CSciStrInvariant(Emiss, "#.00000000e+00"),
                             TAB(23), Utility.CSciStrInvariant(X11, "#.00000000e+00"),
                             TAB(39), Utility.CSciStrInvariant(X21, "#.00000000e+00"),
                             TAB(55), Utility.CSciStrInvariant(X31, "#.00000000e+00"),
                             TAB(71), Utility.CSciStrInvariant(X12, "#.00000000e+00"),
                             TAB(87), Utility.CSciStrInvariant(X22, "#.00000000e+00"),
                             TAB(103), Utility.CSciStrInvariant(X32, "#.00000000e+00"),
                             TAB(119), Utility.CSciStrInvariant(X13, "#.00000000e+00"),
                             TAB(135), Utility.CSciStrInvariant(X23, "#.00000000e+00"),
                             TAB(151), Utility.CSciStrInvariant(X33, "#.00000000e+00"),
                             TAB(167), Utility.CSciStrInvariant(X14, "#.00000000e+00"),
                             TAB(183), Utility.CSciStrInvariant(X24, "#.00000000e+00"),
                             TAB(199), Utility.CSciStrInvariant(X34, "#.00000000e+00"))

                        ' The direction code is the axis number (1 for X, 2 for Y, 3 for Z),
                        ' negated for a negative-facing plane. If the direction matches none of
                        ' the six cases, it stays at 1.
                        Dim dirIndex As Integer
                        dirIndex = 1
                        Select Case Pl.Pln.Direction
                            Case PlnDirEnum.Xneg
                                dirIndex = -1
                            Case PlnDirEnum.Xpos
                                dirIndex = 1
                            Case PlnDirEnum.Yneg
                                dirIndex = -2
                            Case PlnDirEnum.Ypos
                                dirIndex = 2
                            Case PlnDirEnum.Zneg
                                dirIndex = -3
                            Case PlnDirEnum.Zpos
                                dirIndex = 3
                        End Select

                        ' IsOuter is set to 1 when the plane's index lies past the last mesh point
                        ' on its normal axis, or at index 0.
                        Dim IsOuter As Integer = 0

                        If TypeOf Pl.Pln Is XPlane Then
                            Dim PlX As XPlane = CType(Pl.Pln, XPlane)

                            ' The normal index is the mesh point nearest the plane position. The
                            ' in-plane ranges use the nearest points of the two bounds, with 1
                            ' added to the lower one. For example, Y1 nearest point 3 and Y2
                            ' nearest point 7 give Jmn 4 and Jmx 7.
                            Imn = User.getClosestMeshPtOfLocation_old(PlX.X, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax)
                            Imx = Imn
                            Jmn = User.getClosestMeshPtOfLocation_old(PlX.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax) + 1
                            Jmx = User.getClosestMeshPtOfLocation_old(PlX.Y2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax)
                            Kmn = User.getClosestMeshPtOfLocation_old(PlX.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax) + 1
                            Kmx = User.getClosestMeshPtOfLocation_old(PlX.Z2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax)

                            ' A negative-facing plane is shifted one index up. For example, with
                            ' imax 20 and the plane at point 20, the shift gives Imn = Imx = 21,
                            ' which exceeds imax and marks the plane as outer. Any other direction
                            ' is marked outer only when its index is 0.
                            If Pl.Pln.Direction = PlnDirEnum.Xneg Then
                                Imn = Imn + 1
                                Imx = Imx + 1
                                If Imx > EMod.MeshProperties.imax Then
                                    IsOuter = 1
                                End If
                            Else
                                If Imx = 0 Then
                                    IsOuter = 1
                                End If
                            End If

                            PlX = Nothing
                        ElseIf TypeOf Pl.Pln Is YPlane Then
                            Dim PlY As YPlane = CType(Pl.Pln, YPlane)

                            Jmn = User.getClosestMeshPtOfLocation_old(PlY.Y, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax)
                            Jmx = Jmn
                            Imn = User.getClosestMeshPtOfLocation_old(PlY.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax) + 1
                            Imx = User.getClosestMeshPtOfLocation_old(PlY.X2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax)
                            Kmn = User.getClosestMeshPtOfLocation_old(PlY.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax) + 1
                            Kmx = User.getClosestMeshPtOfLocation_old(PlY.Z2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax)

                            ' The Yneg shift and the outer test mirror the X case, checked against
                            ' jmax.
                            If Pl.Pln.Direction = PlnDirEnum.Yneg Then
                                Jmn = Jmn + 1
                                Jmx = Jmx + 1
                                If Jmx > EMod.MeshProperties.jmax Then
                                    IsOuter = 1
                                End If
                            Else
                                If Jmx = 0 Then
                                    IsOuter = 1
                                End If
                            End If

                            PlY = Nothing
                        ElseIf TypeOf Pl.Pln Is ZPlane Then
                            Dim PlZ As ZPlane = CType(Pl.Pln, ZPlane)

                            Kmn = User.getClosestMeshPtOfLocation_old(PlZ.Z, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax)
                            Kmx = Kmn
                            Imn = User.getClosestMeshPtOfLocation_old(PlZ.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax) + 1
                            Imx = User.getClosestMeshPtOfLocation_old(PlZ.X2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax)
                            Jmn = User.getClosestMeshPtOfLocation_old(PlZ.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax) + 1
                            Jmx = User.getClosestMeshPtOfLocation_old(PlZ.Y2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax)

                            ' The Zneg shift and the outer test mirror the X case, checked against
                            ' kmax.
                            If Pl.Pln.Direction = PlnDirEnum.Zneg Then
                                Kmn = Kmn + 1
                                Kmx = Kmx + 1
                                If Kmx > EMod.MeshProperties.kmax Then
                                    IsOuter = 1
                                End If
                            Else
                                If Kmx = 0 Then
                                    IsOuter = 1
                                End If
                            End If

                            PlZ = Nothing
                        End If

                        ' Finishes the row begun by the Print above, starting at column 215. The
                        ' element group number is written last, at column 275.
                        PrintLine(2, TAB(215), Imn,
                              TAB(220), Imx,
                              TAB(225), Jmn,
                              TAB(230), Jmx,
                              TAB(235), Kmn,
                              TAB(240), Kmx,
                              TAB(245), dirIndex,
                              TAB(250), IsOuter,
                              TAB(275), grpidx)
                    Catch ex As Exception
                        ' A failing plane is reported and the loop moves on to the next plane. The
                        ' warning uses the 0-based position, which is one less than the IRS
                        ' written in the rows.
                        User.PrintWarn("Radiation Network Plane " & CStr(EMod.BCRadiationNetworkPlanes.IndexOf(Pl)) & " error: " & ex.Message & ex.StackTrace)
                    End Try
                Next
            End If

        End Sub

#End Region

#Region "Velocities"

        ''' <summary>
        ''' Writes the velocity section. Only BCs with Include set are counted and written, and both
        ''' loops apply the same filter, so the count written matches the number of rows.
        ''' </summary>
        Private Sub Input_Velocities()
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Velocity BC >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")

            Dim BCVelcount As Integer = 0
            For Each blkv As BCVelocity.Velocity In BCVelocities.Values
                If blkv.Include Then BCVelcount += 1
            Next
            PrintLine(2, BCVelcount)

            If BCVelcount > 0 Then
                PrintLine(2, "Imn",
                        Spc(2), "Imx",
                        Spc(2), "Jmn",
                        Spc(2), "Jmx",
                        Spc(2), "Kmn",
                        Spc(2), "Kmx",
                        Spc(2), "      Vx      ",
                        Spc(2), "      Vy      ",
                        Spc(2), "      Vz      ",
                        Spc(2), "TpX",
                        Spc(2), "TpY",
                        Spc(2), "TpZ")

                PrintLine(2, "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "--------------",
                        Spc(2), "---",
                        Spc(2), "---",
                        Spc(2), "---")

                ' The index variables are declared outside the loop, and every included BC assigns
                ' all six before its row is written.
                Dim Imn As Integer
                Dim Imx As Integer
                Dim Jmn As Integer
                Dim Jmx As Integer
                Dim Kmn As Integer
                Dim Kmx As Integer

                For Each BCVel As BCVelocity.Velocity In BCVelocities.Values

                    If BCVel.Include Then


                        ' The magnitude is read from VelocityValue and converted to SI in place. It is
                        ' then multiplied by XVec, YVec and ZVec for the three columns, so the
                        ' direction vector sets both the sign and the share of each component.
                        Dim Vel As Single = BCVel.VelocityValue
                        ' Vel is a local Single, so the in-place conversion changes only this
                        ' copy. BCVel.VelocityValue keeps its original value.
                        User.Convert_Value_To_SI(Vel, EnumUnitE.Velocity)

                        'fix it so periodic do not use the face coordinate
                        With EMod.MeshProperties

                            ' A zero-width extent on an axis is treated as a face: one lookup with
                            ' the flag True gives both ends. The result is clamped to the axis
                            ' maximum so a face at the far end still gets a valid index. For
                            ' example, with imax 30 and a lookup result of 31, Imn and Imx both
                            ' become 30.
                            If BCVel.X1 = BCVel.X2 Then
                                Imn = User.getMeshIJKOfLocation_new(BCVel.X1, .x1fm, .imax, True)
                                If Imn > .imax Then
                                    Imn = .imax
                                End If
                                Imx = Imn
                            Else
                                ' For a nonzero extent, the lower bound is looked up with the flag
                                ' True and the upper bound with False.
                                Imn = User.getMeshIJKOfLocation_new(BCVel.X1, .x1fm, .imax, True)
                                Imx = User.getMeshIJKOfLocation_new(BCVel.X2, .x1fm, .imax, False)
                            End If

                            ' The Y axis follows the same face and range rules, clamped to jmax.
                            If BCVel.Y1 = BCVel.Y2 Then
                                Jmn = User.getMeshIJKOfLocation_new(BCVel.Y1, .x2fm, .jmax, True)
                                If Jmn > .jmax Then
                                    Jmn = .jmax
                                End If
                                Jmx = Jmn
                            Else
                                Jmn = User.getMeshIJKOfLocation_new(BCVel.Y1, .x2fm, .jmax, True)
                                Jmx = User.getMeshIJKOfLocation_new(BCVel.Y2, .x2fm, .jmax, False)
                            End If

                            ' The Z axis follows the same face and range rules, clamped to kmax.
                            If BCVel.Z1 = BCVel.Z2 Then
                                Kmn = User.getMeshIJKOfLocation_new(BCVel.Z1, .x3fm, .kmax, True)
                                If Kmn > .kmax Then
                                    Kmn = .kmax
                                End If
                                Kmx = Kmn
                            Else
                                Kmn = User.getMeshIJKOfLocation_new(BCVel.Z1, .x3fm, .kmax, True)
                                Kmx = User.getMeshIJKOfLocation_new(BCVel.Z2, .x3fm, .kmax, False)
                            End If

                        End With

                        ' The indices are zero-padded to three digits, so 5 prints as 005. Each
                        ' component is the SI magnitude times its direction value. For example,
                        ' Vel 2 with vector (0, -1, 0) writes 0, -2 and 0. TpX, TpY and TpZ are
                        ' always written as 000.
                        PrintLine(2, Format(Imn, "000"), Spc(2),
                              Format(Imx, "000"), Spc(2),
                              Format(Jmn, "000"), Spc(2),
                              Format(Jmx, "000"), Spc(2),
                              Format(Kmn, "000"), Spc(2),
                              Format(Kmx, "000"), Spc(2),
                              Utility.CSciStrInvariant(BCVel.XVec * Vel, "#.00000000e+00"), Spc(2),
                              Utility.CSciStrInvariant(BCVel.YVec * Vel, "#.00000000e+00"), Spc(2),
                              Utility.CSciStrInvariant(BCVel.ZVec * Vel, "#.00000000e+00"), Spc(2),
                              Format(0, "000"), Spc(2),
                              Format(0, "000"), Spc(2),
                              Format(0, "000"), Spc(2))

                    End If
                Next
            End If

        End Sub

#End Region

#End Region

    End Class


End Module
