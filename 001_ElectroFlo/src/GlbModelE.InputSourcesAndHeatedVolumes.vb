' Prepares the model's boundary input for output file number 2. Included point sources are turned
' into inpInfo.lstPointSources rows: each value is converted to SI, and its location is mapped to
' mesh I, J, K indices. The heated-volume section writes the region count, a coordinate row for
' each region, then a power header and values row for each region, with functions and tables when
' the region's DataSW is 1. Input_HeatExSurf writes one heat-exchanger surface row and encodes the
' surface's global direction as a signed axis flag.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing.Color

Partial Module GlbModelE

    Partial Public Class EModel

        ''' <summary>
        ''' Adds the model's included point sources to inpInfo.lstPointSources, which Input_PointSources_4_4
        ''' writes: heat and temperature sources always, current and voltage ones with the electrical
        ''' solution on. A non-plane source gives one row for each included block, a plane source one row.
        ''' </summary>
        Private Sub Input_PointSources()
            ' SourceVarTyp and VarTyp pair up as current (1,1), heat (1,0), temperature (2,0) and
            ' voltage (2,1), so SourceVarTyp separates current and heat from temperature and
            ' voltage, while VarTyp marks the electrical kinds with 1.
            Dim VarTyp As Byte, SourceVarTyp As Byte
            Dim SVal As Single
            Dim SValStr As String
            Dim pntsrc As BCPointSource.PointSource

            For Each pntsrc In BCPointSources.Values
                If pntsrc.Include Then
                    If EMod.ModelVars.swElect OrElse pntsrc.SourceSW = BCPointSource.PSrcTypeEnum.Heat OrElse
                        pntsrc.SourceSW = BCPointSource.PSrcTypeEnum.Temperature Then
                        ' SVal starts as the user's value and goes through the SI conversion for
                        ' its quantity kind before it is formatted below.
                        SVal = pntsrc.SourceValue
                        Select Case pntsrc.SourceSW
                            Case BCPointSource.PSrcTypeEnum.Current
                                SourceVarTyp = 1
                                VarTyp = 1

                                GlbDefinition.User.Convert_Value_To_SI(SVal, GlbUnitE.EnumUnitE.Current)
                            Case BCPointSource.PSrcTypeEnum.Heat
                                SourceVarTyp = 1
                                VarTyp = 0

                                GlbDefinition.User.Convert_Value_To_SI(SVal, GlbUnitE.EnumUnitE.Power)
                            Case BCPointSource.PSrcTypeEnum.Temperature
                                SourceVarTyp = 2
                                VarTyp = 0
                                GlbDefinition.User.Convert_Value_To_SI(SVal, GlbUnitE.EnumUnitE.Temperature)
                            Case BCPointSource.PSrcTypeEnum.Voltage
                                SourceVarTyp = 2
                                VarTyp = 1
                                GlbDefinition.User.Convert_Value_To_SI(SVal, GlbUnitE.EnumUnitE.Voltage)
                        End Select
                        ' The "#.00000000e+00" format gives eight decimals and a signed two-digit
                        ' exponent. The same string is then shared by every row this source adds.
                        SValStr = Utility.CSciStrInvariant(SVal, "#.00000000e+00")

                        ' The indices start at 0, and each row overwrites them before it is added.
                        Dim I1 = 0
                        Dim J1 = 0
                        Dim K1 = 0
                        ' A multiplier of 1 and an offset of 0 are kept unless DataSW is 1. In
                        ' that case the unit conversion for the source's quantity travels with its
                        ' Functs and Tables in each row.
                        Dim conv1 As Double = 1.0
                        Dim offset1 As Double = 0.0
                        If pntsrc.DataSW = 1 Then
                            If pntsrc.SourceSW = BCPointSource.PSrcTypeEnum.Current Then           'current
                                conv1 = EMod.CurrentUnit.ConversionMult
                                offset1 = EMod.CurrentUnit.ConversionConst
                            ElseIf pntsrc.SourceSW = BCPointSource.PSrcTypeEnum.Heat Then     'power 
                                conv1 = EMod.PowerUnit.ConversionMult
                                offset1 = EMod.PowerUnit.ConversionConst
                            ElseIf pntsrc.SourceSW = BCPointSource.PSrcTypeEnum.Voltage Then    'Voltage
                                conv1 = EMod.VoltageUnit.ConversionMult
                                offset1 = EMod.VoltageUnit.ConversionConst
                            ElseIf pntsrc.SourceSW = BCPointSource.PSrcTypeEnum.Temperature Then    'temperature
                                conv1 = EMod.TemperatureUnit.ConversionMult
                                offset1 = EMod.TemperatureUnit.ConversionConst
                            End If
                        End If

                        ' A plane source is placed once, at its own X1, Y1, Z1. Each coordinate is
                        ' looked up against the face positions and maximum index of its axis.
                        If pntsrc.PlaneSW = BCPointSource.PlaneSwitchEnum.ON Then
                            I1 = GlbDefinition.User.getMeshIJKOfLocation(pntsrc.X1, MeshProperties.x1fm, MeshProperties.imax, True)
                            J1 = GlbDefinition.User.getMeshIJKOfLocation(pntsrc.Y1, MeshProperties.x2fm, MeshProperties.jmax, True)
                            K1 = GlbDefinition.User.getMeshIJKOfLocation(pntsrc.Z1, MeshProperties.x3fm, MeshProperties.kmax, True)

                            inpInfo.lstPointSources.Add(New clsInputE.inpPointSource(SValStr, I1, J1, K1, SourceVarTyp, VarTyp, pntsrc.DataSW, conv1, offset1, pntsrc.Functs, pntsrc.Tables, pntsrc.Name))
                        Else
                            ' Only blocks whose solid is included give a row. A source whose
                            ' blocks are all excluded therefore adds nothing to the list.
                            For Each blk As GlbBlk.Block In pntsrc.Blocks
                                If blk.Solid.Include Then
                                    Dim X As Double = 0, Y As Double = 0, Z As Double = 0
                                    ' X, Y, Z start at 0 and are filled with this block's location
                                    ' for the source before the mesh lookup.
                                    pntsrc.getXYZblkValues(blk, X, Y, Z)

                                    I1 = GlbDefinition.User.getMeshIJKOfLocation(X, MeshProperties.x1fm, MeshProperties.imax, True)
                                    J1 = GlbDefinition.User.getMeshIJKOfLocation(Y, MeshProperties.x2fm, MeshProperties.jmax, True)
                                    K1 = GlbDefinition.User.getMeshIJKOfLocation(Z, MeshProperties.x3fm, MeshProperties.kmax, True)

                                    inpInfo.lstPointSources.Add(New clsInputE.inpPointSource(SValStr, I1, J1, K1, SourceVarTyp, VarTyp, pntsrc.DataSW, conv1, offset1, pntsrc.Functs, pntsrc.Tables, pntsrc.Name))
                                End If
                            Next
                        End If

                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Print EFLO volumetric heat generation section
        ''' </summary>
        Private Sub Input_HeatedVolumes()
            ' ============================================================
            '           Soln Domain And Heated Volumes
            ' ============================================================

            PrintLine(2, "==========================================================")
            ' This section header is written even when no heated volumes exist.
            PrintLine(2, "<< Heated Volume >>")
            PrintLine(2)

            ' *** No of regions
            PrintLine(2, "[No of Regions]")

            ' *** Add the heated volumes defined by heated surfaces (to the ones defined by heated volumes).
            ' The reason -- when the END option is used for the X2htrgr and other coordinates, 
            ' we are not actually adding/printing any heated volume starting from the edge until
            ' the Z=0 plane, which would be an extremely small region unless the meshing spacing is similar
            ' to the geometry dimensions.
            For Each i In inpInfo.lstHeatedVolumes2D  ' heated volumes defined by heated 2D solids.
                ' The 2D-derived entries are appended to lstHeatedVolumes itself, so the count and
                ' both loops below include them.
                inpInfo.lstHeatedVolumes.Add(i)
            Next

            ' The count is printed even when it is zero. The column headers and rows follow only
            ' for a positive count.
            Dim NVols = inpInfo.lstHeatedVolumes.Count

            PrintLine(2, NVols)
            If NVols > 0 Then
                PrintLine(2, "    X1htrgl   ", SPC(2), "    X1htrgr   ", SPC(2), "    X2htrgl   ", SPC(2), "    X2htrgr   ", SPC(2), "    X3htrgl   ", SPC(2), "    X3htrgr   ", SPC(2), _
                          "    Volume    ")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")

                ' =================================================================================
                ' Input the XYZ values and gather the volume heat generation sources for all volumes
                ' =================================================================================
                For t = 0 To inpInfo.lstHeatedVolumes.Count - 1

                    ' Each region is written as one coordinate row, in list order, before any
                    ' power rows.
                    Dim _inpHV = inpInfo.lstHeatedVolumes.Item(t)
                    Dim volproc As Double = 0.0

                    ' eltGrpID is tested as a Boolean, so only a nonzero ID sums element volumes.
                    ' Without a group, the printed volume stays 0.
                    If _inpHV.eltGrpID Then

                        ' Group IDs are 1-based, while eltGroups is indexed from 0, so ID 1 reads
                        ' item 0.
                        Dim grp = inpInfo.eltGroups.Item(_inpHV.eltGrpID - 1)
                        For Each elt In grp.elts
                            ' Each element's volume is computed with its own SI thickness and
                            ' added to the running total.
                            volproc += elt.getVolume(elt.Thick_SI)
                        Next

                        ' The total is multiplied by UnitChange twice, that is by its square. For
                        ' example, a UnitChange of 1000 scales a summed 2e-6 to 2.
                        volproc *= UnitChange
                        volproc *= UnitChange
                    End If

                    ' Print the scaled XYZ values
                    Input_HeatedVolume_XYZValues(_inpHV.x1, _inpHV.x2, _inpHV.y1, _inpHV.y2, _inpHV.z1, _inpHV.z2, volproc)

                Next

                ' =================================================================================
                ' Print all the gathered volume heat generation sources
                ' =================================================================================
                For t = 0 To inpInfo.lstHeatedVolumes.Count - 1

                    ' This second pass keeps power rows apart from the coordinate table. Regions
                    ' are taken in the same order, so the nth power row belongs to the nth
                    ' coordinate row.
                    Dim itm = inpInfo.lstHeatedVolumes.Item(t)

                    ' The header is repeated before every region's values row, so each region
                    ' appears with its own two-line header.
                    Input_HeatedVolume_PowerHeader()
                    Input_HeatedVolume_PowerValues(itm.hvol, itm.volHeatSI, itm.NFTab, itm.eltGrpID)
                Next
            End If

        End Sub

        ''' <summary>
        ''' Print EFLO xyz values
        ''' </summary>
        ''' <param name="x1">x1 coordinate</param>
        ''' <param name="x2">x2 coordinate</param>
        ''' <param name="y1">y1 coordinate</param>
        ''' <param name="y2">y2 coordinate</param>
        ''' <param name="z1">z1 coordinate</param>
        ''' <param name="z2">z2 coordinate</param>
        Private Sub Input_HeatedVolume_XYZValues(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal z1 As Double, ByVal z2 As Double, ByVal vol As Double)
            ' *** XYZ coordinates
            PrintLine(2, Utility.CSciStrInvariant(x1, "#.00000000e+00"), TAB(17), _
                            Utility.CSciStrInvariant(x2, "#.00000000e+00"), TAB(33), Utility.CSciStrInvariant(y1, "#.00000000e+00"), TAB(49), _
                            Utility.CSciStrInvariant(y2, "#.00000000e+00"), TAB(65), Utility.CSciStrInvariant(z1, "#.00000000e+00"), TAB(81), _
                            Utility.CSciStrInvariant(z2, "#.00000000e+00"), TAB(97), _
                            Utility.CSciStrInvariant(vol, "#.00000000e+00"))
        End Sub

        ''' <summary>
        ''' Print EFLO heated volume power header
        ''' </summary>
        Private Sub Input_HeatedVolume_PowerHeader()
            ' Input the power data for each region
            PrintLine(2, " ")
            ' Each label is padded to the width that the TAB positions in
            ' Input_HeatedVolume_PowerValues use for the values under it.
            PrintLine(2, " Type ", SPC(2), " Method ", SPC(2), " Pwr Type ", SPC(2), "VolumetricHeat", SPC(2), "   Current    ", SPC(2), "     Rho      ", SPC(2), _
                "    Alpha     ", SPC(2), "    Tref      ", SPC(2), "   Dir    ", SPC(2), "  NFTab   ", SPC(2), "EltGrpID ")
            PrintLine(2, "------", SPC(2), "--------", SPC(2), "----------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                "--------------", SPC(2), "----------", SPC(2), "----------", SPC(2), "----------")
        End Sub

        ''' <summary>
        ''' Print the eflo Heated Volume power values
        ''' </summary>
        ''' <param name="hvol">Heated volumes</param>
        ''' <param name="VolHeat">Volumetric heat</param>
        ''' <param name="NFTab">Table id</param>
        ''' <param name="eltGrpID">Element group id</param>
        Private Sub Input_HeatedVolume_PowerValues(ByVal hvol As BCHeatedVolume.HeatedVolume, ByVal VolHeat As Single, ByVal NFTab As Integer, ByVal eltGrpID As Integer)
            ' DataSW fills both the Type and Method columns. Pwr Type, Current, Rho, Alpha and
            ' Tref are written as 0 and Dir as 1, so only the volumetric heat, NFTab and eltGrpID
            ' vary between regions.
            PrintLine(2, TAB(3), hvol.DataSW, TAB(12), hvol.DataSW, TAB(22), "0", TAB(31), Utility.CSciStrInvariant(VolHeat, "#.00000000e+00"), _
                            TAB(53), "0", TAB(69), "0", TAB(85), "0", TAB(101), "0", _
                            TAB(116), "1", TAB(127), NFTab, TAB(140), eltGrpID)

            ' When DataSW is 1, the functions and tables follow directly after the values row,
            ' together with the power unit's multiplier and constant.
            If hvol.DataSW = 1 Then Input_BC_FunsTabs(hvol.Functs, hvol.Tables, EMod.PowerUnit.ConversionMult, EMod.PowerUnit.ConversionConst)

        End Sub

        ' ***********************************************************

        Private Sub Input_HeatExSurf(ByVal surf As GlbSurface.Surface, ByVal ID As Integer,
                                     ByVal mdot As Single, ByVal Cp As Single, ByVal h As Single, ByVal hxin As Integer, ByVal temp As Single, ByVal dir As Int16)

            ' Local copies of the corners are what RoundAndChangeUnit receives, so the surface's
            ' own X1 to Z2 are not passed to it.
            Dim X1 As Double = surf.X1
            Dim Y1 As Double = surf.Y1
            Dim Z1 As Double = surf.Z1
            Dim X2 As Double = surf.X2
            Dim Y2 As Double = surf.Y2
            Dim Z2 As Double = surf.Z2

            Dim OrientFlag As Int16
            ' The flag's magnitude is the axis number (1 for X, 2 for Y, 3 for Z). Its sign is
            ' negative for the 1 side and positive for the 2 side, so Y2 gives +2. A direction
            ' matching none of the six cases leaves it at 0.
            Dim ld = surf.GetGlobalDirection()
            Select Case ld
                Case GlbGeom.SurfDirEnum.X1
                    OrientFlag = -1
                Case GlbGeom.SurfDirEnum.X2
                    OrientFlag = +1
                Case GlbGeom.SurfDirEnum.Y1
                    OrientFlag = -2
                Case GlbGeom.SurfDirEnum.Y2
                    OrientFlag = +2
                Case GlbGeom.SurfDirEnum.Z1
                    OrientFlag = -3
                Case GlbGeom.SurfDirEnum.Z2
                    OrientFlag = +3
            End Select

            ' Rounding and the UnitChange scaling happen together before printing, so the row
            ' holds the scaled box, not the surface's stored values.
            RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, UnitChange)

            ' The row order is ID, the box as X1 X2 Y1 Y2 Z1 Z2, mdot, Cp, h, the orientation
            ' flag, dir, hxin and temp. The real values use the same scientific format as the
            ' other sections, and the integers are printed as they are.
            PrintLine(2, ID, SPC(5), Utility.CSciStrInvariant(X1, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(X2, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(Y1, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(Y2, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(Z1, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(Z2, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(mdot, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(Cp, "#.00000000e+00"), SPC(2), _
                                        Utility.CSciStrInvariant(h, "#.00000000e+00"), SPC(2), _
                                        OrientFlag, SPC(2), dir, SPC(2), _
                                        hxin, SPC(2), Utility.CSciStrInvariant(temp, "#.00000000e+00"))

        End Sub

    End Class

End Module
