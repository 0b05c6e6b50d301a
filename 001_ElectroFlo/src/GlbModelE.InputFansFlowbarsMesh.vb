' Writes a group of sections of a text input file on file number 2: fan parameters, flowbar
' segments, an inlet/outlet feed pair, a ThermoFlo block with a count of 0, and the mesh spacing.
' Each routine prints a banner and an item count. When the count is above zero, it also prints a
' column header and then one row per item. Length values are scaled by Me.UnitChange, and power
' and flow rates go through the user-unit-to-SI conversion before being written. Every routine
' writes to file number 2, so that file must already be open when any of them runs, and the rows
' of each section follow the order of its header.
Option Strict Off
Option Explicit On

Imports System.IO
Imports ElectroFlo.GlbUtilityE.Utility

Partial Module GlbModelE
    Partial Public Class EModel

#Region " Input Files "
        ''' <summary>
        ''' Writes one fan row per included fan that qualifies. For a fan-curve fan, its Q–Dp table
        ''' follows directly under the row. Before any rows, it writes a count that the reader of
        ''' the file uses to know how many rows follow, so the counting loop and the writing loop
        ''' must accept the same fans.
        ''' </summary>
        Private Sub Input_Fans()
            Dim i As Integer
            Dim L1 As Double, L2 As Double, WL1 As Double, WL2 As Double, Hl1 As Double
            Dim HL2 As Double, RL1 As Double, RL2 As Double
            Dim fan As BCFan.Fan
            PrintLine(2, "---------------------------------------------------------------")
            PrintLine(2, "<< Fan Parameters >>")
            PrintLine(2, "[IFanMX]")
            ' print data
            Dim nFan As Integer
            Dim FanQDp As BCFan.Fan.Q_Dp
            Dim PlaneID As Byte
            Dim Dir As Short
            Dim nTable As Integer
            Dim HubX As Double, RadFan As Double
            Dim fanblk As GlbBlk.Block
            Dim blnClTp As Byte      '=1 for Clock-Wise, =2 for else
            ' A fan is counted when it is included and either sits on a region or belongs to a
            ' block whose solid is included. The writing loop below tests the same condition in
            ' one expression.
            nFan = 0
            'No of Fan's
            For Each fan In EMod.BCFans.Values
                If fan.Include Then
                    If fan.PlaneSW = BCFan.Fan.PlaneSelection.Block Then
                        If (fan.Blk.Solid.Include) Then
                            nFan = nFan + 1
                        End If
                    Else
                        nFan = nFan + 1
                    End If
                End If
            Next
            PrintLine(2, nFan)   'print no of fan
            If nFan > 0 Then
                PrintLine(2)
                PrintLine(2, "    X1FanL          X1FanR          X2FanL          X2FanR          X3FanL          X3FanR         Cir_OrgX        Cir_Orgy        Cir_Orgz        Rad_Fan      Radh_Fan     Hub%   CS   Dir  NPt  swSwirl  SwrlTp    RPM" & vbTab & "  Slip   SwrlMg   HPower  flowType   Flow    flowRateType  ClckWiseTp")
                PrintLine(2, "--------------  --------------  --------------  --------------  --------------  --------------  --------------  --------------  --------------  --------------  ---------    -----  ---  ---  ---  ------    -----     ---- ----   ------   -----    -------   ----     -------      --------")  ' RPM/Slip is = 8 digit wide
                ' These defaults are declared once outside the loop. Any of them that a branch
                ' below does not assign keeps its value from the previous fan. For example,
                ' dirIndex changes only in the six direction cases, and FlowRateType changes only
                ' for fixed-flow fans.
                Dim fanShape As Byte = 1
                Dim dirIndex As Short = 3    'flow is in z direction
                Dim blnNoTDat As Integer = 0
                Dim Radh_Fan As Single = 0.0!, hubSizePctg As Single = 0.0!
                Dim blnSwirl As Byte = 0
                Dim swirlType As Byte = 1
                Dim fanRPM As Single = 0.0!   'RPM
                Dim SlipVar As Single = 0.05  'Slip Variable
                Dim SwrlMg As Single = 0.0!   'Swirl Magnitude
                Dim HPower As Single = 0.0!
                Dim flowType As Byte = 0    'Flow Type
                Dim FanFlowRate As Single = 0.0!
                Dim FlowRateType As Byte = 1   'volumetric flow rate
                Dim clockWiseType As Byte = 1   'default is clock wise

                For Each fan In Me.BCFans.Values
                    If fan.Include AndAlso (fan.PlaneSW = BCFan.Fan.PlaneSelection.Region OrElse fan.Blk.Solid.Include) Then
                        Dir = fan.Direction
                        'Dir Index
                        Select Case fan.Direction
                            Case GlbGeom.PlnDirEnum.Xneg
                                dirIndex = -1
                            Case GlbGeom.PlnDirEnum.Yneg
                                dirIndex = -2
                            Case GlbGeom.PlnDirEnum.Zneg
                                dirIndex = -3
                            Case GlbGeom.PlnDirEnum.Xpos
                                dirIndex = 1
                            Case GlbGeom.PlnDirEnum.Ypos
                                dirIndex = 2
                            Case GlbGeom.PlnDirEnum.Zpos
                                dirIndex = 3
                        End Select
                        ' A circular hub is written as a radius, half of hubDiameter, with a
                        ' percentage of 0. A non-circular hub is written as a fraction with a
                        ' radius of 0, so 25 becomes 0.25. Fan power is written only when the fan
                        ' has a hub; otherwise it is 0.
                        If fan.isHub Then
                            If fan.blnCircular Then
                                Radh_Fan = fan.hubDiameter / 2
                                hubSizePctg = 0
                            Else
                                Radh_Fan = 0
                                hubSizePctg = fan.hubSizePctg * 0.01
                            End If
                            HPower = fan.power
                        Else
                            Radh_Fan = 0.0
                            hubSizePctg = 0.0
                            HPower = 0.0
                        End If
                        ' Swirl is written only for circular fans with swirl on. In RPM mode (type
                        ' 1), the slip factor is turned from a percentage into a fraction, so 5
                        ' becomes 0.05, and the magnitude is 0. In the other mode (type 2), RPM
                        ' and slip are 0 and the swirl magnitude is written as given.
                        If fan.blnCircular AndAlso fan.isSwirl Then
                            blnSwirl = 1
                            'Swirl Type Index
                            If fan.isClockWise Then
                                clockWiseType = 1
                            Else
                                clockWiseType = 2
                            End If

                            'rmp or slip?
                            If fan.isRPM Then
                                swirlType = 1  'rpm =1
                                fanRPM = fan.rpm
                                SlipVar = fan.slippingFactor * 0.01
                                SwrlMg = 0.0!
                            Else
                                swirlType = 2  'slip =2
                                fanRPM = 0.0
                                SlipVar = 0.0
                                SwrlMg = fan.magnitude
                            End If
                        Else
                            blnSwirl = 0
                            swirlType = 1
                            fanRPM = 0.0
                            SlipVar = 0.0
                            SwrlMg = 0.0
                            clockWiseType = 1
                        End If

                        ' A circular fan is written as the box around its circle. Along the flow
                        ' axis, the box spans the fan or block extent. Across the flow, it spans
                        ' centre ± radius. HubX, Hl1 and Hl2 form the centre point, placed on one
                        ' face of the axial extent.
                        If fan.blnCircular Then
                            fanShape = 2     '=2 for circular
                            RadFan = fan.Radius
                            If fan.PlaneSW = BCFan.Fan.PlaneSelection.Region Then     ' if is Surface Fans
                                ' For region fans, Width1/Width2 give the extent along the flow
                                ' axis and Coff1/Coff2 give the centre in the two other axes.
                                ' Example, Xpos: Width1=0, Width2=0.1, Coff1=0.5, Coff2=0.3, R=0.2
                                ' gives L=0..0.1, WL=0.3..0.7, RL=0.1..0.5 and HubX=0.
                                Select Case fan.Direction
                                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                        L1 = fan.Width1
                                        L2 = fan.Width2
                                        Hl1 = fan.Coff1
                                        Hl2 = fan.Coff2
                                        WL1 = Hl1 - RadFan
                                        WL2 = Hl1 + RadFan
                                        RL1 = Hl2 - RadFan
                                        RL2 = Hl2 + RadFan
                                        ' On the flow axis, the centre coordinate takes the upper
                                        ' bound for a negative direction and the lower bound for a
                                        ' positive one. The Y and Z cases below follow the same
                                        ' rule, using Hl1 and Hl2 instead.
                                        If fan.Direction = GlbGeom.PlnDirEnum.Xneg Then
                                            HubX = L2
                                        Else
                                            HubX = L1
                                        End If
                                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                        WL1 = fan.Width1
                                        WL2 = fan.Width2
                                        HubX = fan.Coff1
                                        Hl2 = fan.Coff2
                                        L1 = HubX - RadFan
                                        L2 = HubX + RadFan
                                        RL1 = Hl2 - RadFan
                                        RL2 = Hl2 + RadFan
                                        If fan.Direction = GlbGeom.PlnDirEnum.Yneg Then
                                            Hl1 = WL2
                                        Else
                                            Hl1 = WL1
                                        End If
                                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                        RL1 = fan.Width1
                                        RL2 = fan.Width2
                                        HubX = fan.Coff1
                                        Hl1 = fan.Coff2
                                        L1 = HubX - RadFan
                                        L2 = HubX + RadFan
                                        WL1 = Hl1 - RadFan
                                        WL2 = Hl1 + RadFan
                                        If fan.Direction = GlbGeom.PlnDirEnum.Zneg Then
                                            Hl2 = RL2
                                        Else
                                            Hl2 = RL1
                                        End If
                                    Case Else

                                End Select
                            Else
                                fanblk = fan.Blk
                                ' For block fans, the axial extent comes from the block bounds.
                                ' Coff1/Coff2 are offsets from the block midpoint in the two cross
                                ' axes. For example, with Y1=0, Y2=1 and Coff1=0.1, the centre is
                                ' at y=0.6.
                                Select Case fan.Direction
                                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                        L1 = fanblk.X1
                                        L2 = fanblk.X2
                                        Hl1 = fan.Coff1 + (fanblk.Y1 + fanblk.Y2) / 2
                                        Hl2 = fan.Coff2 + (fanblk.Z1 + fanblk.Z2) / 2
                                        WL1 = Hl1 - RadFan
                                        WL2 = Hl1 + RadFan
                                        RL1 = Hl2 - RadFan
                                        RL2 = Hl2 + RadFan
                                        If fan.Direction = GlbGeom.PlnDirEnum.Xneg Then
                                            HubX = L2
                                        Else
                                            HubX = L1
                                        End If
                                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                        WL1 = fanblk.Y1
                                        WL2 = fanblk.Y2
                                        HubX = fan.Coff1 + (fanblk.X1 + fanblk.X2) / 2
                                        Hl2 = fan.Coff2 + (fanblk.Z1 + fanblk.Z2) / 2
                                        L1 = HubX - RadFan
                                        L2 = HubX + RadFan
                                        RL1 = Hl2 - RadFan
                                        RL2 = Hl2 + RadFan
                                        If fan.Direction = GlbGeom.PlnDirEnum.Yneg Then
                                            Hl1 = WL2
                                        Else
                                            Hl1 = WL1
                                        End If
                                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                        RL1 = fanblk.Z1
                                        RL2 = fanblk.Z2
                                        HubX = fan.Coff1 + (fanblk.X1 + fanblk.X2) / 2
                                        Hl1 = fan.Coff2 + (fanblk.Y1 + fanblk.Y2) / 2
                                        L1 = HubX - RadFan
                                        L2 = HubX + RadFan
                                        WL1 = Hl1 - RadFan
                                        WL2 = Hl1 + RadFan
                                        If fan.Direction = GlbGeom.PlnDirEnum.Zneg Then
                                            Hl2 = RL2
                                        Else
                                            Hl2 = RL1
                                        End If
                                    Case Else

                                End Select
                            End If
                        Else
                            ' Square fans write their box as it stands. HubX, Hl1, Hl2 and RadFan
                            ' are set to zero in this branch.
                            fanShape = 1     '= 1 for Square Fan
                            HubX = 0 : Hl1 = 0 : Hl2 = 0 : RadFan = 0
                            ' A region square fan takes its box from its own X/Y/Z bounds. A block
                            ' square fan takes the box from its block.
                            If fan.PlaneSW = BCFan.Fan.PlaneSelection.Region Then
                                L1 = fan.X1
                                L2 = fan.X2
                                WL1 = fan.Y1
                                WL2 = fan.Y2
                                RL1 = fan.Z1
                                RL2 = fan.Z2
                            Else
                                fanblk = fan.Blk
                                L1 = fanblk.X1
                                L2 = fanblk.X2
                                WL1 = fanblk.Y1
                                WL2 = fanblk.Y2
                                RL1 = fanblk.Z1
                                RL2 = fanblk.Z2
                            End If
                        End If
                        ' Change Units
                        RoundAndChangeUnit(L1, WL1, RL1, L2, WL2, RL2, Me.UnitChange)
                        ' The centre coordinates and both radii are multiplied by the same
                        ' UnitChange factor used for the six box bounds in the call just above.
                        HubX = HubX * Me.UnitChange
                        Hl1 = Hl1 * Me.UnitChange
                        Hl2 = Hl2 * Me.UnitChange
                        RadFan = RadFan * Me.UnitChange
                        ' Radh_Fan is Single, while the product with UnitChange is Double, so CSng
                        ' narrows the result back before it is stored.
                        Radh_Fan = CSng(Radh_Fan * Me.UnitChange)
                        ' HPower is passed to the SI conversion for the power quantity before
                        ' printing, so the file receives watts, as the inline note says.
                        GlbDefinition.User.Convert_Value_To_SI(HPower, GlbUnitE.EnumUnitE.Power)     'to watt
                        'print data
                        If fan.flowType = BCFan.Fan.FanFlowTypeEnum.FanCurve Then            'Variable Table
                            flowType = 0
                            FanFlowRate = 0.0
                            nTable = fan.lstQDps.Count
                        ElseIf fan.flowType = BCFan.Fan.FanFlowTypeEnum.FixedFlow Then                                                     'Constant Value
                            flowType = 1  '(from flow box)
                            If fan.isVolumetricFlowRate Then
                                FlowRateType = 1
                                FanFlowRate = fan.volumetricFlowRate
                                GlbDefinition.User.Convert_Value_To_SI(FanFlowRate, GlbUnitE.EnumUnitE.Volumetric_Flow_Rate)
                            Else
                                FlowRateType = 2
                                FanFlowRate = fan.massFlowRate
                                GlbDefinition.User.Convert_Value_To_SI(FanFlowRate, GlbUnitE.EnumUnitE.Mass_Flow_Rate)
                            End If
                            nTable = 0
                        End If
                        ' The values on this row follow the order of the header columns written
                        ' above. Byte, Short and Integer fields are printed directly. Floating
                        ' values go through CStrInvariant.
                        PrintLine(2, CStrInvariant(L1), SPC(2), CStrInvariant(L2), SPC(2), CStrInvariant(WL1), SPC(2), CStrInvariant(WL2), SPC(2), CStrInvariant(RL1), SPC(2), CStrInvariant(RL2), SPC(2), CStrInvariant(HubX), SPC(2), CStrInvariant(Hl1), SPC(2), CStrInvariant(Hl2), SPC(2), CStrInvariant(RadFan), SPC(2), CStrInvariant(Radh_Fan), SPC(2), CStrInvariant(hubSizePctg), SPC(2), fanShape, SPC(2), dirIndex, SPC(2), nTable, SPC(2), blnSwirl, SPC(2), swirlType, SPC(2), CStrInvariant(fanRPM), SPC(2), CStrInvariant(SlipVar), SPC(2), CStrInvariant(SwrlMg), SPC(2), CStrInvariant(HPower), SPC(2), flowType, SPC(2), CStrInvariant(FanFlowRate), SPC(2), FlowRateType, SPC(2), clockWiseType)
                        'Only if variable
                        If fan.flowType = BCFan.Fan.FanFlowTypeEnum.FanCurve Then
                            PrintLine(2, SPC(7), "    Fan DP          Fan Q     ")
                            PrintLine(2, SPC(7), "--------------  --------------")
                            ' The fan's own list is sorted in place by ascending Q, so the model's
                            ' list stays reordered after writing. Each table row gives Dp first
                            ' and then Q, and the number of rows equals the nTable value already
                            ' written.
                            fan.lstQDps.Sort(Function(x, y) x.Q.CompareTo(y.Q))
                            For Each FanQDp In fan.lstQDps
                                PrintLine(2, SPC(7), CStrInvariant(FanQDp.Dp), SPC(2), CStrInvariant(FanQDp.Q))
                            Next
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' The written count is the total number of segments across included flowbars, not the
        ''' number of bars, because each segment gets its own row.
        ''' </summary>
        Private Sub Input_Flowbars()
            Dim iFB As Integer
            Dim lstF As List(Of BCFlowBarE.EFlowBarE.FBSegment)
            Dim lst As New List(Of BCFlowBarE.EFlowBarE)
            Dim FB As BCFlowBarE.EFlowBarE
            Dim xmin As Double, ymin As Double, zmin As Double
            Dim xmax As Double, ymax As Double, zmax As Double
            Dim Dir As Short
            Dim fbName As String
            Dim radius As Double
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Flowbars >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")
            'figure out number of flow bars
            iFB = 0
            ' Only included bars are collected into lst, so the writing loop needs no second
            ' Include test.
            For Each FB In Me.lstFlowBars
                If FB.Include Then
                    lst.Add(FB)
                    iFB += FB.lstFBSegments.Count
                End If
            Next
            ' ifb1 is a 1-based row ID that keeps counting across all bars. cnt restarts at 1 for
            ' each bar and only serves as the name suffix.
            Dim ifb1 As Integer = 0
            PrintLine(2, iFB)
            If iFB > 0 Then
                PrintLine(2, "ID" & vbTab & "    XL       XR       YL       YR      ZL       ZR     radius    Dir    Type        UniqueName")
                PrintLine(2, "-----  -------   -------  -------  ------- -------  ------- -------   ------  -----   -------------------")

                For Each FB In lst
                    ' The unique name joins assembly, part and flowbar names with dots. The
                    ' segment number is then added, giving for example A.P.FB1.2 for a bar's
                    ' second segment.
                    fbName = FB.PartPtr.AssemblyPtr.Name & "." & FB.PartPtr.Name & "." & FB.Name
                    Dim cnt As Integer = 0
                    For Each f In FB.lstFBSegments
                        ifb1 += 1
                        cnt += 1
                        Dim namecnt As String = fbName & "." & cnt
                        ' The type column is written as the fixed text -1 for every segment.
                        Dim type As String = "-1"
                        ' The direction is taken from the first axis, checked in X, Y, Z order, on
                        ' which start and end differ. It is negative when the start is greater
                        ' than the end. For example, start (0,0,0) and end (0,-1,0) give -2. A
                        ' segment whose points match on all three axes falls through to +3.
                        If f.ptStart.X <> f.ptEnd.X Then
                            If f.ptStart.X > f.ptEnd.X Then
                                Dir = -1
                            Else
                                Dir = 1
                            End If
                        ElseIf f.ptStart.Y <> f.ptEnd.Y Then
                            If f.ptStart.Y > f.ptEnd.Y Then
                                Dir = -2
                            Else
                                Dir = 2
                            End If
                        Else
                            If f.ptStart.Z > f.ptEnd.Z Then
                                Dir = -3
                            Else
                                Dir = 3
                            End If
                        End If
                        ' The min and max variables first receive the global start and end
                        ' coordinates. FixLeftRight is then called on all six values before they
                        ' are scaled and written as the bounds.
                        f.ptStart.GetXYZGlb(xmin, ymin, zmin, "")
                        f.ptEnd.GetXYZGlb(xmax, ymax, zmax, "")
                        'Radius
                        Select Case f.Shape
                            ' A rectangular section is written as the radius of the circle with
                            ' the same area, sqrt(W·H/π). For example, W=H=0.1 gives about 0.0564.
                            ' Oval and other shapes use sqrt(W·H/4), so W=0.2 and H=0.05 give
                            ' 0.05.
                            Case BCFlowBarE.EFlowBarE.FBTypeEnum.Rectangular
                                radius = Math.Sqrt((f.Width * f.Height) / Math.PI)
                            Case BCFlowBarE.EFlowBarE.FBTypeEnum.Oval
                                radius = Math.Sqrt(f.Width * f.Height * 0.25)
                            Case Else
                                radius = Math.Sqrt(f.Width * f.Height * 0.25)
                        End Select
                        ' The radius is scaled by UnitChange on its own here, apart from the six
                        ' bounds handled by RoundAndChangeUnit below.
                        radius = radius * UnitChange
                        GlbDefinition.User.FixLeftRight(xmin, xmax, ymin, ymax, zmin, zmax)
                        RoundAndChangeUnit(xmin, xmax, ymin, ymax, zmin, zmax, Me.UnitChange)
                        ' The unique name is wrapped in single quotes in the written row.
                        PrintLine(2, ifb1, SPC(2), CStrInvariant(xmin), SPC(2), CStrInvariant(xmax), SPC(2), CStrInvariant(ymin), SPC(2), CStrInvariant(ymax), SPC(2), CStrInvariant(zmin), SPC(2), CStrInvariant(zmax), SPC(2), CStrInvariant(radius), SPC(2), Dir, SPC(2), type, SPC(2), "'" & namecnt & "'")
                    Next
                Next

            End If
        End Sub

        ''' <summary>
        ''' Writes a flag rather than a count: 1 if at least one inlet/outlet is included, otherwise
        ''' 0. When the flag is set, a single row is written pairing the entries stored under the
        ''' keys Inlet and Outlet, whether or not those two entries are themselves included.
        ''' </summary>
        Private Sub Input_ADFlo_Feed()
            Dim iflg As Integer
            Dim xmini As Double, xmaxi As Double, ymini As Double, ymaxi As Double, zmini As Double, zmaxi As Double
            Dim xmino As Double, xmaxo As Double, ymino As Double, ymaxo As Double, zmino As Double, zmaxo As Double
            Dim PlaneID As Byte
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< ADFlo Feed >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")
            iflg = 0
            If EMod.BCInletOutlets.Count > 0 Then
                ' The loop stops at the first included entry, since only the presence of one
                ' matters.
                For Each IO As BCInletOutlet.InletOutlet In EMod.BCInletOutlets.Values
                    If IO.Include Then
                        iflg = 1
                        Exit For
                    End If
                Next
            End If

            PrintLine(2, iflg)
            If iflg > 0 Then
                PrintLine(2, "DATA" & vbTab & " Dir    XLin      XRin     YLin     YRin    ZLin     ZRin         XLout     XRout    YLout    YRout   ZLout    ZRout")
                PrintLine(2, "-----  ----   -------   -------  -------  ------- -------  -------      -------   -------  -------  ------- -------  -------")
                Dim pI As BCInletOutlet.InletOutlet = EMod.BCInletOutlets("Inlet")
                Dim pO As BCInletOutlet.InletOutlet = EMod.BCInletOutlets("Outlet")
                Dim DATA As Integer = 1
                ' The inlet direction is reduced with Mod 3, which gives 0, 1 or 2 for
                ' non-negative values, and offset from Xpos. The result is then passed to
                ' getInpPlnDir_Not_Curr_HFlux to get the written code. The outlet's direction is
                ' not used.
                Dim Dir As Byte = getInpPlnDir_Not_Curr_HFlux(pI.direction Mod 3 + GlbGeom.PlnDirEnum.Xpos)
                xmini = pI.X1
                xmaxi = pI.X2
                ymini = pI.Y1
                ymaxi = pI.Y2
                zmini = pI.Z1
                zmaxi = pI.Z2
                xmino = pO.X1
                xmaxo = pO.X2
                ymino = pO.Y1
                ymaxo = pO.Y2
                zmino = pO.Z1
                zmaxo = pO.Z2
                ' The inlet and outlet boxes go through RoundAndChangeUnit separately, each with
                ' the current unit factor, before one combined row is written.
                RoundAndChangeUnit(xmini, ymini, zmini, xmaxi, ymaxi, zmaxi, Me.UnitChange)
                RoundAndChangeUnit(xmino, ymino, zmino, xmaxo, ymaxo, zmaxo, Me.UnitChange)
                ' DATA is written as 1, followed by the direction code, the six inlet bounds and
                ' then the six outlet bounds, matching the header above.
                PrintLine(2, DATA, SPC(2), Dir, SPC(2), CStrInvariant(xmini), SPC(2), CStrInvariant(xmaxi), SPC(2), CStrInvariant(ymini), SPC(2), CStrInvariant(ymaxi), SPC(2), CStrInvariant(zmini), SPC(2), CStrInvariant(zmaxi), SPC(2), CStrInvariant(xmino), SPC(2), CStrInvariant(xmaxo), SPC(2), CStrInvariant(ymino), SPC(2), CStrInvariant(ymaxo), SPC(2), CStrInvariant(zmino), SPC(2), CStrInvariant(zmaxo))
            End If
        End Sub

        ''' <summary>
        ''' Writes the ThermoFlo section with a fixed count of 0 and no rows, then the separator
        ''' line that closes the group.
        ''' </summary>
        Private Sub Input_ThermoFlo_InOut()
            PrintLine(2, "<< ThermoFlo In/Out >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")
            PrintLine(2, "0")
            PrintLine(2, "==========================================================")
        End Sub

        ''' <summary>
        ''' Writes the minimum cell sizes, then for each axis its cell count followed by one
        ''' numbered line per cell width. All sizes are scaled by UnitChange and formatted with the
        ''' pattern #.00000000e+00.
        ''' </summary>
        Private Sub Input_Mesh()
            Dim ku As Integer
            Dim DX As Double, DZ As Double, DY As Double
            Dim i As Integer, j As Integer, k As Integer
            Dim X1FMIN As Double, X2FMIN As Double, X3FMIN As Double
            PrintLine(2, "<< Meshing Parameters >>")
            PrintLine(2, "    X1FMIN    ", SPC(2), "    X2FMIN    ", SPC(2), "    X3FMIN    ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
            ' The three minimum sizes are read from the mesh properties and scaled before
            ' printing. For example, 0.001 with a UnitChange of 1000 is written as 1.
            X1FMIN = EMod.MeshProperties.X1FMIN
            X2FMIN = EMod.MeshProperties.X2FMIN
            X3FMIN = EMod.MeshProperties.X3FMIN
            X1FMIN = X1FMIN * Me.UnitChange
            X2FMIN = X2FMIN * Me.UnitChange
            X3FMIN = X3FMIN * Me.UnitChange
            PrintLine(2, CSciStrInvariant(X1FMIN, "#.00000000e+00"), SPC(2), CSciStrInvariant(X2FMIN, "#.00000000e+00"), SPC(2), CSciStrInvariant(X3FMIN, "#.00000000e+00"))
            PrintLine(2, "    X Direction")
            PrintLine(2, "[imax]")
            PrintLine(2, EMod.MeshProperties.imax)
            PrintLine(2, "  DX1     ")
            PrintLine(2, "----------")
            ' The width arrays are read with 1-based indices, from 1 up to the axis count. When a
            ' count is 0, only the header lines for that axis are written.
            For i = 1 To EMod.MeshProperties.imax
                DX = EMod.MeshProperties.DXM1(i)
                PrintLine(2, i, SPC(2), CSciStrInvariant(DX * Me.UnitChange, "#.00000000e+00"))
            Next
            PrintLine(2, " ")
            PrintLine(2, "    Y Direction")
            PrintLine(2, "[jmax]")
            PrintLine(2, EMod.MeshProperties.jmax)
            PrintLine(2, "  DX2     ")
            PrintLine(2, "----------")
            ' The Y widths come from DXM2 and the line index is j. The layout is the same as the X
            ' block above.
            For j = 1 To EMod.MeshProperties.jmax
                DY = EMod.MeshProperties.DXM2(j)
                PrintLine(2, j, SPC(2), CSciStrInvariant(DY * Me.UnitChange, "#.00000000e+00"))
            Next
            PrintLine(2, " ")
            PrintLine(2, "    Z Direction")
            PrintLine(2, "[Kmax]")
            PrintLine(2, EMod.MeshProperties.kmax)
            PrintLine(2, "  DX3     ")
            PrintLine(2, "----------")
            ' The Z widths come from DXM3 and are written under the [Kmax] count label.
            For k = 1 To EMod.MeshProperties.kmax
                DZ = EMod.MeshProperties.DXM3(k)
                PrintLine(2, k, SPC(2), CSciStrInvariant(DZ * Me.UnitChange, "#.00000000e+00"))
            Next
        End Sub

#End Region 'Input File

    End Class


End Module
