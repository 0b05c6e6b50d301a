' Defines a point boundary condition with commands to create, move, change and delete it. Every
' argument arrives as a string, so each call can be printed and replayed as a command line.
' PlaneSW decides where the source sits: 0 on solid blocks, 1 at one coordinate, 2 on named nodes.
' DataSW decides whether its value is a constant or comes from functions and tables. Each command
' builds its undo string from the current state, applies the change, prints the undo string, the
' command and a confirmation, then redraws. Links to blocks and nodes go both ways, so
' ClearBlockLinks and ClearNodes must run before they are rebuilt.
Option Explicit On

Module BCPointSource

    ''' <summary>
    ''' Values of PointSource.PlaneSW: OFF = tied to blocks, ON = one coordinate.
    ''' </summary>
    Public Enum PlaneSwitchEnum As Byte
        ''' <summary>
        ''' The create and modify methods below compare PlaneSW with the plain numbers 0, 1 and 2,
        ''' not with these members.
        ''' </summary>
        OFF = 0
        [ON] = 1
    End Enum

    ''' <summary>
    ''' A point source is located by PlaneSW: 0 ties it to solid blocks, 1 to one coordinate, 2 to
    ''' nodes. When DataSW is 0 its value is the constant SourceValue; otherwise it uses the functions and
    ''' tables in PSrcVar_.
    ''' </summary>
    <Serializable()> _
    Public Class PointSource
        Inherits GlbBC.BCwBlocks

#Region "Properties"
        ''' <summary>
        ''' SourceValue, DataSW, Functs and Tables all read and write through this one object, so replacing
        ''' it changes all four at once.
        ''' </summary>
        Public PSrcVar_ As New GlbBC.VariableValue

        ''' <summary>
        ''' Stored as a Single inside PSrcVar_, so the parsed string passes through CSng. The create
        ''' and modify methods set it only when DataSW is 0.
        ''' </summary>
        Public Property SourceValue() As Single
            Get
                SourceValue = PSrcVar_.Value
            End Get
            Set(ByVal value As Single)
                PSrcVar_.Value = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the kind of quantity the source sets, as listed in PSrcTypeEnum; check_parameters
        ''' accepts only 0 to 3.
        ''' </summary>
        Public SourceSW As PSrcTypeEnum

        Public Property Functs() As List(Of GlbBC.VarFunct)
            Get
                Return PSrcVar_.Functs
            End Get
            Set(ByVal value As List(Of GlbBC.VarFunct))
                PSrcVar_.Functs = value
            End Set
        End Property
        Public Property Tables() As List(Of GlbBC.VarTable)
            Get
                Return PSrcVar_.Tables
            End Get
            Set(ByVal value As List(Of GlbBC.VarTable))
                PSrcVar_.Tables = value
            End Set
        End Property

        ''' <summary>
        ''' 0 selects the constant SourceValue; any other value makes create and
        ''' modify_PointSource_data parse FunctsTablesstr into Functs and Tables instead.
        ''' </summary>
        Public Property DataSW() As Byte
            Get
                DataSW = PSrcVar_.DataSW
            End Get
            Set(ByVal Value As Byte)
                PSrcVar_.DataSW = Value
            End Set
        End Property

        ''' <summary>
        ''' Filled only when PlaneSW is 2. Each node listed here also holds this source in its BCs
        ''' list, so remove entries through ClearNodes to keep both sides in step.
        ''' </summary>
        Public Nodes As New List(Of GlbLink.Node)

        ''' <summary>
        ''' Coordinates used when PlaneSW is 1. They keep their last values when the source moves
        ''' onto blocks or nodes, and every undo string records them whatever PlaneSW is.
        ''' </summary>
        Private X1_ As Double
        Private Y1_ As Double
        Private Z1_ As Double

        Public Property X1() As Double
            Get
                X1 = X1_
            End Get
            Set(ByVal Value As Double)
                X1_ = Value
            End Set
        End Property

        Public Property Y1() As Double
            Get
                Y1 = Y1_
            End Get
            Set(ByVal Value As Double)
                Y1_ = Value
            End Set
        End Property

        Public Property Z1() As Double
            Get
                Z1 = Z1_
            End Get
            Set(ByVal Value As Double)
                Z1_ = Value
            End Set
        End Property

        Public Property X2() As Double
            Get
            End Get
            Set(ByVal value As Double)
            End Set
        End Property

        Public Property Y2() As Double
            Get
            End Get
            Set(ByVal value As Double)
            End Set
        End Property

        Public Property Z2() As Double
            Get
            End Get
            Set(ByVal value As Double)
            End Set
        End Property

        ''' <summary>
        ''' A point has no extent, so each start/end pair returns the same stored coordinate; X1user
        ''' and X2user both give X1_.
        ''' </summary>
        Public ReadOnly Property X1user() As Double
            Get
                X1user = X1_
            End Get
        End Property
        Public ReadOnly Property X2user() As Double
            Get
                X2user = X1_
            End Get
        End Property
        Public ReadOnly Property Y1user() As Double
            Get
                Y1user = Y1_
            End Get
        End Property
        Public ReadOnly Property Y2user() As Double
            Get
                Y2user = Y1_
            End Get
        End Property
        Public ReadOnly Property Z1user() As Double
            Get
                Z1user = Z1_
            End Get
        End Property
        Public ReadOnly Property Z2user() As Double
            Get
                Z2user = Z1_
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Values are converted implicitly from text, so PlaneSW_ = 0 compares numerically.
        ''' Parameter checks and the duplicate-name check run only when User.errorCheckName is set.
        ''' Only the steps from placement to registration are inside the Try. If any of them fails,
        ''' the block and node links already made are removed and the exception is rethrown.
        ''' </summary>
        Sub create_PointSource(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal PlaneSW_ As String, _
                               ByVal Blockstr As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, _
                               ByVal PointSource_ As String, ByVal SourceSW_ As String, ByVal NodeNames_ As String)

            ' if error check is true
            If User.errorCheckName Then

                ' if error check parameters is true then check parameters
                If User.errorCheckInput Then
                    ' check_parameters returns an empty string on success; otherwise it returns
                    ' the message for the first check that fails.
                    Dim errorString As String = check_parameters(Name_, X1_, Y1_, Z1_, PlaneSW_, Blockstr, DataSW_, FunctsTablesstr, Include_, PointSource_, SourceSW_)
                    If Not errorString = "" Then Throw New Exception(errorString)
                End If

                ' check if pointsource already exists
                If EMod.BCPointSources.ContainsKey(Name_) Then Throw New Exception("Name already exists")

            End If
            setBCValues(Name_, Include_)

            ' These assignments sit before the Try. With error checking off, non-numeric text for
            ' a switch fails in the implicit conversion here, before any link is made.
            DataSW = DataSW_
            PlaneSW = PlaneSW_
            SourceSW = SourceSW_

            ' Set plane
            Blocks.Clear()
            Try
            If PlaneSW_ = 0 Then ' Blocks or Solids 
                ' The block list has the form [solidName.index solidName.index]: the brackets are
                ' trimmed and the rest is split on single spaces. Empty pieces from repeated
                ' spaces are skipped. For example, "[Box.0 Box.2]" links Components 0 and 2 of
                ' solid Box.
                Dim BlocksStr() As String = Blockstr.TrimStart(CChar("[")).TrimEnd(CChar("]")).Split(CChar(" "))
                For Col As Integer = 0 To BlocksStr.Length - 1
                    If Not BlocksStr(Col) = "" Then
                        Dim block() As String = BlocksStr(Col).Split(CChar("."))
                        ' Rejects any piece without exactly one dot, such as "Box" or "Box.1.2".
                        If Not block.Length = 2 Then Throw New Exception("Invalid Block format (syntax: solidName.BlockID")
                        Dim sol As GlbGeom.Solid = EMod.Solid_GetByName(block(0))
                        ' The index after the dot goes through CInt and addresses Components
                        ' directly. The block gets this source in its BCList, so ClearBlockLinks
                        ' in the Catch can undo both sides.
                        Blocks.Add(sol.Components(CInt(block(1))))
                        sol.Components(CInt(block(1))).BCList.Add(Me)
                    End If
                Next
            ElseIf PlaneSW_ = 1 Then ' Points
                ' The coordinates are checked only here, because check_parameters never looks at
                ' X1_, Y1_ or Z1_.
                If Not IsNumeric(X1_) Then Throw New Exception("X1 value is invalid")
                If Not IsNumeric(Y1_) Then Throw New Exception("Y1 value is invalid")
                If Not IsNumeric(Z1_) Then Throw New Exception("Z1 value is invalid")
                X1 = CDbl(X1_)
                Y1 = CDbl(Y1_)
                Z1 = CDbl(Z1_)
            ElseIf PlaneSW_ = 2 Then ' Node
                ' Any unknown node name raises an exception that the Catch below handles like a
                ' block failure.
                SetNodes(NodeNames_)
            End If


            ' Set Data
            If DataSW_ = 0 Then ' constant
                ' An empty value gets its own message here, because this check also runs when
                ' error checking is off.
                If PointSource_ = "" Then Throw New Exception("Please enter Point Source Value")
                If Not IsNumeric(PointSource_) Then Throw New Exception("Invalid Point Source Value")
                SourceValue = CSng(PointSource_)
            Else ' time-varying
                ' Fills the Functs and Tables lists held by PSrcVar_ from text in the same form
                ' getFunTabStr builds for the undo commands.
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
            End If

            ' Add to model
            EMod.BCPointSources.Add(Name, Me)
            Catch ex As Exception
                ' Registration is the last step inside the Try. If Add fails, for example on a
                ' duplicate name with checking off, the links made above are dropped before
                ' rethrowing.
                ClearBlockLinks()
                ClearNodes()
                ' A bare Throw passes the original exception and stack trace on to the caller.
                Throw
            End Try

            ' PrintUndoRedo
            User.PrintUndoRedo("pointsource.delete_PointSource(" & Name_ & ")")

            ' Print
            User.PrintCmd("pointsource.create_PointSource(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & PlaneSW_ & ", " & Blockstr & ", " & _
                          DataSW_ & ", " & FunctsTablesstr & ", " & Include_ & ", " & PointSource_ & ", " & SourceSW_ & ", " & NodeNames_ & ")", True)
            User.PrintComment("PointSource < " & Name_ & " > created successfully", False)

            ' Draw_Model refreshes the boundary-condition display in all 2D windows before this
            ' source is drawn.
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_PSource(Me, True)

        End Sub

        ''' <summary>
        ''' Point sources share one color in EMod.PointSourceColor, so this changes the color of
        ''' every point source. The named source only supplies its name to the undo command, which
        ''' records the previous shared color.
        ''' </summary>
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)

            Dim M As PointSource
            M = EMod.BCPointSources(name_)

            ' PrintUndoRedo
            Dim undocmd As String = "pointsource.modify_BC_color(" & M.Name & ", " & User.getColorName(EMod.PointSourceColor) & ")"
            Dim c As Color = User.getColorFromNameOrARGB(colorStr)

            ' change color
            EMod.PointSourceColor = c

            ' PrintUndoRedo
            User.PrintUndoRedo(undocmd)

            ' Print
            User.PrintCmd("pointsource.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Point Source < " & name_ & " > modified successfully", False)

        End Sub

        ''' <summary>
        ''' Changes only SourceValue and leaves DataSW as it is. CSng throws on non-numeric text
        ''' after the undo string is built but before anything changes or is printed.
        ''' </summary>
        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)

            Dim M As PointSource
            M = EMod.BCPointSources(name_)

            ' PrintUndoRedo
            Dim undocmd As String = "pointsource.modify_BC_value(" & M.Name & ", " & M.SourceValue & ")"

            ' modify bc
            M.SourceValue = CSng(value)

            ' PrintUndoRedo
            User.PrintUndoRedo(undocmd)

            ' Print
            User.PrintCmd("pointsource.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Point Source < " & name_ & " > modified successfully", False)

        End Sub

        ''' <summary>
        ''' Moves an existing source. check_parameters gets fixed placeholder data (DataSW 0,
        ''' Include "True", value 0, SourceSW 0), so only the name and PlaneSW_ can fail it. After
        ''' that, all old block and node links are dropped and rebuilt from the new arguments.
        ''' </summary>
        Sub modify_PointSource_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal PlaneSW_ As String, ByVal Blockstr As String, ByVal NodeNames_ As String)

            Dim pointsrce As PointSource
            pointsrce = EMod.BCPointSources(Name_)

            ' PrintUndoRedo
            Dim undocmd As String = "pointsource.modify_PointSource_plane(" & pointsrce.Name & ", " & pointsrce.X1 & ", " & pointsrce.Y1 & ", " & pointsrce.Z1 & ", " & pointsrce.PlaneSW & ", " & pointsrce.getBlockList() & ", " & pointsrce.getNodeNames() & ")"

            ' Check Parameters
            Dim errorString As String = pointsrce.check_parameters(Name_, X1_, Y1_, Z1_, PlaneSW_, Blockstr, 0, "", "True", 0, 0)

            ' Throw Exception
            If Not errorString = "" Then Throw New Exception(errorString)

            ' set Plane SW
            pointsrce.PlaneSW = PlaneSW_

            ' Clearing both kinds of link, whatever the old PlaneSW was, keeps blocks and nodes
            ' from holding a source that no longer sits on them.
            pointsrce.ClearBlockLinks()
            pointsrce.ClearNodes()

            ' Set plane
            If PlaneSW_ = 0 Then ' Blocks or Solids 
                Dim BlocksStr() As String = Blockstr.TrimStart(CChar("[")).TrimEnd(CChar("]")).Split(CChar(" "))
                For Col As Integer = 0 To BlocksStr.Length - 1
                    Dim block() As String = BlocksStr(Col).Split(CChar("."))
                    ' A piece is skipped only when splitting gives one empty string, which is what
                    ' "[]" or repeated spaces produce.
                    If Not (block.Length = 1 And block(0) = "") Then
                        If Not block.Length = 2 Then Throw New Exception("Invalid Block")
                        Dim blk As GlbBlk.Block = EMod.Solid_GetByName(block(0)).Components(CInt(block(1)))
                        pointsrce.Blocks.Add(blk)
                        blk.BCList.Add(pointsrce)
                    End If
                Next
            ElseIf PlaneSW_ = 1 Then ' Points
                If Not IsNumeric(X1_) Then Throw New Exception("X1 value is invalid")
                If Not IsNumeric(Y1_) Then Throw New Exception("Y1 value is invalid")
                If Not IsNumeric(Z1_) Then Throw New Exception("Z1 value is invalid")
                pointsrce.X1 = CDbl(X1_)
                pointsrce.Y1 = CDbl(Y1_)
                pointsrce.Z1 = CDbl(Z1_)
            ElseIf PlaneSW_ = 2 Then ' Node
                pointsrce.SetNodes(NodeNames_)
            End If

            ' PrintUndoRedo
            User.PrintUndoRedo(undocmd)

            ' Print
            User.PrintCmd("pointsource.modify_PointSource_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & PlaneSW_ & ", " & Blockstr & ", " & NodeNames_ & ")", True)
            User.PrintComment("PointSource < " & Name_ & " > modified successfully", False)

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_PSource(pointsrce, True)

        End Sub

        ''' <summary>
        ''' Changes the value data and the include flag without touching the location.
        ''' check_parameters gets the current coordinates, PlaneSW and an empty block list, so only
        ''' the data arguments can fail.
        ''' </summary>
        Sub modify_PointSource_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal PointSource_ As String, ByVal SourceSW_ As String)

            Dim pointsrce As PointSource
            pointsrce = EMod.BCPointSources(Name_)

            ' PrintUndoRedo
            Dim undocmd As String = "pointsource.modify_PointSource_data(" & pointsrce.Name & ", " & pointsrce.DataSW & ", " & pointsrce.getFunTabStr(pointsrce.PSrcVar_) & ", " & pointsrce.Include & ", " & pointsrce.SourceValue & ", " & pointsrce.SourceSW & ")"

            ' Check Parameters
            Dim errorString As String = pointsrce.check_parameters(Name_, pointsrce.X1, pointsrce.Y1, pointsrce.Z1, pointsrce.PlaneSW, "", DataSW_, FunctsTablesstr, Include_, PointSource_, SourceSW_)

            ' Throw Exception if Error
            If Not errorString = "" Then Throw New Exception(errorString)

            pointsrce.setBCValues(Name_, Include_)

            pointsrce.DataSW = DataSW_
            pointsrce.SourceSW = SourceSW_

            ' Set Data
            If DataSW_ = 0 Then ' constant
                ' Repeats the numeric check on the value just before conversion, because CSng
                ' would otherwise throw a less specific error.
                If Not IsNumeric(PointSource_) Then Throw New Exception("Invalid PointSource Value")
                pointsrce.SourceValue = CSng(PointSource_)
            Else ' time-varying
                User.setTablesAndFunctionsFromString(FunctsTablesstr, pointsrce.Functs, pointsrce.Tables)
            End If

            ' PrintUndoRedo
            User.PrintUndoRedo(undocmd)

            ' Print
            User.PrintCmd("pointsource.modify_PointSource_data(" & Name_ & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Include_ & ", " & PointSource_ & ", " & SourceSW_ & ")", True)
            User.PrintComment("PointSource < " & Name_ & " > modified successfully", False)

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_PSource(pointsrce, True)

        End Sub

        ''' <summary>
        ''' The undo string is a full create_PointSource call built from the current state:
        ''' coordinates, block list, data text, include flag, value, source flag and node names.
        ''' Replaying it recreates the same source.
        ''' </summary>
        Sub delete_PointSource(ByVal Name_ As String)

            Dim pointsrce As PointSource
            pointsrce = EMod.BCPointSources(Name_)

            ' Print Undo/Redo
            Dim undocmd As String = "pointsource.create_PointSource(" & pointsrce.Name & ", " & pointsrce.X1 & ", " & pointsrce.Y1 & ", " & pointsrce.Z1 & ", " & pointsrce.PlaneSW & ", " & pointsrce.getBlockList() & ", " & _
                                    pointsrce.DataSW & ", " & pointsrce.getFunTabStr(pointsrce.PSrcVar_) & ", " & pointsrce.Include & ", " & pointsrce.SourceValue & ", " & pointsrce.SourceSW & ", " & pointsrce.getNodeNames() & ")"

            ' Delete is called on Me with the name and the dictionary, so the instance used for
            ' the call need not be the source being removed.
            Me.Delete(Name_, EMod.BCPointSources)

            ' PrintUndoRedo
            User.PrintUndoRedo(undocmd)

            'Print
            User.PrintCmd("pointsource.delete_PointSource(" & Name_ & ")", True)
            User.PrintComment("PointSource < " & Name_ & " > deleted successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)

        End Sub

        ''' <summary>
        ''' Finds a drawing point for a block at the centre of one mesh cell between consecutive key
        ''' points. It first tries the cell at the middle key indices. If MatGrid there holds a
        ''' different material, it scans the block's cells in x, y, z order and takes the first one
        ''' still holding the solid's material.
        ''' </summary>
        Public Sub getXYZblkValues(ByVal blk As GlbBlk.Block, ByRef outX As Double, ByRef outY As Double, ByRef outZ As Double)

            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0

            ' Floors the mean of the block's two key indices; for indices 3 and 6, the mean 4.5
            ' gives i = 4.
            i = Math.Floor((blk.getX1KeyIndex + blk.getX2KeyIndex) / 2)
            j = Math.Floor((blk.getY1KeyIndex + blk.getY2KeyIndex) / 2)
            k = Math.Floor((blk.getZ1KeyIndex + blk.getZ2KeyIndex) / 2)


            ' get values from center point
            ' check if center point is complete
            If blk.Solid.mat Is MatGrid(i, j, k) Then

                Dim x0Kx As Double = EMod.MeshProperties.KeyPntsX(i).XK
                Dim y0Ky As Double = EMod.MeshProperties.KeyPntsY(j).XK
                Dim z0Kz As Double = EMod.MeshProperties.KeyPntsZ(k).XK

                Dim x1Kx As Double = EMod.MeshProperties.KeyPntsX(i + 1).XK
                Dim y1Ky As Double = EMod.MeshProperties.KeyPntsY(j + 1).XK
                Dim z1Kz As Double = EMod.MeshProperties.KeyPntsZ(k + 1).XK

                ' Half the cell width added to its lower key point gives the centre. With
                ' KeyPntsX(4).XK = 1.0 and KeyPntsX(5).XK = 1.5, dx is 0.25 and outX is 1.25.
                Dim dx As Double = (x1Kx - x0Kx) / 2
                Dim dy As Double = (y1Ky - y0Ky) / 2
                Dim dz As Double = (z1Kz - z0Kz) / 2

                outX = x0Kx + dx
                outY = y0Ky + dy
                outZ = z0Kz + dz

            Else ' look for a node of the grid associated (matGrid) with the block that hasn't been overwritten

                Dim pntfound As Boolean = False

                ' Each loop stops one short of its upper key index, because cell ii spans
                ' KeyPnts(ii) to KeyPnts(ii + 1).
                For ii = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                    For jj = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                        For kk = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1

                            If blk.Solid.mat Is MatGrid(ii, jj, kk) Then
                                ' Pnt to draw
                                Dim x0Kx As Double = EMod.MeshProperties.KeyPntsX(ii).XK
                                Dim y0Ky As Double = EMod.MeshProperties.KeyPntsY(jj).XK
                                Dim z0Kz As Double = EMod.MeshProperties.KeyPntsZ(kk).XK

                                Dim x1Kx As Double = EMod.MeshProperties.KeyPntsX(ii + 1).XK
                                Dim y1Ky As Double = EMod.MeshProperties.KeyPntsY(jj + 1).XK
                                Dim z1Kz As Double = EMod.MeshProperties.KeyPntsZ(kk + 1).XK

                                Dim dx As Double = (x1Kx - x0Kx) / 2
                                Dim dy As Double = (y1Ky - y0Ky) / 2
                                Dim dz As Double = (z1Kz - z0Kz) / 2

                                outX = x0Kx + dx
                                outY = y0Ky + dy
                                outZ = z0Kz + dz
                                pntfound = True
                                ' Returns at the first matching cell, so the check below runs only
                                ' when no cell matched.
                                Exit Sub
                            End If

                        Next
                    Next
                Next

                If pntfound = False Then
                    ' No cell of the block still holds its solid's material, so there is no point
                    ' at which to draw the source.
                    Throw New Exception("The block the pointsource is associated to is completely overwritten. Please associate point source < " & Name & " > to another block.")
                End If

            End If

        End Sub


        ''' <summary>
        ''' Returns the message for the first failing check, in the order name, PlaneSW, DataSW,
        ''' include flag, value, source flag; otherwise it returns an empty string. Block, X1_, Y1_,
        ''' Z1_ and FunctsTablesstr are not checked here; the create and modify methods check them
        ''' as they parse them.
        ''' </summary>
        Function check_parameters(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal PlaneSW_ As String, _
                                  ByVal Block As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, _
                                  ByVal PointSource_ As String, ByVal SourceSW_ As String) As String

            ' Check Parameters
            Dim errorString As String
            If Name_ = "" Then
                errorString = "Name is empty"
            ElseIf Not IsNumeric(PlaneSW_) Then
                errorString = "Assoc. to Geom/Point flag is invalid"
            ElseIf Not IsNumeric(DataSW_) Then
                errorString = "Constant/Variable flag is invalid"
            ElseIf Not (Include_ = "True" Or Include_ = "False") Then
                errorString = "Include in analysis flag is invalid"
            ElseIf DataSW_ = 0 And (Not (IsNumeric(PointSource_))) Then
                errorString = "Point Source is invalid"
            ElseIf Not IsNumeric(SourceSW_) OrElse (SourceSW_ < 0 Or SourceSW_ > 3) Then
                errorString = "Source flag is invalid"
            Else
                errorString = ""
            End If
            Return errorString

        End Function

        ''' <summary>
        ''' Node names are separated by single spaces, the same form getNodeNames produces. Any
        ''' lookup failure becomes one message naming the whole list. Nodes linked before the
        ''' failing name stay in Nodes and in their BCs until ClearNodes runs, as it does in
        ''' create's Catch.
        ''' </summary>
        Sub SetNodes(ByVal NodeNames_ As String)

            Try

                Dim NodesStr() As String = NodeNames_.Split(" ")
                For Col As Integer = 0 To (NodesStr.Length - 1)
                    Dim nd As GlbLink.Node = User.getObjectFromList(NodesStr(Col), EMod.Nodes)
                    Nodes.Add(nd)
                    nd.BCs.Add(Me)
                Next

            Catch ex As Exception
                Throw New Exception("< " & NodeNames_ & " > do not all exist in Nodes list")

            End Try

        End Sub

        ''' <summary>
        ''' Undoes both directions of the links SetNodes made: each node drops this source from its
        ''' BCs, then the list is emptied.
        ''' </summary>
        Sub ClearNodes()
            For Each nd As GlbLink.Node In Nodes
                nd.BCs.Remove(Me)
            Next
            Nodes.Clear()
        End Sub

        ''' <summary>
        ''' For nodes N1 and N2 this builds "N1 N2", the form SetNodes reads back; with no nodes it
        ''' returns an empty string.
        ''' </summary>
        Function getNodeNames() As String
            getNodeNames = ""
            For Each n As GlbLink.Node In Nodes
                getNodeNames += n.Name & " "
            Next
            getNodeNames = getNodeNames.TrimEnd(" "c)
        End Function

    End Class

    ''' <summary>
    ''' The trailing comments give each kind's unit. These four values are exactly the SourceSW
    ''' range that check_parameters allows.
    ''' </summary>
    Public Enum PSrcTypeEnum
        Heat = 0 ' W/m3
        Temperature = 1 ' K
        Current = 2  ' A
        Voltage = 3 ' V
    End Enum

End Module
