''' <summary>
''' Holds convection regions: axis-aligned boxes that carry one set of convection data and one
''' ambient-temperature source, stored by name in EMod.BCConvectionRegions. The region's
''' heat-transfer value comes from a fixed H (CorrSW 0), a correlation from the global list (CorrSW
''' 1) or one from the model's own correlations (CorrSW 2). Ambient temperature comes from a value,
''' functions and tables, or a node (TambSW 0, 1, 2); with a node, the region is also kept in that
''' node's OtherObjects, and create, modify and delete keep that link in step. create_convections
''' snaps a box to mesh key points, collects the planes that touch air, and turns each plane that is
''' large enough into a named Convection appended to TempConvections.
''' getCorrAndCharLFromPlnDirection is used when CorrSW is 3 to choose a correlation and
''' characteristic length for each plane from the gravity direction. Each public command echoes
''' itself through PrintCmd after it succeeds.
''' </summary>
Module BCConvectionRegion
    ''' <summary>
    ''' Shared by every ConvectionRegion instance; create_convections appends each Convection it
    ''' builds, and no code in this module removes entries, so the list grows across calls.
    ''' </summary>
    Public TempConvections As New List(Of BCConvection.Convection)
    ''' <summary>
    ''' Serializing a region also serializes the objects it references (Tamb, TNode, Correl and the
    ''' Tables/Functs lists), so those types must be serializable as well.
    ''' </summary>
    <Serializable()> _
    Public Class ConvectionRegion
        Public Name As String
        ''' <summary>
        ''' Opposite corners of the region box; create_convections works from its own string
        ''' arguments and does not read these fields.
        ''' </summary>
        Public X1, Y1, Z1, X2, Y2, Z2 As Single
        ''' <summary>
        ''' Each flag enables one family of planes: XDir for planes of constant X, YDir for constant
        ''' Y, ZDir for constant Z.
        ''' </summary>
        Public XDir, YDir, ZDir As Boolean
        ''' <summary>
        ''' create_convections passes this value to getPlanesTouchingAir and also drops any plane
        ''' whose in-plane extents do not both exceed it.
        ''' </summary>
        Public Tolerance As Single 'this should be used to create the convection or not only the planes will use it in their creation
        ''' <summary>
        ''' create_convection_region loads Functs and Tables only when this is 1, while
        ''' modify_convection_region_data loads them for any non-zero value.
        ''' </summary>
        Public DataSW As Byte
        Public Tables As New List(Of VarTable)
        Public Functs As New List(Of VarFunct)
        Public Include As Boolean
        Public Hidden As Boolean
        ''' <summary>
        ''' Read from the arguments only when CorrSW is 0; under CorrSW 1 or 2 it keeps whatever it
        ''' held before.
        ''' </summary>
        Public Hvalue As Single 'value of convection
        ''' <summary>
        ''' Parsed only when the chosen correlation reports NeedsVelocity, so with other
        ''' correlations the Velocity_ argument may be any text.
        ''' </summary>
        Public Velocity As Single 'value of convection
        Public CharLength As Single 'value of convection
        ''' <summary>
        ''' Holds the ambient-temperature switch and its data in one VariableValue; TambSW and
        ''' Tambient below read and write straight through to it.
        ''' </summary>
        Public Tamb As New VariableValue
        ''' <summary>
        ''' Set only when TambSW is 2; while it is set, this region is also listed in
        ''' TNode.OtherObjects, and both delete and modify remove that entry before clearing the
        ''' field.
        ''' </summary>
        Public TNode As Node
        ''' <summary>
        ''' Resolved by name from GlbModelE.GlbCorrels when CorrSW is 1, or from
        ''' EMod.BCCorrels_Model when CorrSW is 2.
        ''' </summary>
        Public Correl As Correlation
        Public CorrSW As Byte 'this should always be =0, convections will hold other convection data settings
        ''' <summary>
        ''' Stores nothing itself, so the region's switch can never differ from Tamb.DataSW.
        ''' </summary>
        Public Property TambSW() As Byte
            Get
                Return Tamb.DataSW
            End Get
            Set(ByVal value As Byte)
                Tamb.DataSW = value
            End Set
        End Property
        Public Property Tambient() As Single
            Get
                Return Tamb.Value
            End Get
            Set(ByVal value As Single)
                Tamb.Value = value
            End Set
        End Property


        ''' <summary>
        ''' Returns Name so that lists and combo boxes holding regions show the region name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
        ''' <summary>
        ''' Every value arrives as text and is converted with CSng, CBool or CByte, which throw on
        ''' unparsable input; CBool accepts both "True"/"False" and numbers, for example "0" gives
        ''' False. A conversion failure before the Add call leaves the region partly filled but not
        ''' registered and not linked to any node.
        ''' </summary>
        Public Sub create_convection_region(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal XDir_ As String, ByVal YDir_ As String, ByVal ZDir_ As String, ByVal DataSW_ As String, ByVal CnvMultFunTabStr As String, ByVal Include_ As String, ByVal Hvalue_ As String, ByVal CharLength_ As String, ByVal Correlation_ As String, ByVal TambSW_ As String, ByVal Tambient_ As String, ByVal NodeName_ As String, ByVal CorrSW_ As String, ByVal Velocity_ As String, ByVal Tolerance_ As String, Optional TambFunTabStr As String = "")
            Name = Name_
            X1 = CSng(X1_) : Y1 = CSng(Y1_) : Z1 = CSng(Z1_)
            X2 = CSng(X2_) : Y2 = CSng(Y2_) : Z2 = CSng(Z2_)
            XDir = CBool(XDir_) : YDir = CBool(YDir_) : ZDir = CBool(ZDir_)
            DataSW = CByte(DataSW_)
            ' For any other DataSW the Functs and Tables lists stay empty, and CnvMultFunTabStr is
            ' only echoed.
            If DataSW = 1 Then 'CnvMultFunTabStr = multifunct_table
                GlbDefinition.User.setTablesAndFunctionsFromString(CnvMultFunTabStr, Functs, Tables)
            End If
            Include = CBool(Include_)
            CorrSW = CByte(CorrSW_)
            ' Exactly one data source is filled: 0 reads Hvalue_, while 1 and 2 resolve
            ' Correlation_ by name and read CharLength_. Any other value sets neither H nor a
            ' correlation.
            If CorrSW = 0 Then
                Hvalue = CSng(Hvalue_)
            ElseIf CorrSW = 1 Then
                Correl = CType(GlbDefinition.User.getObjectFromList(Correlation_, GlbModelE.GlbCorrels), Correlation)
                If Correl.NeedsVelocity Then Velocity = CSng(Velocity_)
                CharLength = CSng(CharLength_)
            ElseIf CorrSW = 2 Then
                ' Unlike CorrSW 1, this looks the name up directly in the model's correlation
                ' collection rather than through getObjectFromList.
                Correl = GlbModelE.EMod.BCCorrels_Model.Item(Correlation_)
                If Correl.NeedsVelocity Then Velocity = CSng(Velocity_)
                CharLength = CSng(CharLength_)
            End If
            ' The switch is written into Tamb before the branch, so Tamb.DataSW already matches
            ' whichever source is loaded below.
            TambSW = CByte(TambSW_)
            If TambSW = 0 Then
                Tambient = CSng(Tambient_)
            ElseIf TambSW = 1 Then 'TambFunTabStr = multifunct_table
                GlbDefinition.User.setTablesAndFunctionsFromString(TambFunTabStr, Tamb.Functs, Tamb.Tables)
            ElseIf TambSW = 2 Then
                ' The node is resolved by name from EMod.Nodes. It is linked back only after the
                ' region has been registered, so if Add fails the node gets no reference to an
                ' unregistered region.
                TNode = CType(GlbDefinition.User.getObjectFromList(NodeName_, EMod.Nodes), Node)
            End If
            Tolerance = CSng(Tolerance_)
            ' The region is keyed by Name, which is the same key the delete and modify commands
            ' use to find it again.
            GlbModelE.EMod.BCConvectionRegions.Add(Me.Name, Me)
            ' The back-reference lets the node see that this region depends on it, and
            ' delete_convection_region removes it again.
            If TambSW = 2 Then TNode.OtherObjects.Add(Me)
            ' Echoes the call with the original argument strings rather than the parsed values, so
            ' the printed command can be replayed as entered.
            GlbDefinition.User.PrintCmd("convregion.create_convection_region(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & XDir_ & ", " & YDir_ & ", " & ZDir_ & ", " & DataSW_ & ", " + CnvMultFunTabStr + ", " & Include_ & ", " & Hvalue_ & ", " & CharLength_ & ", " & Correlation_ & ", " & TambSW_ & ", " & Tambient_ & ", " & NodeName_ & ", " & CorrSW_ & ", " & Velocity_ & ", " & Tolerance_ & ", " & TambFunTabStr & ")")
            GlbDefinition.User.PrintComment("Convection Region < " & Name_ & " > created successfully. Convections will be created in the appropriate locations when the input file is created.")
        End Sub
        ''' <summary>
        ''' Looks the region up by name, then unlinks it from its node before removing it from the
        ''' model, so the node is left holding no reference to a deleted region.
        ''' </summary>
        Public Sub delete_convection_region(ByVal Name_ As String)
            Dim tmpBCConvR As ConvectionRegion = GlbModelE.EMod.BCConvectionRegions.Item(Name_)
            If Not tmpBCConvR.TNode Is Nothing Then
                tmpBCConvR.TNode.OtherObjects.Remove(tmpBCConvR)
                tmpBCConvR.TNode = Nothing
            End If
            GlbModelE.EMod.BCConvectionRegions.Remove(Name_)
            GlbDefinition.User.PrintCmd("convregion.delete_convection_region(" & Name_ & ")")
            GlbDefinition.User.PrintComment("Convection Region < " & Name_ & " > deleted successfully.")
        End Sub
        ''' <summary>
        ''' Changes only the box, the Tolerance and the direction flags. The convection data and
        ''' ambient settings stay as they are, and convections already built by create_convections
        ''' are not regenerated.
        ''' </summary>
        Public Sub modify_convection_region_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal Tolerance_ As String, ByVal XDir_ As String, ByVal YDir_ As String, ByVal ZDir_ As String)
            Dim tmpBCConv As ConvectionRegion = GlbModelE.EMod.BCConvectionRegions.Item(Name_)
            tmpBCConv.X1 = CSng(X1_) : tmpBCConv.Y1 = CSng(Y1_) : tmpBCConv.Z1 = CSng(Z1_)
            tmpBCConv.X2 = CSng(X2_) : tmpBCConv.Y2 = CSng(Y2_) : tmpBCConv.Z2 = CSng(Z2_)
            tmpBCConv.Tolerance = CSng(Tolerance_)
            tmpBCConv.XDir = CBool(XDir_) : tmpBCConv.YDir = CBool(YDir_) : tmpBCConv.ZDir = CBool(ZDir_)
            GlbDefinition.User.PrintCmd("convregion.modify_convection_region_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & Tolerance_ & ", " & XDir_ & ", " & YDir_ & ", " & ZDir_ & ")")
            GlbDefinition.User.PrintComment("Convection Region < " & Name_ & " > modified successfully.")
        End Sub


        ''' <summary>
        ''' nameStr_ lists names in brackets, for example "[R1][R2]": trimming the last "]" gives
        ''' "[R1][R2", splitting on "]" gives "[R1" and "[R2", and TrimStart leaves R1 and R2. The
        ''' echoed command uses the trimmed string.
        ''' </summary>
        Public Sub modify_convection_regions_include(ByVal nameStr_ As String, ByVal include_ As String)
            nameStr_ = nameStr_.TrimEnd("]"c)
            Dim names() As String = nameStr_.Split("]"c)
            ' The level is raised before the loop and lowered after it; because each name has its
            ' own Try, an exception inside the loop cannot skip the decrement.
            GlbDefinition.User.incMultiFuncLevel()
            For i As Integer = 0 To names.Length - 1
                ' A missing region name or an include_ that cannot be converted is reported
                ' through PrintErr, and the remaining names are still processed.
                Try
                    names(i) = names(i).TrimStart("["c)
                    Dim tmpBCConv As ConvectionRegion = GlbModelE.EMod.BCConvectionRegions.Item(names(i))
                    ' The flag is written only when it actually changes, so regions that already
                    ' hold the requested value are left untouched.
                    If CBool(include_) <> tmpBCConv.Include Then
                        tmpBCConv.Include = CBool(include_)
                    End If
                Catch ex As Exception
                    GlbDefinition.User.PrintErr(ex)
                End Try
            Next
            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("convregion.modify_convection_regions_include(" & nameStr_ & ", " & include_ & ")")
            GlbDefinition.User.PrintComment("Convection Regoins < " & nameStr_ & " > modified successfully")
        End Sub


        ''' <summary>
        ''' Each input group is checked just before it is stored, and failures throw a plain
        ''' Exception carrying a message. A failure partway through leaves the fields already
        ''' assigned at their new values, for example CorrSW stays changed when Hvalue_ is rejected.
        ''' </summary>
        Public Sub modify_convection_region_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal CnvMultFunTabstr As String, ByVal Hvalue_ As String, ByVal CharLength_ As String, ByVal Correlation_ As String, ByVal TambSW_ As String, ByVal Tambient_ As String, ByVal NodeName_ As String, ByVal CorrSW_ As Byte, ByVal Velocity_ As String, Optional TambFunTabStr As String = "")
            Dim tmpBCConv As ConvectionRegion = GlbModelE.EMod.BCConvectionRegions.Item(Name_)
            'Check for problems with convection data
            If Not IsNumeric(CorrSW_) Then Throw New Exception("Invalid CorrSW Value")
            ' CorrSW is stored before its branch validates the dependent values, so it changes
            ' even if that validation then throws.
            tmpBCConv.CorrSW = CorrSW_
            If CorrSW_ = 0 Then
                If Not IsNumeric(Hvalue_) Then Throw New Exception("Invalid H Value")
                tmpBCConv.Hvalue = CSng(Hvalue_)
            ElseIf CorrSW_ = 1 Then
                If Not IsNumeric(CharLength_) Then Throw New Exception("Invalid Character Length")
                tmpBCConv.CharLength = CSng(CharLength_)
                tmpBCConv.Correl = CType(GlbDefinition.User.getObjectFromList(Correlation_, GlbModelE.GlbCorrels), Correlation)
                If tmpBCConv.Correl.NeedsVelocity Then tmpBCConv.Velocity = CSng(Velocity_)
            ElseIf CorrSW_ = 2 Then
                If Not IsNumeric(CharLength_) Then Throw New Exception("Invalid Character Length")
                tmpBCConv.CharLength = CSng(CharLength_)
                tmpBCConv.Correl = EMod.BCCorrels_Model.Item(Correlation_)
                If tmpBCConv.Correl.NeedsVelocity Then tmpBCConv.Velocity = CSng(Velocity_)
            End If

            tmpBCConv.DataSW = CByte(DataSW_)
            ' Here both 1 and 2 load Functs and Tables, whereas create_convection_region loads
            ' them only for 1.
            If tmpBCConv.DataSW <> 0 Then '0 to 2 that is why I am not using convert to boolean
                GlbDefinition.User.setTablesAndFunctionsFromString(CnvMultFunTabstr, tmpBCConv.Functs, tmpBCConv.Tables)
            End If

            ' TambSW is validated and stored before the old node link is dropped, so the node's
            ' OtherObjects list is only touched when the switch is numeric.
            If Not IsNumeric(TambSW_) Then Throw New Exception("Invalid TambSW Value")
            tmpBCConv.TambSW = CByte(TambSW_)
            ' Any previous node link is removed whatever the new TambSW is, so switching from a
            ' node to a value or a function leaves no stale back-reference; errors while removing
            ' are ignored.
            If Not tmpBCConv.TNode Is Nothing Then
                Try
                    tmpBCConv.TNode.OtherObjects.Remove(tmpBCConv)
                    tmpBCConv.TNode = Nothing
                Catch ex As Exception
                    'no need to do anything
                End Try
            End If
            If tmpBCConv.TambSW = 0 Then
                If Not IsNumeric(Tambient_) Then Throw New Exception("Invalid Tambient Value")
                tmpBCConv.Tambient = CSng(Tambient_)
            ElseIf tmpBCConv.TambSW = 1 Then
                GlbDefinition.User.setTablesAndFunctionsFromString(TambFunTabStr, tmpBCConv.Tamb.Functs, tmpBCConv.Tamb.Tables)
            ElseIf tmpBCConv.TambSW = 2 Then
                ' The new node is resolved by name and the link is made in both directions, which
                ' matches create_convection_region.
                tmpBCConv.TNode = CType(GlbDefinition.User.getObjectFromList(NodeName_, EMod.Nodes), Node)
                tmpBCConv.TNode.OtherObjects.Add(tmpBCConv)
            End If
            GlbDefinition.User.PrintCmd("convregion.modify_convection_region_data(" & Name_ & ", " & DataSW_ & ", " & CnvMultFunTabstr & ", " & Hvalue_ & ", " & CharLength_ & ", " & Correlation_ & ", " & TambSW_ & ", " & Tambient_ & ", " & NodeName_ & ", " & CorrSW_ & ", " & Velocity_ & ", " & TambFunTabStr & ")")
            GlbDefinition.User.PrintComment("Convection Region < " & Name_ & " > modified successfully")
        End Sub
        ''' <summary>
        ''' Chooses a correlation name and a characteristic length for one plane, returned through
        ''' the ByRef arguments. The first non-zero gravity component found, checked in the order z,
        ''' y, x, sets the vertical axis. Planes parallel to gravity get the vertical-plate
        ''' correlation, with the length taken as their extent along gravity. Planes normal to
        ''' gravity use the average of their two extents, and they are up-facing or down-facing
        ''' according to the plane's Direction and the sign of gravity.
        ''' </summary>
        Sub getCorrAndCharLFromPlnDirection(ByVal pln As GlbSurface.Plane, ByRef CorrStr As String, ByRef CharL As Single)
            Const PlateCorrStr As String = "NCg : Vert.Flat(Plate)"
            Const UpFacingCorrStr As String = "NCg:Upward Facing Horiz. Flat Plate"
            Const DownFacingCorrStr As String = "NCg:Down Facing Horiz. Flat Plate"
            If GlbModelE.EMod.ModelVars.grav_z < 0 Then 'Z - is gravity positive
                If TypeOf pln Is GlbSurface.XPlane Then
                    CorrStr = PlateCorrStr 'like the YPlane
                    CharL = CSng(CType(pln, GlbSurface.XPlane).Z2 - CType(pln, GlbSurface.XPlane).Z1)
                ElseIf TypeOf pln Is GlbSurface.YPlane Then
                    CorrStr = PlateCorrStr 'like the YPlane
                    CharL = CSng(CType(pln, GlbSurface.YPlane).Z2 - CType(pln, GlbSurface.YPlane).Z1)
                Else 'must be an GlbSurface.ZPlane
                    With CType(pln, GlbSurface.ZPlane)
                        ' Averages the two horizontal extents; for example, X from 0 to 2 and Y
                        ' from 0 to 4 gives (2 + 4) / 2 = 3.
                        CharL = CSng(((.X2 - .X1) + (.Y2 - .Y1)) / 2.0)
                    End With
                    ' With grav_z negative, a Zpos normal points against gravity, so the plane
                    ' faces upward.
                    If pln.Direction = GlbGeom.PlnDirEnum.Zpos Then
                        CorrStr = UpFacingCorrStr
                    Else
                        CorrStr = DownFacingCorrStr
                    End If
                End If
            ElseIf GlbModelE.EMod.ModelVars.grav_z > 0 Then 'z + is gravity negative
                If TypeOf pln Is GlbSurface.XPlane Then
                    CorrStr = PlateCorrStr 'like the YPlane
                    CharL = CSng(CType(pln, GlbSurface.XPlane).Z2 - CType(pln, GlbSurface.XPlane).Z1)
                ElseIf TypeOf pln Is GlbSurface.YPlane Then
                    CorrStr = PlateCorrStr 'like the YPlane
                    CharL = CSng(CType(pln, GlbSurface.YPlane).Z2 - CType(pln, GlbSurface.YPlane).Z1)
                Else 'must be an GlbSurface.ZPlane
                    With CType(pln, GlbSurface.ZPlane)
                        CharL = CSng(((.X2 - .X1) + (.Y2 - .Y1)) / 2.0)
                    End With
                    ' With the sign of gravity reversed, the same Zpos normal now faces downward,
                    ' so the up and down choices swap.
                    If pln.Direction = GlbGeom.PlnDirEnum.Zpos Then
                        CorrStr = DownFacingCorrStr
                    Else
                        CorrStr = UpFacingCorrStr
                    End If
                End If
            ElseIf GlbModelE.EMod.ModelVars.grav_y < 0 Then 'Y - is gravity positive
                If TypeOf pln Is GlbSurface.XPlane Then
                    'always verical wall so Y is the charactersitic length.
                    CorrStr = PlateCorrStr
                    ' Under Y gravity, planes of constant X and constant Z are vertical, and their
                    ' Y extent is the plate height.
                    CharL = CSng(CType(pln, GlbSurface.XPlane).Y2 - CType(pln, GlbSurface.XPlane).Y1)
                ElseIf TypeOf pln Is GlbSurface.YPlane Then
                    With CType(pln, GlbSurface.YPlane)
                        CharL = CSng(((.X2 - .X1) + (.Z2 - .Z1)) / 2.0)
                    End With
                    If pln.Direction = GlbGeom.PlnDirEnum.Ypos Then
                        CorrStr = UpFacingCorrStr
                    Else
                        CorrStr = DownFacingCorrStr
                    End If
                Else 'must be an GlbSurface.ZPlane
                    'always verical wall so Y is the charactersitic length.
                    CorrStr = PlateCorrStr
                    CharL = CSng(CType(pln, GlbSurface.ZPlane).Y2 - CType(pln, GlbSurface.ZPlane).Y1)
                End If
            ElseIf GlbModelE.EMod.ModelVars.grav_y > 0 Then 'Y + is gravity negative
                If TypeOf pln Is GlbSurface.XPlane Then
                    'always verical wall so Y is the charactersitic length.
                    CorrStr = PlateCorrStr
                    CharL = CSng(CType(pln, GlbSurface.XPlane).Y2 - CType(pln, GlbSurface.XPlane).Y1)
                ElseIf TypeOf pln Is GlbSurface.YPlane Then
                    With CType(pln, GlbSurface.YPlane)
                        CharL = CSng(((.X2 - .X1) + (.Z2 - .Z1)) / 2.0)
                    End With
                    If pln.Direction = GlbGeom.PlnDirEnum.Ypos Then
                        CorrStr = DownFacingCorrStr
                    Else
                        CorrStr = UpFacingCorrStr
                    End If
                Else 'must be an GlbSurface.ZPlane
                    'always verical wall so Y is the charactersitic length.
                    CorrStr = PlateCorrStr
                    CharL = CSng(CType(pln, GlbSurface.ZPlane).Y2 - CType(pln, GlbSurface.ZPlane).Y1)
                End If
            ElseIf GlbModelE.EMod.ModelVars.grav_x < 0 Then 'X - is gravity positive
                If TypeOf pln Is GlbSurface.XPlane Then
                    With CType(pln, GlbSurface.XPlane)
                        ' Under X gravity, planes of constant X are the horizontal ones, so their
                        ' Y and Z extents are averaged.
                        CharL = CSng(((.Y2 - .Y1) + (.Z2 - .Z1)) / 2.0)
                    End With
                    If pln.Direction = GlbGeom.PlnDirEnum.Xpos Then
                        CorrStr = UpFacingCorrStr
                    Else
                        CorrStr = DownFacingCorrStr
                    End If
                ElseIf TypeOf pln Is GlbSurface.YPlane Then
                    CorrStr = PlateCorrStr
                    CharL = CSng(CType(pln, GlbSurface.YPlane).X2 - CType(pln, GlbSurface.YPlane).X1)
                Else 'must be an GlbSurface.ZPlane
                    CorrStr = PlateCorrStr
                    CharL = CSng(CType(pln, GlbSurface.ZPlane).X2 - CType(pln, GlbSurface.ZPlane).X1)
                End If
            Else 'X + is gravity negative
                If TypeOf pln Is GlbSurface.XPlane Then
                    With CType(pln, GlbSurface.XPlane)
                        CharL = CSng(((.Y2 - .Y1) + (.Z2 - .Z1)) / 2.0)
                    End With
                    If pln.Direction = GlbGeom.PlnDirEnum.Xpos Then
                        CorrStr = DownFacingCorrStr
                    Else
                        CorrStr = UpFacingCorrStr
                    End If
                ElseIf TypeOf pln Is GlbSurface.YPlane Then
                    CorrStr = PlateCorrStr
                    CharL = CSng(CType(pln, GlbSurface.YPlane).X2 - CType(pln, GlbSurface.YPlane).X1)
                Else 'must be an GlbSurface.ZPlane
                    CorrStr = PlateCorrStr
                    CharL = CSng(CType(pln, GlbSurface.ZPlane).X2 - CType(pln, GlbSurface.ZPlane).X1)
                End If
            End If
            If CorrStr = "" Then GlbDefinition.User.PrintWarn("getCorrStrFromPlnDirection case not found")
        End Sub
        ''' <summary>
        ''' Builds individual Convection objects; it does not register a ConvectionRegion. Each
        ''' plane that touches air inside the snapped box and whose extents both exceed Tolerance_
        ''' becomes a convection named Name_ &amp; "_" &amp; index, and it is drawn and appended to
        ''' TempConvections. The command is echoed only when no exception escapes the Try.
        ''' </summary>
        Public Sub create_convections(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal XDir_ As String, ByVal YDir_ As String, ByVal ZDir_ As String, ByVal DataSW_ As String, ByVal FunctsTablesStr As String, ByVal Include_ As String, ByVal Hvalue_ As String, ByVal CharLength_ As String, ByVal Correlation_ As String, ByVal TambSW_ As String, ByVal Tambient_ As String, ByVal NodeName_ As String, ByVal CorrSW_ As String, ByVal Velocity_ As String, ByVal Tolerance_ As String, Optional TambFunTabStr As String = "")
            ' The matching decrement is in the Finally block, so the level is restored even when
            ' plane collection or convection creation throws.
            GlbDefinition.User.incMultiFuncLevel() 'the command create plane should increment the multifunctlevel so I will increament it here
            Try
            Dim tmpPlaneXs As New List(Of GlbBC.PlaneMatEms) 'y and z values change x is constant
            Dim tmpPlaneYs As New List(Of GlbBC.PlaneMatEms) 'x and z values change y is constant
            Dim tmpPlaneZs As New List(Of GlbBC.PlaneMatEms) 'x and y values change z is constant
            Dim ci As Byte = CByte(CorrSW_)
            ' CorrSW 3 means the correlation is chosen per plane; each convection then receives 1
            ' as its switch, while Correlation_ and CharLength_ are filled in by
            ' getCorrAndCharLFromPlnDirection.
            If CDbl(CorrSW_) = 3 Then ci = 1 Else ci = CByte(CorrSW_) 'this is to address the corr conflict and the smPlane boolean next commend
            Dim tmpEltInfo As New GlbSolid2D.Solid2dEltInfo
            Dim x1, x2, y1, y2, z1, z2 As Double
            x1 = CDbl(X1_) : x2 = CDbl(X2_) : y1 = CDbl(Y1_)
            y2 = CDbl(Y2_) : z1 = CDbl(Z1_) : z2 = CDbl(Z2_)
            ' Each coordinate is snapped to the nearest mesh key point on its own axis. If one
            ' lookup throws, the coordinates already snapped keep their new values and the rest
            ' keep their parsed values; for example, a failure on x2 leaves y1 through z2
            ' unsnapped.
            Try
                x1 = GlbDefinition.User.getClosestKeyPtOfLocation(x1, EMod.MeshProperties.KeyPntsX).XK
                x2 = GlbDefinition.User.getClosestKeyPtOfLocation(x2, EMod.MeshProperties.KeyPntsX).XK
                y1 = GlbDefinition.User.getClosestKeyPtOfLocation(y1, EMod.MeshProperties.KeyPntsY).XK
                y2 = GlbDefinition.User.getClosestKeyPtOfLocation(y2, EMod.MeshProperties.KeyPntsY).XK
                z1 = GlbDefinition.User.getClosestKeyPtOfLocation(z1, EMod.MeshProperties.KeyPntsZ).XK
                z2 = GlbDefinition.User.getClosestKeyPtOfLocation(z2, EMod.MeshProperties.KeyPntsZ).XK
            Catch ex As Exception
                'Don't print this may cause infinite loop
            End Try
            ' Fills the three plane lists for the snapped box. Tolerance_ and the direction flags
            ' are passed through, so a disabled direction's list is not read below.
            GlbBC.getPlanesTouchingAir(False, x1, x2, y1, y2, z1, z2, CSng(Tolerance_), False, 999, CBool(XDir_), CBool(YDir_), CBool(ZDir_), False, True, tmpPlaneXs, tmpPlaneYs, tmpPlaneZs, tmpEltInfo)
            If CBool(XDir_) Then
                ' The counter starts at 1 in each direction, so the X, Y and Z families all try
                ' Name_1 first. A clash with an existing convection name goes through the
                ' ArgumentException path below.
                Dim xplnIndex As Integer = 1
                For Each plnMat As GlbBC.PlaneMatEms In tmpPlaneXs
                    Dim tmpPln As GlbSurface.XPlane = CType(plnMat.Pln, GlbSurface.XPlane)
                    ' Both in-plane extents must be strictly greater than Tolerance_. A plane that
                    ' fails this test is skipped and does not use up an index.
                    If tmpPln.Y2 - tmpPln.Y1 > CDbl(Tolerance_) And tmpPln.Z2 - tmpPln.Z1 > CDbl(Tolerance_) Then
                        ' Outlines the plane in two views: its Y span in the XY view and its Z
                        ' span in the XZ view.
                        GlbDrawE.DrawLineXY(tmpPln.X, tmpPln.Y1, tmpPln.X, tmpPln.Y2, Pens.Aquamarine)
                        GlbDrawE.DrawLineXZ(tmpPln.X, tmpPln.Z1, tmpPln.X, tmpPln.Z2, Pens.Aquamarine)
                        'set the correlation and character length for this plane.
                        If CDbl(CorrSW_) = 3 Then 'the charactor length and corr are set by other conditions created above
                            ' Correlation_ and CharLength_ are passed ByRef and overwritten.
                            ' CharLength_ is a String bound to a Single parameter, so VB converts
                            ' the value on the way in and back out, and the overwritten values are
                            ' carried into the next plane's creation.
                            getCorrAndCharLFromPlnDirection(tmpPln, Correlation_, CharLength_)
                        End If
                        Dim tmpBCConv As New BCConvection.Convection
                        Try
                            tmpBCConv.Create_Convection(Name_ & "_" & xplnIndex, tmpPln.X, tmpPln.Y1, tmpPln.Z1, tmpPln.X, tmpPln.Y2, tmpPln.Z2, 1, "", DataSW_, FunctsTablesStr, Include_, Hvalue_, CharLength_, Correlation_, tmpPln.Direction, TambSW_, Tambient_, NodeName_, ci, Velocity_, TambFunTabStr)
                        Catch ex As ArgumentException 'duplicat name
                            ' On a name clash, the counter jumps to the next free index for Name_
                            ' & "_", and later planes continue from there. For example, if Name_1
                            ' is taken and the next free index is 3, this plane becomes Name_3 and
                            ' the next one tries Name_4.
                            xplnIndex = GlbDefinition.User.getNextNameIndexDict(Name_ & "_", EMod.BCConvections)
                            tmpBCConv.Create_Convection(Name_ & "_" & xplnIndex, tmpPln.X, tmpPln.Y1, tmpPln.Z1, tmpPln.X, tmpPln.Y2, tmpPln.Z2, 1, "", DataSW_, FunctsTablesStr, Include_, Hvalue_, CharLength_, Correlation_, tmpPln.Direction, TambSW_, Tambient_, NodeName_, ci, Velocity_, TambFunTabStr)
                        End Try
                        ' A convection is appended only after its creation succeeds; if the retry
                        ' also throws, the exception leaves the method through the Finally block.
                        TempConvections.Add(tmpBCConv)
                        xplnIndex += 1
                    End If
                Next
            End If
            If CBool(YDir_) Then
                Dim yplnIndex As Integer = 1
                For Each plnMat As GlbBC.PlaneMatEms In tmpPlaneYs
                    Dim tmpPln As GlbSurface.YPlane = CType(plnMat.Pln, GlbSurface.YPlane)
                    If tmpPln.X2 - tmpPln.X1 > CDbl(Tolerance_) And tmpPln.Z2 - tmpPln.Z1 > CDbl(Tolerance_) Then
                        GlbDrawE.DrawLineXY(tmpPln.X1, tmpPln.Y, tmpPln.X2, tmpPln.Y, Pens.Aquamarine)
                        GlbDrawE.DrawLineYZ(tmpPln.Y, tmpPln.Z1, tmpPln.Y, tmpPln.Z2, Pens.Aquamarine)
                        'set the correlation and character length for this plane.
                        If CDbl(CorrSW_) = 3 Then 'the charactor length and corr are set by other conditions created above
                            ' Gives a YPlane its own correlation and length when CorrSW is 3, in
                            ' the same way as the X loop.
                            getCorrAndCharLFromPlnDirection(tmpPln, Correlation_, CharLength_)
                        End If
                        Dim tmpBCConv As New BCConvection.Convection
                        Try
                            tmpBCConv.Create_Convection(Name_ & "_" & yplnIndex, tmpPln.X1, tmpPln.Y, tmpPln.Z1, tmpPln.X2, tmpPln.Y, tmpPln.Z2, 1, "", DataSW_, FunctsTablesStr, Include_, Hvalue_, CharLength_, Correlation_, tmpPln.Direction, TambSW_, Tambient_, NodeName_, ci, Velocity_, TambFunTabStr)
                        Catch ex As ArgumentException 'duplicat name
                            yplnIndex = GlbDefinition.User.getNextNameIndexDict(Name_ & "_", EMod.BCConvections)
                            tmpBCConv.Create_Convection(Name_ & "_" & yplnIndex, tmpPln.X1, tmpPln.Y, tmpPln.Z1, tmpPln.X2, tmpPln.Y, tmpPln.Z2, 1, "", DataSW_, FunctsTablesStr, Include_, Hvalue_, CharLength_, Correlation_, tmpPln.Direction, TambSW_, Tambient_, NodeName_, ci, Velocity_, TambFunTabStr)
                        End Try
                        TempConvections.Add(tmpBCConv)
                        yplnIndex += 1
                    End If
                Next
            End If
            If CBool(ZDir_) Then
                Dim zplnIndex As Integer = 1
                For Each plnMat As GlbBC.PlaneMatEms In tmpPlaneZs
                    Dim tmpPln As GlbSurface.ZPlane = CType(plnMat.Pln, GlbSurface.ZPlane)
                    If tmpPln.X2 - tmpPln.X1 > CDbl(Tolerance_) And tmpPln.Y2 - tmpPln.Y1 > CDbl(Tolerance_) Then
                        GlbDrawE.DrawLineXZ(tmpPln.X1, tmpPln.Z, tmpPln.X2, tmpPln.Z, Pens.Aquamarine)
                        GlbDrawE.DrawLineYZ(tmpPln.Y1, tmpPln.Z, tmpPln.Y2, tmpPln.Z, Pens.Aquamarine)
                        'set the correlation and character length for this plane.
                        If CDbl(CorrSW_) = 3 Then 'the charactor length and corr are set by other conditions created above
                            ' For ZPlanes, Direction decides between the up-facing and down-facing
                            ' correlations when gravity lies along Z.
                            getCorrAndCharLFromPlnDirection(tmpPln, Correlation_, CharLength_)
                        End If
                        Dim tmpBCConv As New BCConvection.Convection
                        Try
                            tmpBCConv.Create_Convection(Name_ & "_" & zplnIndex, tmpPln.X1, tmpPln.Y1, tmpPln.Z, tmpPln.X2, tmpPln.Y2, tmpPln.Z, 1, "", DataSW_, FunctsTablesStr, Include_, Hvalue_, CharLength_, Correlation_, tmpPln.Direction, TambSW_, Tambient_, NodeName_, ci, Velocity_, TambFunTabStr)
                        Catch ex As ArgumentException 'duplicat name
                            zplnIndex = GlbDefinition.User.getNextNameIndexDict(Name_ & "_", EMod.BCConvections)
                            tmpBCConv.Create_Convection(Name_ & "_" & zplnIndex, tmpPln.X1, tmpPln.Y1, tmpPln.Z, tmpPln.X2, tmpPln.Y2, tmpPln.Z, 1, "", DataSW_, FunctsTablesStr, Include_, Hvalue_, CharLength_, Correlation_, tmpPln.Direction, TambSW_, Tambient_, NodeName_, ci, Velocity_, TambFunTabStr)
                        End Try
                        TempConvections.Add(tmpBCConv)
                        zplnIndex += 1
                    End If
                Next
            End If
            ' The graphics are refreshed once, after all planes have been drawn, rather than after
            ' each one.
            GlbDrawE.RefreshGraphics()
            Finally
            GlbDefinition.User.decMultiFuncLevel()
            End Try
            ' Runs only when the Try completed without an exception, so failed runs are never
            ' echoed as commands.
            GlbDefinition.User.PrintCmd("convregion.create_convections(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & XDir_ & ", " & YDir_ & ", " & ZDir_ & ", " & DataSW_ & ", " & FunctsTablesStr & ", " & Include_ & ", " & Hvalue_ & ", " & CharLength_ & ", " & Correlation_ & ", " & TambSW_ & ", " & Tambient_ & ", " & NodeName_ & ", " & CorrSW_ & ", " & Velocity_ & ", " & Tolerance_ & ", " & TambFunTabStr & ")")
            GlbDefinition.User.PrintComment("Convections in Region < " & Name_ & " > created successfully. Individual Convections have been created and can be accessed from the convection form.")
        End Sub
    End Class
End Module
