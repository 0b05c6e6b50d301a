' Defines a serializable fan boundary condition that string-argument commands create, edit and
' delete. Each fan is stored in the model-wide GlbModelE.EMod.BCFans dictionary, and each command
' is echoed back through PrintCmd. A fan plane is either tied to a block (PlaneSW 0) or given its
' own extent (PlaneSW 1), and it is either square or circular. For circular fans, get_fan_bounds
' derives an axis-aligned box from a radius and two center offsets, and set_fan_circular_keyplanes
' writes that box onto the fan's key coordinates. Flow comes either from a list of Q_Dp curve
' points or from one fixed volumetric or mass rate, with optional hub and, for circular fans,
' swirl settings.
Option Explicit On


Module BCFan

    <Serializable()> Public Class Fan
        Inherits GlbBC.BCwBlocks
        ''' <summary>
        ''' Values of PlaneSW: Block = tied to listed blocks, Region = own coordinates.
        ''' </summary>
        Public Enum PlaneSelection As Byte
            ''' <summary>
            ''' The rest of the class compares PlaneSW with the literals 0 and 1 rather than with
            ''' these members, so the numeric values must not change.
            ''' </summary>
            Block = 0
            Region = 1
        End Enum
        ''' <summary>
        ''' Chooses between the box taken from the block or the X/Y/Z inputs and the box derived
        ''' from Radius, Coff1 and Coff2 in get_fan_bounds.
        ''' </summary>
        Public blnCircular As Boolean
        Public Radius As Double 'radius of the fan
        Public Direction As GlbGeom.PlnDirEnum  'indicates the normal direction of the plane
        ''' <summary>
        ''' In region mode Coff1 and Coff2 are absolute center coordinates on the two in-plane axes.
        ''' In block mode get_fan_bounds adds them to the block's mid-point, so they act as offsets
        ''' from the block center.
        ''' </summary>
        Public Coff1 As Double
        Public Coff2 As Double
        'dp and width
        Private Width1_, Width2_ As Double
        ''' <summary>
        ''' The getter's result depends on PlaneSW. Region mode returns the stored value; block mode
        ''' ignores it and returns the first block's lower coordinate on the axis normal to the
        ''' plane. The setter always stores, so a width set in block mode only takes effect after
        ''' switching to region mode.
        ''' </summary>
        Public Property Width1() As Double
            Get
                If Me.PlaneSW = 1 Then
                    Return Width1_
                Else
                    Dim tmpBlk As GlbBlk.Block = Me.Blk
                    ' With no block, Return Nothing in a Double property yields 0. A Direction
                    ' outside the six cases also falls through to the default 0.
                    If tmpBlk Is Nothing Then Return Nothing
                    Select Case Me.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            Return tmpBlk.X1
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            Return tmpBlk.Y1
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            Return tmpBlk.Z1
                    End Select
                End If
            End Get
            Set(ByVal Value As Double)
                Width1_ = Value
            End Set
        End Property
        ''' <summary>
        ''' Mirrors Width1 but yields the upper coordinate on the normal axis (X2, Y2 or Z2) in
        ''' block mode.
        ''' </summary>
        Public Property Width2() As Double
            Get
                If Me.PlaneSW = 1 Then
                    Return Width2_
                Else
                    Dim tmpBlk As GlbBlk.Block = Me.Blk
                    If tmpBlk Is Nothing Then Return Nothing
                    Select Case Me.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            Return tmpBlk.X2
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            Return tmpBlk.Y2
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            Return tmpBlk.Z2
                    End Select
                End If
            End Get
            Set(ByVal Value As Double)
                Width2_ = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string rather than failing when no block is attached.
        ''' </summary>
        Public ReadOnly Property BlockName() As String
            Get
                If Me.Blk Is Nothing Then Return ""
                Return Me.Blk.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Treats the first entry of the inherited Blocks list as the fan's single block. The
        ''' getter returns Nothing for an empty list.
        ''' </summary>
        Public Overloads Property Blk() As GlbBlk.Block
            Get
                If Me.Blocks.Count > 0 Then
                    Return Me.Blocks(0)
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As GlbBlk.Block)
                ' Setting Blk replaces every listed block, so the list holds exactly the one
                ' assigned value afterwards.
                Me.Blocks.Clear()
                Me.Blocks.Add(value)
            End Set
        End Property

        ''' <summary>
        ''' Center1 and Center2 return the raw offsets unchanged; in block mode they are not
        ''' resolved against the block center.
        ''' </summary>
        Public ReadOnly Property Center1() As Double
            Get
                Return Coff1
            End Get
        End Property
        Public ReadOnly Property Center2() As Double
            Get
                Return Coff2
            End Get
        End Property

        'data necessary for a fancurve
        Public lstQDps As New List(Of Q_Dp)
        'hub
        Public isHub As Boolean
        ''' <summary>
        ''' hubDiameter is filled for circular fans and hubSizePctg for the others; create_fan and
        ''' modify_fan_hub set only the one matching blnCircular.
        ''' </summary>
        Public hubDiameter As Single
        Public hubSizePctg As Single
        Public power As Single
        'swirl
        Public isSwirl As Boolean
        ''' <summary>
        ''' isRPM selects the swirl input: when true, rpm and slippingFactor are filled; when false,
        ''' magnitude is used.
        ''' </summary>
        Public isRPM As Boolean
        Public rpm As Single
        Public slippingFactor As Single
        Public magnitude As Single
        'flow
        Public flowType As FanFlowTypeEnum  'can be 0 : FanCurve, 1 : fixedFlow
        'fix flow
        Public isVolumetricFlowRate As Boolean
        ''' <summary>
        ''' Only one of volumetricFlowRate and massFlowRate is written per command, chosen by
        ''' isVolumetricFlowRate. The other keeps its previous value.
        ''' </summary>
        Public volumetricFlowRate As Single
        Public massFlowRate As Single

        Public extrudeNegative As Boolean

        Public isClockWise As Boolean

        ''' <summary>
        ''' A flowType that is neither value leaves both the curve list and the flow rates untouched
        ''' in create_fan and modify_fan_data.
        ''' </summary>
        Public Enum FanFlowTypeEnum As Integer
            FanCurve = 0
            FixedFlow = 1
        End Enum

        ''' <summary>
        ''' Filled by set_fan_circular_keyplanes with the box from get_fan_bounds, for all three
        ''' axes, not only the normal one.
        ''' </summary>
        Public X1Bounds, X2Bounds, Y1Bounds, Y2Bounds, Z1Bounds, Z2Bounds As Double
        ''' <summary>
        ''' Every argument arrives as text and is converted in place. A failed CBool, CByte, CInt,
        ''' CSng or CDbl conversion raises an exception before the fan is added to BCFans. The order
        ''' of steps matters: PlaneSW and blnCircular must be known before the helper calls and
        ''' check_fan_parameters, which branch on them.
        ''' </summary>
        Public Sub create_fan(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                              ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, _
                              ByVal Bliststr_ As String, ByVal Direction_ As String, ByVal Circular_ As String, ByVal Radius_ As String, _
                              ByVal Coff1_ As String, ByVal Coff2_ As String, ByVal QDpStr_ As String, ByVal Include_ As String, ByVal Width1_ As String, _
                              ByVal Width2_ As String, ByVal isHub_ As String, ByVal hubDiameter_ As String, ByVal hubSizePctg_ As String, _
                              ByVal power_ As String, ByVal isSwirl_ As String, ByVal isRPM_ As String, ByVal rpm_ As String, _
                              ByVal slipFactor_ As String, ByVal magnitude_ As String, ByVal flowType_ As String, ByVal isVolFlowRate_ As String, _
                              ByVal volFlowRate_ As String, ByVal massFlowRate_ As String, ByVal isClockWise_ As String, ByVal extrudeNeg_ As String)

            ' Wraps the conversion so a bad value surfaces with a readable message instead of the
            ' cast error.
            Try
                blnCircular = CBool(Circular_)
            Catch ex As Exception
                Throw New Exception("Circular parameter must be True or False")
            End Try
            Try
                Me.PlaneSW = CByte(PlaneSW_)
            Catch ex As Exception
                Throw New Exception("PlaneSW parameter must be 0 or 1")
            End Try

            'check if is fan curve
            Me.flowType = CInt(flowType_)
            ' Only a fan curve needs Q/Dp input, so this flag tells check_fan_parameters whether
            ' to require a non-empty curve string.
            Dim isFanCurve As Boolean = False
            If Me.flowType = FanFlowTypeEnum.FanCurve Then isFanCurve = True

            'create the fan temporarily with default values so we can use exisiting subroutines to process the key pts
            If Not blnCircular OrElse Me.PlaneSW = 0 Then
                ' Square fans and block-tied fans reuse the generic helper, which takes the box
                ' from the X/Y/Z inputs or the listed blocks. Circular region fans instead get
                ' default BC values here, and their box is computed later by
                ' set_fan_circular_keyplanes.
                Me.create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, Bliststr_, 0, "", Include_)
            Else 'circular
                'creates default values 
                Me.check_BC_parameters(Name_, 0, Include_)
                Me.setBCValues(Name_, Include_)
            End If

            'check parameter validity
            If GlbDefinition.User.errorCheckName Then
                ' Runs only when name checking is enabled; the fan is later added under
                ' Name_.ToLower().
                If GlbModelE.EMod.BCFans.ContainsKey(Name_) Then Throw New Exception("Name already exists")
            End If
            ' Validation runs after the helper calls because it reads PlaneSW and blnCircular,
            ' which are already set at this point.
            Me.check_fan_parameters(Direction_, Radius_, Coff1_, Coff2_, QDpStr_, Width1_, Width2_, isFanCurve)

            'set circular parameters
            Me.Direction = CInt(Direction_)
            ' Radius and offsets are stored only for circular fans; square fans keep their earlier
            ' or default values.
            If blnCircular Then
                Me.Radius = CDbl(Radius_)
                Me.Coff1 = CDbl(Coff1_)
                Me.Coff2 = CDbl(Coff2_)
                If Me.PlaneSW = 1 Then
                    ' Widths are assigned before set_fan_circular_keyplanes because get_fan_bounds
                    ' reads Width1 and Width2, which return these stored values in region mode.
                    Me.Width1 = CDbl(Width1_)
                    Me.Width2 = CDbl(Width2_)
                    Me.set_fan_circular_keyplanes()
                End If
            End If

            ' Include is the value left by the helper calls above; an excluded fan is still
            ' registered and drawn below.
            If Include = False Then
                unincludeBC()
            End If

            'set fan data
            If Me.flowType = FanFlowTypeEnum.FanCurve Then  'fan curve
                ' The curve string has the form "[q dp][q dp]...". A length of 2 or less, such as
                ' "[]", produces no points. For example, "[1 2][3 4]" loses its last "]" to become
                ' "[1 2][3 4", splits on "]" into "[1 2" and "[3 4", drops each leading "[", and
                ' yields the points (1, 2) and (3, 4).
                If QDpStr_.Length > 2 Then
                    Dim tmp() As String = QDpStr_.Remove(QDpStr_.Length - 1).Split("]")
                    For i As Integer = 0 To tmp.Length - 1
                        tmp(i) = tmp(i).Remove(0, 1)
                        ' Q and Dp must be separated by a single space. Extra spaces give empty
                        ' parts, so CSng fails or the wrong token is read.
                        Dim spl() As String = tmp(i).Split(" ")
                        Dim tmp_Q_Dp As New Q_Dp
                        tmp_Q_Dp.Q = CSng(spl(0))
                        tmp_Q_Dp.Dp = CSng(spl(1))
                        Me.lstQDps.Add(tmp_Q_Dp)
                    Next
                End If
            Else
                If Me.flowType = FanFlowTypeEnum.FixedFlow Then
                    Me.isVolumetricFlowRate = CBool(isVolFlowRate_)
                    If Me.isVolumetricFlowRate Then
                        Me.volumetricFlowRate = CSng(volFlowRate_)
                    Else
                        Me.massFlowRate = CSng(massFlowRate_)
                    End If
                End If

            End If

            'set hub data
            Me.isHub = CBool(isHub_)
            If Me.isHub Then
                ' Circular hubs are sized by diameter and others by percentage; power is stored in
                ' both cases.
                If blnCircular Then
                    Me.hubDiameter = CSng(hubDiameter_)
                Else
                    Me.hubSizePctg = CSng(hubSizePctg_)
                End If
                Me.power = CSng(power_)
            End If

            'set swirl data
            If Me.blnCircular Then
                ' Swirl settings are read only for circular fans in create_fan. modify_fan_data
                ' sets them regardless of shape.
                Me.isSwirl = CBool(isSwirl_)
                If Me.isSwirl Then
                    Me.isRPM = CBool(isRPM_)
                    If Me.isRPM Then
                        Me.rpm = CSng(rpm_)
                        Me.slippingFactor = CSng(slipFactor_)
                    Else
                        Me.magnitude = CSng(magnitude_)
                    End If
                    Me.isClockWise = CBool(isClockWise_)
                End If
            End If

            Me.extrudeNegative = CBool(extrudeNeg_)

            ' The key is lower-cased here; an existing key makes Add throw after all fields above
            ' are already set on this instance.
            GlbModelE.EMod.BCFans.Add(Name_.ToLower(), Me)


            ' Echoes the full command with the original argument text so it can be replayed.
            GlbDefinition.User.PrintCmd("fan.create_fan(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & _
                                        Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & Bliststr_ & ", " & Direction_ & ", " & _
                                        Circular_ & ", " & Radius_ & ", " & Coff1_ & ", " & Coff2_ & ", " & QDpStr_ & ", " & _
                                        Include_ & ", " & Width1_ & ", " & Width2_ & ", " & isHub_ & ", " & hubDiameter_ & ", " & _
                                        hubSizePctg_ & ", " & power_ & ", " & isSwirl_ & ", " & isRPM_ & ", " & rpm_ & ", " & slipFactor_ & ", " & _
                                        magnitude_ & ", " & flowType_ & ", " & isVolFlowRate_ & ", " & volFlowRate_ & ", " & massFlowRate_ & _
                                        ", " & isClockWise_ & ", " & extrudeNeg_ & ")", True)
            GlbDefinition.User.PrintComment("Fan < " & Name_ & " > created successfully.", False)

            ' Redraws the BC view in all 2D windows, then draws this fan.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
            GlbDrawE.Draw_Fan(Me, True)
        End Sub

        Public Sub modify_fan_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                              ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, _
                              ByVal Bliststr_ As String, ByVal Direction_ As String, ByVal Circular_ As String, ByVal Radius_ As String, _
                              ByVal Coff1_ As String, ByVal Coff2_ As String, ByVal Width1_ As String, _
                              ByVal Width2_ As String, ByVal extrudeNegative_ As String)

            ' The fan must already exist under Name_; Item throws for an unknown key.
            Dim tmpFan As Fan = GlbModelE.EMod.BCFans.Item(Name_)
            Try
                tmpFan.blnCircular = CBool(Circular_)
            Catch ex As Exception
                Throw New Exception("Circular parameter must be True or False")
            End Try

            'destroy keypoints if not same plane switch
            Try
                ' When the switch changes to block mode, the fan's key points are removed before
                ' the helper runs again. This leaves none over from the region-mode box.
                If tmpFan.PlaneSW <> CDbl(PlaneSW_) Then
                    tmpFan.PlaneSW = CByte(PlaneSW_)
                    If tmpFan.PlaneSW = 0 Then
                        tmpFan.remove_keypts()
                    End If
                End If
            Catch ex As Exception
                Throw New Exception("PlaneSW parameter must be 0 or 1")
            End Try

            'create the fan temporarily with default values so we can use exisiting subroutines to process the key pts
            If Not tmpFan.blnCircular OrElse tmpFan.PlaneSW = 0 Then
                ' The same dispatch as in create_fan, but it keeps the fan's current Include value
                ' instead of taking one from the command.
                tmpFan.create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, Bliststr_, 0, "", tmpFan.Include)
            Else 'circular
                'creates default values 
                tmpFan.check_BC_parameters(Name_, 0, tmpFan.Include)
                tmpFan.setBCValues(Name_, tmpFan.Include)
            End If

            'check parameter validity
            tmpFan.check_fan_parameters(Direction_, Radius_, Coff1_, Coff2_, "[]", Width1_, Width2_, False)

            'set circular parameters
            tmpFan.Direction = CInt(Direction_)
            ' Reassigned after check_fan_parameters, which already used the value set at the top
            ' of this method.
            tmpFan.blnCircular = CBool(Circular_)
            If tmpFan.blnCircular Then
                tmpFan.Radius = CDbl(Radius_)
                tmpFan.Coff1 = CDbl(Coff1_)
                tmpFan.Coff2 = CDbl(Coff2_)
                If tmpFan.PlaneSW = 1 Then
                    tmpFan.Width1 = CDbl(Width1_)
                    tmpFan.Width2 = CDbl(Width2_)
                    ' Rebuilds the normal-axis key coordinates from the new radius, offsets and
                    ' widths, as in create_fan.
                    tmpFan.set_fan_circular_keyplanes()
                End If
            End If

            'flip the fan direction
            tmpFan.extrudeNegative = CBool(extrudeNegative_)

            ' Only the BC view is redrawn here; the echo lets the plane change be replayed.
            GlbDefinition.User.PrintCmd("fan.modify_fan_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & _
                                        X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & Bliststr_ & ", " & Direction_ & ", " & _
                                        Circular_ & ", " & Radius_ & ", " & Coff1_ & ", " & Coff2_ & ", " & Width1_ & ", " & _
                                        Width2_ & ", " & extrudeNegative_ & ")", True)
            GlbDefinition.User.PrintComment("Fan < " & Name_ & " > modified successfully", False)

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub

        Public Sub modify_fan_data(ByVal Name_ As String, ByVal QDpStr_ As String, ByVal isSwirl_ As String, ByVal isRPM_ As String, _
                                   ByVal rpm_ As String, ByVal slipFactor_ As String, ByVal magnitude_ As String, ByVal flowType_ As String, _
                                   ByVal isVolFlowRate_ As String, ByVal volFlowRate_ As String, ByVal massFlowRate_ As String, _
                                   ByVal isClockWise_ As String)

            ' Curve, swirl and flow settings change without touching geometry, so no redraw
            ' follows.
            Dim tmpFan As Fan = GlbModelE.EMod.BCFans.Item(Name_)

            tmpFan.flowType = CInt(flowType_)

            tmpFan.isSwirl = CBool(isSwirl_)
            ' When swirl is off, the earlier rpm, slip factor, magnitude and direction values stay
            ' stored.
            If tmpFan.isSwirl Then
                tmpFan.isRPM = CBool(isRPM_)
                tmpFan.isClockWise = CBool(isClockWise_)
                If tmpFan.isRPM Then
                    tmpFan.rpm = CSng(rpm_)
                    tmpFan.slippingFactor = CSng(slipFactor_)
                Else
                    tmpFan.magnitude = CSng(magnitude_)
                End If
            End If

            If tmpFan.flowType = FanFlowTypeEnum.FanCurve Then
                ' The old curve is cleared only when the fan curve is chosen; switching to fixed
                ' flow keeps the stored points.
                tmpFan.lstQDps.Clear()
                If QDpStr_.Length > 2 Then
                    Dim tmp() As String = QDpStr_.Remove(QDpStr_.Length - 1).Split("]")
                    For i As Integer = 0 To tmp.Length - 1
                        tmp(i) = tmp(i).Remove(0, 1)
                        Dim spl() As String = tmp(i).Split(" ")
                        Dim tmp_Q_Dp As New Q_Dp
                        tmp_Q_Dp.Q = CSng(spl(0))
                        tmp_Q_Dp.Dp = CSng(spl(1))
                        tmpFan.lstQDps.Add(tmp_Q_Dp)
                    Next
                End If
            Else
                ' The same volumetric-or-mass choice as in create_fan; the rate not chosen keeps
                ' its old value.
                If tmpFan.flowType = FanFlowTypeEnum.FixedFlow Then
                    tmpFan.isVolumetricFlowRate = CBool(isVolFlowRate_)
                    If tmpFan.isVolumetricFlowRate Then
                        tmpFan.volumetricFlowRate = CSng(volFlowRate_)
                    Else
                        tmpFan.massFlowRate = CSng(massFlowRate_)
                    End If
                End If
            End If

            GlbDefinition.User.PrintCmd("fan.modify_fan_data(" & Name_ & ", " & QDpStr_ & ", " & _
                                        isSwirl_ & ", " & isRPM_ & ", " & rpm_ & ", " & slipFactor_ & ", " & _
                                        magnitude_ & ", " & flowType_ & ", " & isVolFlowRate_ & ", " & volFlowRate_ & ", " & _
                                        massFlowRate_ & ", " & isClockWise_ & ")", True)
            GlbDefinition.User.PrintComment("Fan < " & Name_ & " > modified successfully", False)
        End Sub

        Public Sub modify_fan_hub(ByVal Name_ As String, ByVal isHub_ As String, ByVal hubDiameter_ As String, _
                                  ByVal hubSizePctg_ As String, ByVal power_ As String)
            ' Hub changes touch no geometry and trigger no redraw. With isHub false, the old size
            ' and power stay stored.
            Dim tmpFan As Fan = GlbModelE.EMod.BCFans.Item(Name_)
            tmpFan.isHub = CBool(isHub_)
            If tmpFan.isHub Then
                ' Uses the fan's stored shape to decide which size argument to read, so the unused
                ' one may be any text.
                If tmpFan.blnCircular Then
                    tmpFan.hubDiameter = CSng(hubDiameter_)
                Else
                    tmpFan.hubSizePctg = CSng(hubSizePctg_)
                End If


                tmpFan.power = CSng(power_)
            End If
            GlbDefinition.User.PrintCmd("fan.modify_fan_hub(" & Name_ & ", " & isHub_ & ", " & hubDiameter_ & ", " & hubSizePctg_ & ", " & _
                                        power_ & ")", True)
            GlbDefinition.User.PrintComment("Fan < " & Name_ & " > modified successfully", False)
        End Sub

        Public Sub delete_fan(ByVal Name_ As String)
            ' Removal from BCFans is done by the inherited Delete, given the name and the
            ' dictionary.
            Dim tmp_fan As Fan = GlbModelE.EMod.BCFans.Item(Name_)
            Me.Delete(Name_, GlbModelE.EMod.BCFans)

            GlbDefinition.User.PrintCmd("fan.delete_fan(" & Name_ & ")", True)
            GlbDefinition.User.PrintComment("Fan < " & Name_ & " > deleted successfully", False)

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        End Sub

        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            ' Fan color is a single model-wide setting, so changing it through any fan recolors
            ' every fan.
            Dim Bfan As Fan = GlbModelE.EMod.BCFans.Item(name_)
            Dim undoStr As String
            ' The undo command is built before the change so it restores the previous model-wide
            ' color.
            undoStr = "fan.modify_BC_color(" & Bfan.Name & ", " & GlbDefinition.User.getColorName(GlbModelE.EMod.FanColor) & ")"

            'modify the color if name exists
            Dim tmpColor As Color = GlbDefinition.User.getColorFromNameOrARGB(colorStr)
            ' getColorFromNameOrARGB accepts either a color name or an ARGB string.
            GlbModelE.EMod.FanColor = tmpColor


            'print the undo and command
            GlbDefinition.User.PrintUndoRedo(undoStr)
            GlbDefinition.User.PrintCmd("fan.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            GlbDefinition.User.PrintComment("Fan < " & name_ & " > modified successfully", False)

        End Sub

        ''' <summary>
        ''' Fans carry no single BC value, so this override does nothing.
        ''' </summary>
        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            'no values for BC
        End Sub
        ''' <summary>
        ''' Throws on the first invalid input and changes no state. modify_fan_plane passes "[]"
        ''' with isFanCurve False, so the curve check applies only in create_fan.
        ''' </summary>
        Public Sub check_fan_parameters(ByVal Direction_ As String, ByVal Radius_ As String, _
                                        ByVal Coff1_ As String, ByVal Coff2_ As String, ByVal QDpStr_ As String, ByVal Width1_ As String, _
                                        ByVal Width2_ As String, ByVal isFanCurve As Boolean)


            ' OrElse short-circuits, so CInt runs only on numeric text; valid directions are 0 to
            ' 5.
            If Not IsNumeric(Direction_) OrElse CInt(Direction_) < 0 OrElse CInt(Direction_) > 5 Then Throw New Exception("Direction is invalid")

            'check circular parameters
            If blnCircular Then
                ' The number check comes first so CDbl never sees non-numeric text; zero and
                ' negative radii are rejected.
                If Not IsNumeric(Radius_) Then Throw New Exception("Radius must be a number greater than 0")
                If CDbl(Radius_) <= 0 Then Throw New Exception("Radius must be a number greater than 0")
                If Not IsNumeric(Coff1_) Then Throw New Exception("Center offset 1 must be a number")
                If Not IsNumeric(Coff2_) Then Throw New Exception("Center offset 2 must be a number")
                ' Widths are required only for circular region fans, the one case where create_fan
                ' and modify_fan_plane read them.
                If Me.PlaneSW = 1 Then
                    If Not IsNumeric(Width1_) Then Throw New Exception("Width 1 must be a number")
                    If Not IsNumeric(Width2_) Then Throw New Exception("Width 2 must be a number")
                End If
            End If

            'fan is used as a fan curve
            If isFanCurve Then
                ' Only an empty string is rejected; "[]" passes here and yields an empty curve.
                If QDpStr_ = "" Then Throw New Exception("Please enter at least one set of Q and Dp values")
            End If
        End Sub

        ''' <summary>
        ''' Resolves the circular fan's box and stores all six bounds. It then updates only the pair
        ''' of key coordinates on the normal axis. create_fan and modify_fan_plane call it only with
        ''' PlaneSW 1.
        ''' </summary>
        Public Sub set_fan_circular_keyplanes()
            'circular keyplanes
            Dim X1B As Double = 0
            Dim X2B As Double = 0
            Dim Y1B As Double = 0
            Dim Y2B As Double = 0
            Dim Z1B As Double = 0
            Dim Z2B As Double = 0
            ' ByRef locals receive the box; they start at 0 so any Direction outside the six cases
            ' leaves a zero box.
            Me.get_fan_bounds(X1B, X2B, Y1B, Y2B, Z1B, Z2B)

            X1Bounds = X1B
            X2Bounds = X2B
            Y1Bounds = Y1B
            Y2Bounds = Y2B
            Z1Bounds = Z1B
            Z2Bounds = Z2B

            Select Case Direction
                Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                    ' In block mode the normal-axis key points are removed instead of being moved,
                    ' and the method returns before assigning coordinates.
                    If Me.PlaneSW = 0 Then
                        remove_keypt(Me.X1Key, GlbModelE.EMod.MeshProperties.KeyPntsX)
                        remove_keypt(Me.X2Key, GlbModelE.EMod.MeshProperties.KeyPntsX)
                        Exit Sub
                    End If

                    ' Only X1/X2 change for an X-normal fan; Y and Z key coordinates keep the
                    ' helper's values.
                    Me.X1 = X1B
                    Me.X2 = X2B
                Case GlbGeom.PlnDirEnum.Ypos, GlbGeom.PlnDirEnum.Yneg
                    If Me.PlaneSW = 0 Then
                        remove_keypt(Me.Y1Key, GlbModelE.EMod.MeshProperties.KeyPntsY)
                        remove_keypt(Me.Y2Key, GlbModelE.EMod.MeshProperties.KeyPntsY)
                        Exit Sub
                    End If
                    Me.Y1 = Y1B
                    Me.Y2 = Y2B
                Case GlbGeom.PlnDirEnum.Zpos, GlbGeom.PlnDirEnum.Zneg
                    If Me.PlaneSW = 0 Then
                        remove_keypt(Me.Z1Key, GlbModelE.EMod.MeshProperties.KeyPntsZ)
                        remove_keypt(Me.Z2Key, GlbModelE.EMod.MeshProperties.KeyPntsZ)
                        Exit Sub
                    End If
                    Me.Z1 = Z1B
                    Me.Z2 = Z2B
            End Select

        End Sub

        ''' <summary>
        ''' Builds an axis-aligned box for a circular fan. Along the normal axis the range is
        ''' Width1..Width2 in region mode or the block's extent in block mode. Each in-plane axis
        ''' spans center minus Radius to center plus Radius. For example, Zpos in block mode with a
        ''' block of X 0..10 and Y 0..4, Coff1 1, Coff2 0 and Radius 2 gives a center of (6, 2), X
        ''' 4..8 and Y 0..4.
        ''' </summary>
        Public Sub get_fan_bounds(ByRef X1_ As Double, ByRef X2_ As Double, ByRef Y1_ As Double, ByRef Y2_ As Double, ByRef Z1_ As Double, ByRef Z2_ As Double)
            Dim tmpX As Double  'this is the variable that stores the offset 1
            Dim tmpY As Double  'this is the variable that stores the offset 2
            Dim tmpZ As Double  'this variable stores the higher z coordinate 
            Dim tmpR As Double = Me.Radius
            ' Region mode uses Coff1 and Coff2 directly as the in-plane center.
            If Me.PlaneSW = 1 Then
                Select Case Me.Direction
                    Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                        X1_ = Me.Width1
                        X2_ = Me.Width2
                        tmpY = Me.Coff1
                        tmpZ = Me.Coff2
                        Y1_ = tmpY - tmpR
                        Y2_ = tmpY + tmpR
                        Z1_ = tmpZ - tmpR
                        Z2_ = tmpZ + tmpR
                        If Me.Direction = GlbGeom.PlnDirEnum.Xneg Then
                            tmpX = X2_
                        Else
                            tmpX = X1_
                        End If
                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                        Y1_ = Me.Width1
                        Y2_ = Me.Width2
                        tmpX = Me.Coff1
                        tmpZ = Me.Coff2
                        X1_ = tmpX - tmpR
                        X2_ = tmpX + tmpR
                        Z1_ = tmpZ - tmpR
                        Z2_ = tmpZ + tmpR
                        If Me.Direction = GlbGeom.PlnDirEnum.Yneg Then
                            tmpY = Y2_
                        Else
                            tmpY = Y1_
                        End If
                    Case GlbGeom.PlnDirEnum.Zpos, GlbGeom.PlnDirEnum.Zneg
                        Z1_ = Me.Width1
                        Z2_ = Me.Width2
                        tmpX = Me.Coff1
                        tmpY = Me.Coff2
                        X1_ = tmpX - tmpR
                        X2_ = tmpX + tmpR
                        Y1_ = tmpY - tmpR
                        Y2_ = tmpY + tmpR
                        If Me.Direction = GlbGeom.PlnDirEnum.Zneg Then
                            tmpZ = Z2_
                        Else
                            tmpZ = Z1_
                        End If
                End Select
            Else
                ' Block mode requires a block; with an empty Blocks list tmpBlock is Nothing and
                ' the first coordinate access throws.
                Dim tmpBlock As GlbBlk.Block = Me.Blk
                Select Case Me.Direction
                    Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                        X1_ = tmpBlock.X1
                        X2_ = tmpBlock.X2
                        ' The offset is added to the block's mid-point, so Coff1 = 0 centers the
                        ' circle on the block.
                        tmpY = Me.Coff1 + (tmpBlock.Y1 + tmpBlock.Y2) / 2
                        tmpZ = Me.Coff2 + (tmpBlock.Z1 + tmpBlock.Z2) / 2
                        Y1_ = tmpY - tmpR
                        Y2_ = tmpY + tmpR
                        Z1_ = tmpZ - tmpR
                        Z2_ = tmpZ + tmpR
                        If Me.Direction = GlbGeom.PlnDirEnum.Xneg Then
                            tmpX = X2_
                        Else
                            tmpX = X1_
                        End If
                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                        Y1_ = tmpBlock.Y1
                        Y2_ = tmpBlock.Y2
                        tmpX = Me.Coff1 + (tmpBlock.X1 + tmpBlock.X2) / 2
                        tmpZ = Me.Coff2 + (tmpBlock.Z1 + tmpBlock.Z2) / 2
                        X1_ = tmpX - tmpR
                        X2_ = tmpX + tmpR
                        Z1_ = tmpZ - tmpR
                        Z2_ = tmpZ + tmpR
                        If Me.Direction = GlbGeom.PlnDirEnum.Yneg Then
                            tmpY = Y2_
                        Else
                            tmpY = Y1_
                        End If
                    Case GlbGeom.PlnDirEnum.Zpos, GlbGeom.PlnDirEnum.Zneg
                        Z1_ = tmpBlock.Z1
                        Z2_ = tmpBlock.Z2
                        tmpX = Me.Coff1 + (tmpBlock.X1 + tmpBlock.X2) / 2
                        tmpY = Me.Coff2 + (tmpBlock.Y1 + tmpBlock.Y2) / 2
                        X1_ = tmpX - tmpR
                        X2_ = tmpX + tmpR
                        Y1_ = tmpY - tmpR
                        Y2_ = tmpY + tmpR
                        If Me.Direction = GlbGeom.PlnDirEnum.Zneg Then
                            tmpZ = Z2_
                        Else
                            tmpZ = Z1_
                        End If
                End Select

            End If
        End Sub

        ''' <summary>
        ''' One curve point, holding a Q value and a Dp value parsed from one bracketed pair of the
        ''' curve string. It is serializable so the containing fan can be serialized.
        ''' </summary>
        <Serializable()> Public Structure Q_Dp
            Public Q As Single
            Public Dp As Single
        End Structure

    End Class


End Module
