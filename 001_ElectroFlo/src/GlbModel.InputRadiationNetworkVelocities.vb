' Writes two sections of a fixed-width text output on file number 2: the radiation network surface
' table and the velocity boundary-condition table. Each section prints a banner and a count. When
' the count is positive it also prints a header, a dashed rule and one row per item. A radiation
' row holds an emissivity, four plane corners after rounding and unit conversion, mesh index
' ranges derived from the plane, a signed direction code and a flag for planes whose shifted index
' leaves the mesh. A velocity row holds mesh index bounds and velocity components scaled by a
' magnitude converted to SI. Both routines write straight to file 2 and read CMod.MeshProperties,
' so the file must be open and the mesh filled in before either is called.
Partial Module GlbModel
    Partial Public Class Model

#Region "Input2File"
        Private Sub Input_Radiation_Network()
            Dim RadIRS As Integer
            Dim RadEmissPln As Single
            Dim x1, x2, x3, x4, y1, y2, y3, y4, z1, z2, z3, z4 As Single
            Dim ParallelPlanes As Integer
            Dim I1, I2, J1, J2, K1, K2, D As Integer

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Radiation   >>")
            PrintLine(2)

            PrintLine(2, "[No of Surf.s]")
            ' With radiation switched off the count is written as 0 and nothing else follows, even
            ' when planes exist.
            If Not CMod.ModelVars.swRad Then
                PrintLine(2, 0)
            Else
                ' The count is written before any rows. A plane whose row throws below is still
                ' counted, so the count does not depend on every row succeeding.
                PrintLine(2, CMod.BCRadiationNetworkPlanes.Count)
                If CMod.BCRadiationNetworkPlanes.Count > 0 Then
                    ' Columns are the surface number, the emissivity, three coordinates for each
                    ' of the four corners, the I/J/K index bounds, the direction code and the
                    ' parallel-plane flag. The 14-character value columns with 2-space gaps follow
                    ' the 16-column steps of the TAB positions used for each row.
                    PrintLine(2, "IRS ", SPC(2), _
                              "  Emissivity  ", SPC(2), _
                              "     X11      ", SPC(2), "     X21      ", SPC(2), "     X31      ", SPC(2), _
                              "     X12      ", SPC(2), "     X22      ", SPC(2), "     X32      ", SPC(2), _
                              "     X13      ", SPC(2), "     X23      ", SPC(2), "     X33      ", SPC(2), _
                              "     X14      ", SPC(2), "     X24      ", SPC(2), "     X34      ", SPC(2), _
                              "Imn", SPC(2), "Imx", SPC(2), "Jmn", SPC(2), "Jmx", SPC(2), "Kmn", SPC(2), "Kmx", SPC(2), "Flg", SPC(2), "BrFlg")

                    PrintLine(2, "----", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "--------------", SPC(2), _
                              "---", SPC(2), "---", SPC(2), "---", SPC(2), "---", SPC(2), "---", SPC(2), "---", SPC(2), "---", SPC(2), "-----")

                    ' The corner coordinates are reset once here, before the loop, and not again
                    ' for each plane.
                    x1 = 0.0!
                    y1 = 0.0!
                    z1 = 0.0!
                    x2 = 0.0!
                    y2 = 0.0!
                    z2 = 0.0!
                    x3 = 0.0!
                    y3 = 0.0!
                    z3 = 0.0!
                    x4 = 0.0!
                    y4 = 0.0!
                    z4 = 0.0!

                    For Each BCRadNetPln As PlaneMatEms In BCRadiationNetworkPlanes

                        Try
                            ' Turns the list position into a 1-based surface number, so the first
                            ' plane is written as 1.
                            RadIRS = BCRadiationNetworkPlanes.IndexOf(BCRadNetPln) + 1
                            RadEmissPln = 0.0!
                            ParallelPlanes = 0
                            ' Both branches take Emiss from the plane entry, so the written
                            ' emissivity is the same whether or not a material is attached.
                            If BCRadNetPln.Mat Is Nothing Then
                                RadEmissPln = BCRadNetPln.Emiss
                            Else
                                RadEmissPln = BCRadNetPln.Emiss
                            End If


                            ' Fills the twelve corner coordinates of this plane, corner by corner,
                            ' for the row and the conversion below.
                            User.getXYZ124ValuesFromPlane(BCRadNetPln.Pln, x1, x2, x3, x4, y1, y2, y3, y4, z1, z2, z3, z4)

                            ' The twelve coordinates are split over two calls of six, x1..y2 and
                            ' then y3..z4, so each one is rounded and converted exactly once with
                            ' UnitChange.
                            Call RoundAndChangeUnit(x1, x2, x3, x4, y1, y2, UnitChange)
                            Call RoundAndChangeUnit(y3, y4, z1, z2, z3, z4, UnitChange)

                            ' Print leaves the line open. The mesh indices are appended by the
                            ' PrintLine after the index calculation, so these two calls must stay
                            ' paired to give one row per plane.
                            Print(2, RadIRS, _
                                  TAB(6), Format(RadEmissPln, "#.00000000e+00"), _
                                  TAB(23), Format(x1, "#.00000000e+00"), _
                                  TAB(39), Format(y1, "#.00000000e+00"), _
                                  TAB(55), Format(z1, "#.00000000e+00"), _
                                  TAB(71), Format(x2, "#.00000000e+00"), _
                                  TAB(87), Format(y2, "#.00000000e+00"), _
                                  TAB(103), Format(z2, "#.00000000e+00"), _
                                  TAB(119), Format(x3, "#.00000000e+00"), _
                                  TAB(135), Format(y3, "#.00000000e+00"), _
                                  TAB(151), Format(z3, "#.00000000e+00"), _
                                  TAB(167), Format(x4, "#.00000000e+00"), _
                                  TAB(183), Format(y4, "#.00000000e+00"), _
                                  TAB(199), Format(z4, "#.00000000e+00"))
                            ' D codes the normal axis as 1, 2 or 3 for X, Y or Z, with the sign
                            ' taken from the facing. For example Yneg gives -2. A direction
                            ' matching none of the cases keeps the default of 1.
                            D = 1
                            Select Case BCRadNetPln.Pln.Direction
                                Case PlnDirEnum.Xneg : D = -1
                                Case PlnDirEnum.Xpos : D = +1
                                Case PlnDirEnum.Yneg : D = -2
                                Case PlnDirEnum.Ypos : D = +2
                                Case PlnDirEnum.Zneg : D = -3
                                Case PlnDirEnum.Zpos : D = +3
                            End Select
                            If TypeOf BCRadNetPln.Pln Is XPlane Then
                                Dim Plane As XPlane = DirectCast(BCRadNetPln.Pln, XPlane)
                                I1 = User.getClosestMeshPtOfLocation(Plane.X, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax)
                                I2 = I1
                                J1 = User.getClosestMeshPtOfLocation(Plane.Y1, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax) + 1
                                J2 = User.getClosestMeshPtOfLocation(Plane.Y2, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax)
                                K1 = User.getClosestMeshPtOfLocation(Plane.Z1, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax) + 1
                                K2 = User.getClosestMeshPtOfLocation(Plane.Z2, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax)
                                If (BCRadNetPln.Pln.Direction = PlnDirEnum.Xneg) Then
                                    I1 += 1
                                    I2 += 1
                                    If I2 > CMod.MeshProperties.imax Then
                                        ParallelPlanes = 1
                                    End If
                                ElseIf I2 = 0 Then
                                    ParallelPlanes = 1
                                End If
                            ElseIf TypeOf BCRadNetPln.Pln Is YPlane Then
                                Dim Plane As YPlane = DirectCast(BCRadNetPln.Pln, YPlane)
                                J1 = User.getClosestMeshPtOfLocation(Plane.Y, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax)
                                J2 = J1
                                I1 = User.getClosestMeshPtOfLocation(Plane.X1, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax) + 1
                                I2 = User.getClosestMeshPtOfLocation(Plane.X2, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax)
                                K1 = User.getClosestMeshPtOfLocation(Plane.Z1, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax) + 1
                                K2 = User.getClosestMeshPtOfLocation(Plane.Z2, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax)
                                If (BCRadNetPln.Pln.Direction = PlnDirEnum.Yneg) Then
                                    J1 += 1
                                    J2 += 1
                                    If J2 > CMod.MeshProperties.jmax Then
                                        ParallelPlanes = 1
                                    End If
                                ElseIf J2 = 0 Then
                                    ParallelPlanes = 1
                                End If
                            ElseIf TypeOf BCRadNetPln.Pln Is ZPlane Then
                                Dim Plane As ZPlane = DirectCast(BCRadNetPln.Pln, ZPlane)
                                K1 = User.getClosestMeshPtOfLocation(Plane.Z, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax)
                                K2 = K1
                                I1 = User.getClosestMeshPtOfLocation(Plane.X1, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax) + 1
                                I2 = User.getClosestMeshPtOfLocation(Plane.X2, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax)
                                J1 = User.getClosestMeshPtOfLocation(Plane.Y1, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax) + 1
                                J2 = User.getClosestMeshPtOfLocation(Plane.Y2, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax)
                                If (BCRadNetPln.Pln.Direction = PlnDirEnum.Zneg) Then
                                    K1 += 1
                                    K2 += 1
                                    If K2 > CMod.MeshProperties.kmax Then
                                        ParallelPlanes = 1
                                    End If
                                ElseIf K2 = 0 Then
                                    ParallelPlanes = 1
                                End If
                            End If
                            ' Completes the row started by Print. The indices and both flags go at
                            ' fixed columns from 215 to 250 in steps of 5.
                            PrintLine(2, TAB(215), I1, _
                                         TAB(220), I2, _
                                         TAB(225), J1, _
                                         TAB(230), J2, _
                                         TAB(235), K1, _
                                         TAB(240), K2, _
                                         TAB(245), D, _
                                         TAB(250), ParallelPlanes)

                        Catch ex As Exception
                            ' The warning uses the 0-based list index, so the surface written as
                            ' IRS 3 is reported here as plane 2. The partial row already printed
                            ' for this plane stays in the file.
                            User.PrintWarn("Radiation Network Plane " & CStr(CMod.BCRadiationNetworkPlanes.IndexOf(BCRadNetPln)) & " error: " & ex.Message & ex.StackTrace)
                        End Try
                    Next

                End If
            End If
        End Sub

        ''' <summary>
        ''' Only velocity entries marked Include are counted and written. The collection is walked
        ''' twice, and the same test is used both times, so the count matches the number of rows.
        ''' </summary>
        Private Sub Input_Velocities()
            Dim BCVelCount As Integer
            Dim BCVelocity As BCVelocity.Velocity
            Dim BCVelocity2 As BCVelocity.Velocity
            Dim G As Single
            Dim Imn, Imx, Jmn, Jmx, Kmn, Kmx As Integer

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Velocity BC >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")
            BCVelCount = 0
            ' This first pass only counts, so that the count line can come before the header and
            ' the rows.
            For Each BCVelocity2 In BCVelocities.Values
                If BCVelocity2.Include Then
                    BCVelCount += 1
                End If
            Next
            PrintLine(2, BCVelCount)
            If BCVelCount > 0 Then
                PrintLine(2, "Imn", _
                          SPC(2), "Imx", _
                          SPC(2), "Jmn", _
                          SPC(2), "Jmx", _
                          SPC(2), "Kmn", _
                          SPC(2), "Kmx", _
                          SPC(2), "      Vx      ", _
                          SPC(2), "      Vy      ", _
                          SPC(2), "      Vz      ", _
                          SPC(2), "TpX", _
                          SPC(2), "TpY", _
                          SPC(2), "TpZ")

                PrintLine(2, "---", _
                          SPC(2), "---", _
                          SPC(2), "---", _
                          SPC(2), "---", _
                          SPC(2), "---", _
                          SPC(2), "---", _
                          SPC(2), "--------------", _
                          SPC(2), "--------------", _
                          SPC(2), "--------------", _
                          SPC(2), "---", _
                          SPC(2), "---", _
                          SPC(2), "---")
                For Each BCVelocity In BCVelocities.Values
                    If BCVelocity.Include Then
                        ' G starts as the entry's magnitude ae and goes through the SI velocity
                        ' conversion before it scales the direction components.
                        G = BCVelocity.ae
                        User.Convert_Value_To_SI(G, EnumUnit.Velocity)
                        With CMod.MeshProperties
                            ' Index bounds come from getMeshIJKOfLocation with True for every
                            ' bound. Unlike the radiation table, no +1 offsets or direction shifts
                            ' are applied here.
                            Imn = User.getMeshIJKOfLocation(BCVelocity.X1, .x1fm, .imax, True)
                            Imx = User.getMeshIJKOfLocation(BCVelocity.X2, .x1fm, .imax, True)
                            Jmn = User.getMeshIJKOfLocation(BCVelocity.Y1, .x2fm, .jmax, True)
                            Jmx = User.getMeshIJKOfLocation(BCVelocity.Y2, .x2fm, .jmax, True)
                            Kmn = User.getMeshIJKOfLocation(BCVelocity.Z1, .x3fm, .kmax, True)
                            Kmx = User.getMeshIJKOfLocation(BCVelocity.Z2, .x3fm, .kmax, True)
                        End With
                        ' Indices are zero-padded to three digits. Each component is its direction
                        ' value times G: XVec 0.6 with G 2 prints as 1.20000000e+00. The three
                        ' trailing type columns are always written as 000, followed by two spaces.
                        PrintLine(2, Format(Imn, "000"), _
                                  SPC(2), Format(Imx, "000"), _
                                  SPC(2), Format(Jmn, "000"), _
                                  SPC(2), Format(Jmx, "000"), _
                                  SPC(2), Format(Kmn, "000"), _
                                  SPC(2), Format(Kmx, "000"), _
                                  SPC(2), Format(BCVelocity.XVec * G, "#.00000000e+00"), _
                                  SPC(2), Format(BCVelocity.YVec * G, "#.00000000e+00"), _
                                  SPC(2), Format(BCVelocity.ZVec * G, "#.00000000e+00"), _
                                  SPC(2), Format(0, "000"), _
                                  SPC(2), Format(0, "000"), _
                                  SPC(2), Format(0, "000"), _
                                  SPC(2))
                    End If
                Next
            End If
        End Sub
#End Region
    End Class
End Module
